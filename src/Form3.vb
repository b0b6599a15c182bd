' Lets the user choose a source file and a destination folder, shows them in two text boxes, then
' hands both to FileCopyShell and closes. Loading clears both boxes, so copying waits until both
' have been filled.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class Form3
	Inherits System.Windows.Forms.Form
	
	Private Sub Cmd_defOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_defOpen.Click
		' Index 0 (file chooser) fills Text1 and index 1 (folder chooser) fills Text2.
		Dim Index As Short = Cmd_defOpen.GetIndex(eventSender)
		Dim FName As String
        Dim dlgUni As OpenFileDialog
        Dim folderDialog As FolderBrowserDialog
        Select Case Index
            Case 0
                dlgUni = New OpenFileDialog()
                dlgUni.AutoUpgradeEnabled = True
                dlgUni.Title = "File From"
                dlgUni.Filter = "lanvato files|*.lanvato|" & "Dat Files|*.dat|" & "All Files|*.*"
                dlgUni.InitialDirectory = My.Computer.FileSystem.CurrentDirectory
                dlgUni.ShowDialog()
                FName = dlgUni.FileName
                dlgUni.Dispose()
                ' The dialog result isn't checked, so a cancel is caught by the empty FileName,
                ' and Text1 keeps its earlier value.
                If Len(FName) = 0 Then Exit Sub
                Text1.Text = FName
            Case 1
                folderDialog = New FolderBrowserDialog()
                folderDialog.Description = "To Folder"
                folderDialog.ShowNewFolderButton = False
                folderDialog.ShowDialog()
                FName = folderDialog.SelectedPath
                folderDialog.Dispose()
                ' A fresh dialog's SelectedPath starts empty, so a cancel exits here and keeps
                ' Text2 unchanged.
                If Len(FName) = 0 Then Exit Sub
                Text2.Text = FName
        End Select
	End Sub
	
    Private Sub Form3_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        With Me
            .Text = My.Application.Info.Title & "  Copy File From To"
            ' 800 twips is about 53 pixels at 96 dpi (800 / 15).
            .Fme1.Height = VB6.TwipsToPixelsY(800)
            .Fme2.Height = VB6.TwipsToPixelsY(800)
            .Text1.Height = VB6.TwipsToPixelsY(330)
            .Text2.Height = VB6.TwipsToPixelsY(330)
            .Text1.Text = ""
            .Text2.Text = ""
        End With
    End Sub

    Private Sub _Command1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_0.Click
        ' If either path is missing, the form stays open and nothing is copied.
        If Len(Text1.Text) = 0 Or Len(Text2.Text) = 0 Then Exit Sub
        'copy Fromfile to ToFile
        FileCopyShell(Text1.Text, Text2.Text)
        ' The form closes only after FileCopyShell returns.
        Me.Close()
    End Sub

    Private Sub _Command1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_1.Click
        Me.Close()
    End Sub
End Class
