''' <summary>
''' State that the forms share, and the file helpers of the Tools menu.
''' </summary>
Module Module1

    ''' <summary>
    ''' The Defs folder whose .mlk files are listed; Form1 reads it from mclpath in lv.ini.
    ''' </summary>
    Public Dir_opened As String = ""

    ''' <summary>
    ''' The program's own folder, which holds lv.ini and the dat_lanvato folder.
    ''' </summary>
    Public work_dir As String = ""

    ''' <summary>
    ''' Copies source_file into dest_folder, given with or without a trailing "\", under its own name
    ''' and over a file of that name. Returns 0 once the copy is made; otherwise tells the user why
    ''' and returns 1.
    ''' </summary>
    Public Function FileCopyShell(ByVal source_file As String, ByVal dest_folder As String) As Integer
        If Strings.Right(dest_folder, 1) <> "\" Then dest_folder = dest_folder & "\"
        Try
            My.Computer.FileSystem.CopyFile(source_file, dest_folder & My.Computer.FileSystem.GetName(source_file), True)
        Catch ex As Exception
            MsgBox("The file '" & source_file & "' was not copied." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return 1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Deletes file_name. Returns False when it was not removed.
    ''' </summary>
    Public Function FileDelete(ByVal file_name As String) As Boolean
        Try
            My.Computer.FileSystem.DeleteFile(file_name)
        Catch
            Return False
        End Try
        Return True
    End Function
End Module
