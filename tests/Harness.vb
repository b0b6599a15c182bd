<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

''' <summary>
''' What the tests share: a Defs folder made on disk, the program's folder (lv.ini and dat_lanvato
''' land beside the test exe), and answers to the modal dialogs the program opens.
''' </summary>
Friend Module Harness

    Friend ReadOnly AppDir As String = My.Application.Info.DirectoryPath

    Private pending As Timer

    ''' <summary>
    ''' Makes a new folder mc\ holding Defs\ with one .mlk per device, each with the standard LIBs, and
    ''' points lv.ini at it. Returns the Defs folder.
    ''' </summary>
    Friend Function MakeDefs(ParamArray devices() As String) As String
        Dim root As String = Path.Combine(AppDir, "mc")
        If Directory.Exists(root) Then Directory.Delete(root, True)
        Dim defs As String = Path.Combine(root, "Defs")
        Directory.CreateDirectory(defs)
        For Each device As String In devices
            WriteMlk(defs, device, "System:SYSTEM", "LCD", "ADC")
        Next
        If Directory.Exists(Path.Combine(AppDir, "dat_lanvato")) Then Directory.Delete(Path.Combine(AppDir, "dat_lanvato"), True)
        File.WriteAllText(Path.Combine(AppDir, "lv.ini"), "[mclpath]=" & defs & vbCrLf & "[mcufamily]=none" & vbCrLf & "[used_mcu]=none" & vbCrLf)
        Return defs
    End Function

    ''' <summary>
    ''' Writes defs\device.mlk with one LIB block per "ALIAS" or "ALIAS:TYPE"; the file is __Lib_ALIAS.
    ''' </summary>
    Friend Sub WriteMlk(ByVal defs As String, ByVal device As String, ParamArray libs() As String)
        Dim text As String = "<?xml version=""1.0""?>" & vbCrLf & "<MCU_LIBRARY_DEFINITION>" & vbCrLf & vbTab & "<LIBRARIES>" & vbCrLf
        For Each entry As String In libs
            Dim parts() As String = (entry & ":REGULAR").Split(":"c)
            text &= vbTab & vbTab & "<LIB>" & vbCrLf & vbTab & vbTab & vbTab & "<ALIAS>" & parts(0) & "</ALIAS>" & vbCrLf &
                vbTab & vbTab & vbTab & "<FILE>__Lib_" & parts(0) & "</FILE>" & vbCrLf &
                vbTab & vbTab & vbTab & "<TYPE>" & parts(1) & "</TYPE>" & vbCrLf & vbTab & vbTab & "</LIB>" & vbCrLf
        Next
        File.WriteAllText(Path.Combine(defs, device & ".mlk"), text & vbTab & "</LIBRARIES>" & vbCrLf & "</MCU_LIBRARY_DEFINITION>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Starts Form1 as a new run of the program would, with Module1 as a new process has it.
    ''' </summary>
    Friend Function StartForm1() As Form1
        Module1.Dir_opened = ""
        Dim main As New Form1
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    Friend Function OpenForm(Of T As Form)() As T
        For Each open As Form In Application.OpenForms
            If TypeOf open Is T Then Return CType(open, T)
        Next
        Return Nothing
    End Function

    Friend Function Texts(ByVal list As ListView) As String()
        Dim result As New List(Of String)
        For Each item As ListViewItem In list.Items
            result.Add(item.Text)
        Next
        result.Sort()
        Return result.ToArray()
    End Function

    Friend Sub Check(ByVal list As ListView, ByVal text As String)
        For Each item As ListViewItem In list.Items
            If item.Text = text Then item.Checked = True : Exit Sub
        Next
        Throw New Exception("No row " & text & " in " & list.Name)
    End Sub

    ''' <summary>
    ''' Raises a control's event as the control itself does on a click, mouse up or label edit, for
    ''' the events that have no public way in.
    ''' </summary>
    Friend Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Ends an edit of a row's label with text, as the list does when the user presses Enter, and
    ''' returns the edit's arguments: CancelEdit set means the list keeps the old label.
    ''' </summary>
    Friend Function EditLabel(ByVal list As ListView, ByVal row As Integer, ByVal text As String) As LabelEditEventArgs
        Dim edit As New LabelEditEventArgs(row, text)
        list.Items(row).Focused = True
        Raise(list, "OnAfterLabelEdit", edit)
        Return edit
    End Function

    Friend Function DatOf(ByVal device As String) As String
        Return Path.Combine(AppDir, "dat_lanvato", device & ".dat")
    End Function

    ''' <summary>
    ''' Answers the next modal dialogs in turn, from a timer on this thread, and returns what each
    ''' said: a message box's text, or another dialog's title.
    ''' </summary>
    Friend Function Answer(ParamArray replies() As Action(Of Form)) As List(Of String)
        Dim said As New List(Of String)
        Dim answered As New List(Of Form)
        If pending IsNot Nothing Then pending.Dispose()
        pending = New Timer With {.Interval = 50}
        Dim ticker As Timer = pending
        AddHandler ticker.Tick,
            Sub()
                For Each open As Form In Application.OpenForms
                    If open.Modal AndAlso open.Visible AndAlso Not answered.Contains(open) Then
                        answered.Add(open)
                        Dim message As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        said.Add(If(message Is Nothing, open.Text, CStr(message.GetValue(open))))
                        If said.Count = replies.Length Then ticker.Stop()
                        replies(said.Count - 1)(open)
                        Exit For
                    End If
                Next
            End Sub
        ticker.Start()
        Return said
    End Function

    Friend Function Press(ByVal button As String) As Action(Of Form)
        Return Sub(dialog) FindButton(dialog, button).PerformClick()
    End Function

    ''' <summary>Types text into an input box and presses OK.</summary>
    Friend Function TypeIn(ByVal text As String) As Action(Of Form)
        Return Sub(dialog)
                   For Each box As Control In dialog.Controls
                       If TypeOf box Is TextBox Then box.Text = text
                   Next
                   FindButton(dialog, "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>Types a file name into an open file dialog and presses Open.</summary>
    Friend Function PickFile(ByVal fileName As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim owner As Object = OwnerOf(dialog)
                   CType(FieldOf(owner, "fileNameComboBox"), ComboBox).Text = fileName
                   CType(FieldOf(owner, "openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Chooses a folder in a folder browser and presses OK.</summary>
    Friend Function PickFolder(ByVal folder As String) As Action(Of Form)
        Return Sub(dialog)
                   CType(OwnerOf(dialog), FolderBrowserDialog).SelectedPath = folder
                   FindButton(dialog, "OK").PerformClick()
               End Sub
    End Function

    Private Function OwnerOf(ByVal dialog As Form) As Object
        Return dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
    End Function

    Private Function FieldOf(ByVal owner As Object, ByVal name As String) As Object
        Return GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    Private Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return CType(child, Button)
            Dim inner As Button = FindButton(child, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function
End Module
