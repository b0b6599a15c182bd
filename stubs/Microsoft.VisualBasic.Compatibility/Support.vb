' Stand-in for the VB6 compatibility library's support functions, which can't be had here: only the
' members that FendeFen calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    <HideModuleName()> _
    Public Module Support

        ''' <summary>
        ''' Converts twips (1440 to the inch) to pixels at the screen's vertical resolution.
        ''' </summary>
        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return Math.Round(Y * g.DpiY / 1440)
            End Using
        End Function

        ''' <summary>
        ''' Shows the form as VB6 did: Modal 1 waits for it to close, 0 does not.
        ''' </summary>
        Public Sub ShowForm(ByVal Form As Form, Optional ByVal Modal As Integer = 0, Optional ByVal OwnerForm As Form = Nothing)
            If Modal = 1 Then
                Form.ShowDialog(OwnerForm)
            Else
                Form.Show(OwnerForm)
            End If
        End Sub

        ''' <summary>
        ''' Formats a date with VB6's codes: d, m, y, h, n and s, where "m" stands for minutes right
        ''' after an hour or before seconds and for the month elsewhere.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Dim netStyle As New System.Text.StringBuilder
            Dim lastCode As Char = " "c
            Dim i As Integer = 0
            Do While i < Style.Length
                Dim code As Char = Char.ToLower(Style(i))
                Dim count As Integer = 1
                Do While i + count < Style.Length AndAlso Char.ToLower(Style(i + count)) = code
                    count = count + 1
                Loop
                Select Case code
                    Case "d"c, "y"c, "s"c
                        netStyle.Append(code, count)
                    Case "h"c
                        netStyle.Append("H"c, count)
                    Case "n"c
                        netStyle.Append("m"c, count)
                    Case "m"c
                        Dim nextCodes As String = System.Text.RegularExpressions.Regex.Replace(Style.Substring(i + count), "[^a-zA-Z]", "")
                        If lastCode = "h"c Or LCase(Strings.Left(nextCodes, 1)) = "s" Then
                            netStyle.Append("m"c, count)
                        Else
                            netStyle.Append("M"c, count)
                        End If
                    Case Else
                        For Each c As Char In Style.Substring(i, count)
                            netStyle.Append("\"c).Append(c)
                        Next
                End Select
                If Char.IsLetter(code) Then lastCode = code
                i = i + count
            Loop
            Return CDate(Expression).ToString(netStyle.ToString())
        End Function
    End Module
End Namespace
