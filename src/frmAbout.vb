''' <summary>
''' Fills its title and labels from the assembly's information when loaded, and closes when OK is
''' pressed.
''' </summary>
Public NotInheritable Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every text comes from the assembly's attributes, so the box needs no code change when
        ' those values change.
        With My.Application.Info
            Me.Text = "About " & .Title
            Me.LabelProductName.Text = .Title
            Me.LabelVersion.Text = "Version " & .Version.ToString
            Me.LabelCopyright.Text = .Copyright
            Me.TextBoxDescription.Text = .Description
        End With
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
