' Stand-in for the VB6 compatibility library's ButtonArray, which can't be had here: it gives each
' button handed to SetIndex its index and raises one Click event for all of them.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class ButtonArray
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly indexes As New Dictionary(Of Button, Short)

        Public Event Click As EventHandler

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal o As Button, ByVal Index As Short)
            If Not indexes.ContainsKey(o) Then AddHandler o.Click, AddressOf Button_Click
            indexes(o) = Index
        End Sub

        Public Function GetIndex(ByVal o As Button) As Short
            Return indexes(o)
        End Function

        Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
