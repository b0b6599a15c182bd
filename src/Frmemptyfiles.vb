Partial Friend Class Frmemptyfiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the .dat backup files of the dat_lanvato folder in the program's folder.
    ''' </summary>
    Private Sub Frmemptyfiles_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title & "  Remove Dat File"
        Me.lstDat.Items.Clear()
        If Not My.Computer.FileSystem.DirectoryExists(Module1.work_dir & "\dat_lanvato") Then Exit Sub
        For Each datFile As String In System.IO.Directory.GetFiles(Module1.work_dir & "\dat_lanvato", "*.dat")
            Me.lstDat.Items.Add(My.Computer.FileSystem.GetName(datFile))
        Next
    End Sub

    ''' <summary>
    ''' Removes the marked files and closes; with nothing marked nothing is removed.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        For Each datFile As String In Me.lstDat.CheckedItems
            FileDelete(Module1.work_dir & "\dat_lanvato\" & datFile)
        Next
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
