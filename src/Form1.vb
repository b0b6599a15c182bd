' Edits device library lists: each .mlk in a chosen Defs folder holds LIB blocks of ALIAS, FILE
' and TYPE lines, and entries taken out are kept as "<:>" records in a same-named .dat under
' dat_lanvato. The Installed tab shows entries in lv1 and removed records in lv2 and lv3, the Add
' tab writes queued .lanvato libs into every checked .mlk, and the Remove tab moves checked
' entries to the .dat. Each change rewrites a whole file through a temporary copy that then
' replaces it. imgcbo1 and tagIndex stay index-aligned, settings live as "[key]=value" lines in
' lv.ini, and most file routines share VB file numbers 1 and 2, so they cannot run nested.
Imports System.IO

Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System
Imports Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


''' <summary>
''' lv2 and lv3 hold two views of the same rows. Outside the Add tab, lv2 is keyed by alias with the
''' file name as text, and lv3 is keyed by file name with the alias as text. On the Add tab, both
''' are keyed by the .lanvato file name and lv3's text is the alias.
''' </summary>
Public Class Form1


    Dim ProgVer As String = " - Tool V-" & _
       My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & _
       My.Application.Info.Version.Revision


    Dim file_opened, file_ext As String  '  file_opend = el archivo mlk abierto
    Dim lanvato_Path_out As String
    Dim lanvato_Path_In As String
    Dim mclfile_Opened As String
    Dim mlk_Path As String
    ''' <summary>
    ''' Holds the six family codes P12 to P33 in slots 0 to 5, filled in Form1_Load and shown by
    ''' load_userLib on the Add tab.
    ''' </summary>
    Dim pic_family(6) As String
    Dim dat_filesRoot As String
    Dim tabsIndx(3) As Boolean
    ''' <summary>
    ''' Aliases collected by Load_lv1 in file order; each add grows the array by one, so it always
    ''' ends with one spare empty slot.
    ''' </summary>
    Dim lvw1Items() As String

    Dim edit As Boolean = False
    Dim xml_to_open As Object
    ''' <summary>
    ''' Runs parallel to imgcbo1.Items: entry i is the .mlk file name behind combo item i
    ''' ("P18F452.mlk" behind "PIC18F452"), "none" for the empty placeholder, or "f0" to "f5" for
    ''' family items. Code that clears or fills one must do the same to the other.
    ''' </summary>
    Dim tagIndex As New ArrayList

    ''' <summary>
    ''' While True, lv1_ItemChecked and Installed_Libs return at once. ChkRemoveAll_Click sets it
    ''' around its bulk check so that each row change does not rerun the per-row logic.
    ''' </summary>
    Dim lv1Retained As Boolean = False
    Dim cdlg_title_Open As String
    Dim cdlg_title_save As String

    ' Off-screen copies of the Add tab's pending lv2 and lv3 rows, kept across tab switches
    Dim lv2Copy As New ListView
    Dim lv3Copy As New ListView

    ' tool tip
    Dim tooltip As New ToolTip

    ''' <summary>
    ''' Carried from lv3_AfterLabelEdit to Check_LocalAlias: the alias before and after an edit on
    ''' the Installed tab. Check_LocalAlias prefixes old_LibName with "&lt;:&gt;" while it runs.
    ''' </summary>
    Dim old_LibName As String
    Dim new_LibName As String
    Dim cuur_User As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' The lv2 Mark All box needs two or more rows; a single pending row leaves it disabled.
    ''' </summary>
    Private Sub check_Chk2Enabled()
        If lv2.Items.Count > 1 Then
            Me.chk2.Enabled = True
        Else
            chk2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills imgcbo1 and tagIndex with the .mlk files of dir_name, selects the device saved as
    ''' used_mcu, and loads its entries through Installed_Libs. A saved "none" selects the first
    ''' device and returns before Installed_Libs. An empty folder leaves only the NONE/"none"
    ''' placeholder.
    ''' </summary>
    Private Sub OpenLvw1(ByVal dir_name As String)
        Dim indx As Integer
        Dim usedMcu As String
        Dim itm As String
        ' An empty path means no Defs folder is known yet, so the combo keeps what it has.
        If Len(dir_name) = 0 Then Exit Sub

        If Strings.Right(dir_name, 1) <> "\" Then dir_name = dir_name & "\"

        Me.lblpathLib.Text = dir_name

        Me.imgcbo1.Items.Clear()
        tagIndex.Clear()

        ' Any exception in the listing, for example from GetFiles on a folder that no longer
        ' exists, is caught and ignored, leaving the combo as filled so far.
        Try

            Dim mlkFiles() As String = System.IO.Directory.GetFiles(dir_name, "*.mlk")
            With Me.imgcbo1
                For Each itm In mlkFiles
                    itm = My.Computer.FileSystem.GetName(itm)
                    ' Shows "PIC" plus the name without its first character and ".mlk":
                    ' "P18F452.mlk" has 11 characters, so Mid takes 6 characters from position 2,
                    ' "18F452", giving "PIC18F452".
                    .Items.Add("PIC" & Strings.Mid(itm, 2, Len(itm) - 5))
                    tagIndex.Add(itm)
                Next
                If imgcbo1.Items.Count > 0 Then
                    usedMcu = GetReg("used_mcu")
                    If usedMcu = "none" Then
                        .SelectedIndex = 0
                        .Text = tagIndex(0)
                        Me.lmlk.Text = "from file: " & .Text
                        Exit Sub
                    End If

                    If usedMcu <> "" Then

                        ' Selects the combo row whose file name equals the saved used_mcu; when no
                        ' file name matches, this loop selects nothing.
                        For indx = 0 To .Items.Count - 1
                            If tagIndex(indx) = usedMcu Then
                                .Focus()
                                imgcbo1.SelectedIndex = indx
                                .Refresh()
                                Exit For
                            End If
                        Next
                    Else
                        .SelectedIndex = 0
                        .Text = tagIndex(0)

                    End If
                    .Refresh()
                    Installed_Libs()
                Else
                    imgcbo1.Items.Add("NONE")
                    tagIndex.Add("none")
                    imgcbo1.SelectedIndex = 0
                    imgcbo1.Refresh()
                End If

            End With
            Me.imgcbo1.Focus()
        Catch
        End Try

    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Saves the selected item's Key only when it is longer than 4 characters, so a
            ' 4-character key such as "none" is never stored; any exception, such as no selected
            ' item, is ignored.
            If Len(Me.imgcbo1.SelectedItem.Key) > 4 Then
                Me.SaveReg("used_mcu", Me.imgcbo1.SelectedItem.Key)
            End If
        Catch

        End Try


    End Sub

    ''' <summary>
    ''' Writes lv.ini from scratch beside the program: a comment banner, then the three keys GetReg
    ''' looks up. mclpath is set to the program folder, and mcufamily and used_mcu are set to
    ''' "none". An existing lv.ini is overwritten.
    ''' </summary>
    Private Sub createIniFile()
        With My.Application.Info
            FileOpen(1, .DirectoryPath & "\" & "lv.ini", OpenMode.Output)
            Print(1, "******************************************************" & vbCrLf & _
                                    "      " & .AssemblyName & " V." & _
                                    .Version.Major & "." & _
                                    .Version.Minor & " ini file." & vbCrLf & _
                                    "      Do not remove this file or any data from it." & vbCrLf & _
                                    "      Creation Date/Time:" & vbCrLf & "      " & _
                                    FormatDateTime(Now, vbLongDate) & " / " & _
                                     FormatDateTime(Now, vbLongTime) & vbCrLf & _
                                     "******************************************************")
            Print(1, vbCrLf & vbCrLf)
            ' Keys are written in brackets; GetReg and SaveReg find them by the first run of word
            ' characters on the line, so "[mclpath]=..." matches "mclpath".
            Print(1, "[mclpath]=" & .DirectoryPath & vbCrLf)
            Print(1, "[mcufamily]=" & "none" & vbCrLf)
            Print(1, "[used_mcu]=" & "none" & vbCrLf)
            FileClose(1)
        End With

    End Sub

    ''' <summary>
    ''' Handles an uninstall switch first. It then sets up the three lists and the buttons, makes
    ''' sure lv.ini and dat_lanvato exist, and loads the device saved in lv.ini.
    ''' </summary>
    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim cmdargs() As String = System.Environment.GetCommandLineArgs()

        For Each arg As String In cmdargs
            ' An argument of the form "/u=value" passes its value to msiexec /x and ends the
            ' program before the form is set up; the switch name is compared in lower case.
            If arg.Split("="c)(0).ToLower = "/u" Then
                Dim params As String = arg.Split("="c)(1)
                Dim strWindir As String = System.Environment. _
                                           GetFolderPath(Environment.SpecialFolder.System)
                Dim si As New System.Diagnostics. _
                     ProcessStartInfo(strWindir & "\msiexec.exe", "/x " & params)
                System.Diagnostics.Process.Start(si)
                Me.Close()
                System.Windows.Forms.Application.Exit()
                End
            End If
        Next

        ' Starts lvw1Items with the single empty slot that Load_lv1 writes into first.
        ReDim lvw1Items(0)

        Me.Text = My.Application.Info.Title & ProgVer & "   Instaled Lib's - Removed Lib(s) Entry."
        Me.cdlg_title_Open = "Open LANVATO file"
        With Me.tooltip
            .ShowAlways = True
            .ReshowDelay = 1
            .AutomaticDelay = 200
            .UseFading = True
            .IsBalloon = True
        End With
        file_ext = ".mlk"
        Me.lv2.ShowItemToolTips = True

        ' lv.ini must exist before the GetReg calls below, since GetReg opens it for input.
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\" & "lv.ini") = False Then
            createIniFile()
        End If
        LblAlias.Text = "Removed Alias Lib Name"
        lblremoved.Text = "Removed Lib Name"

        With Me.tbs1
            .TabPages(0).Text = "Instaled Lib's"
            .TabPages(1).Text = "Add User Lib"
            .TabPages(2).Text = "Remove Lib Entry"
        End With

        lv1.View = View.Details
        lv2.View = View.Details
        lv3.View = View.Details


        lv2.CheckBoxes = True
        lv3.CheckBoxes = False
        lv3.Height = lv2.Height

        lv1.Columns(0).Width = lv1.Width - 50
        lv2.Columns(0).Width = lv2.Width - 50
        lv3.Columns(0).Width = lv3.Width - 50

        lv1.HeaderStyle = ColumnHeaderStyle.None
        lv2.HeaderStyle = ColumnHeaderStyle.None
        lv3.HeaderStyle = ColumnHeaderStyle.None
        lv3.Height = lv2.Height
        lv1.CheckBoxes = True
        lv1.MultiSelect = True
        lv3.Width = lv2.Width
        lv1.Columns(0).Text = ""
        lv2.Columns(0).Text = ""
        lv3.Columns(0).Text = ""
        lv1.Visible = True
        lv2.Visible = True
        lv3.Visible = True
        tbs1.Width = 326

        Me.Width = Me.Frm2.Width + 27

        ' Placeholder row, so tagIndex and imgcbo1 are aligned even before any Defs folder is
        ' read.
        imgcbo1.Items.Add("NONE")
        tagIndex.Add("none")
        imgcbo1.SelectedIndex = 0
        imgcbo1.Refresh()

        BtnRemove.Enabled = False
        BtnAdd.Enabled = False
        btnBrowseUserLib.Width = lv3.Width / 3
        btnBrowseUserLib.Text = "Browse &User Lib"
        btnBrowseUserLib.Enabled = False

        ChkRemoveAll.Text = "Mark All"
        ChkRemoveAll.Enabled = False
        chk2.Text = "Mark All"
        chk2.Enabled = False
        lv1.HotTracking = True
        lblpathLib.Text = "No Defs folder selected"

        ' Removed entries for each device go into this folder as the .mlk name with a .dat
        ' extension, e.g. P18F452.dat.
        dat_filesRoot = My.Application.Info.DirectoryPath & "\dat_lanvato\"

        If Not My.Computer.FileSystem.DirectoryExists(dat_filesRoot) Then
            My.Computer.FileSystem.CreateDirectory(dat_filesRoot)
        End If

        Module1.work_dir = My.Application.Info.DirectoryPath

        pic_family(0) = "P12"
        pic_family(1) = "P16"
        pic_family(2) = "P18"
        pic_family(3) = "P24"
        pic_family(4) = "P30"
        pic_family(5) = "P33"

        Module1.Dir_opened = Me.GetReg("mclpath")
        Dim mcufamily As String = Me.GetReg("mcufamily")
        Dim used_mcu As String = Me.GetReg("used_mcu")

        ' OpenLvw1 picks the device first; get_NoselectedLANVATO then loads that device's removed
        ' records into lv2 and lv3.
        Me.OpenLvw1(Module1.Dir_opened)

        Me.get_NoselectedLANVATO()

    End Sub

    Private Sub remove_SPC(ByRef In_Str As String)
        Dim Indx As Byte = 1
        Do
            If CDbl(Strings.Left(In_Str, 1)) = 32 Then In_Str = Strings.Mid(In_Str, Indx + 1)
        Loop While CDbl(Strings.Left(In_Str, Indx + 1)) = 32
    End Sub

    ''' <summary>
    ''' Loads lv1 with the entries of the selected device's .mlk, without checkboxes, for the
    ''' Installed tab, and records the device as used_mcu. It returns early while lv1Retained is
    ''' set, when there is no Defs path, or for a family tag such as "f0", which is shorter than 4
    ''' characters.
    ''' </summary>
    Private Sub Installed_Libs()
        Dim folderName As String
        If lv1Retained = True Then Exit Sub
        If Module1.Dir_opened = "" Then Exit Sub

        If Len(Me.tagIndex(imgcbo1.SelectedIndex)) < 4 Then Exit Sub

        Me.SaveReg("used_mcu", Me.tagIndex(imgcbo1.SelectedIndex))
        Me.lv1.CheckBoxes = False
        Me.lv2.CheckBoxes = True
        Erase lvw1Items
        ReDim lvw1Items(0)

        ' Strips one trailing backslash so GetName returns the folder's own name: "C:\x\Defs\"
        ' becomes "C:\x\Defs" and gives "Defs". This also changes the shared Module1.Dir_opened
        ' for later callers.
        If Strings.Right(Module1.Dir_opened, 1) = "\" Then Module1.Dir_opened = Strings.Left(Module1.Dir_opened, Len(Module1.Dir_opened) - 1)
        folderName = My.Computer.FileSystem.GetName(Module1.Dir_opened)

        ' Entries are listed only when the chosen folder is named Defs, in any case; otherwise
        ' only the label is updated and lv1 keeps its rows.
        If Strings.UCase(folderName) <> "DEFS" Then
            Me.lmlk.Text = "from file: " & Me.tagIndex(imgcbo1.SelectedIndex)
            Exit Sub
        End If

        If imgcbo1.Items.Count > 0 Then
            ' Sorting must stay None while Load_lv1 adds rows, because it addresses each new row
            ' by its insert index. Set_Lvw1ItemToSystem switches to Ascending afterwards.
            Me.lv1.Sorting = SortOrder.None
            Me.lv1.Items.Clear()
            ' Load_lv1 reads from file number 1, so the .mlk must be opened here under that number
            ' and closed afterwards.
            FileOpen(1, Module1.Dir_opened & "\" & Me.tagIndex(Me.imgcbo1.SelectedIndex), OpenMode.Input)
            Me.Load_lv1()
            FileClose(1)
        End If
        Me.lmlk.Text = "from file: " & Me.tagIndex(Me.imgcbo1.SelectedIndex)

        Me.Set_Lvw1ItemToSystem()
    End Sub
    '****************
    Private Sub add_Lib_User()
        ' Lists the .mlk files whose first three characters equal the chosen family, with
        ' checkboxes, on the Add tab. For "P16", "P16F84A.mlk" is added with key "P16F84A.mlk" and
        ' text "P16F84A". These keys are the file names that Check_IfAliasExists and
        ' Add_LibUser_new open. Errors, such as a missing folder, leave lv1 cleared or partly
        ' filled.
        Dim mlkFiles() As String
        Dim itm As String
        Try
            mlkFiles = System.IO.Directory.GetFiles(Module1.Dir_opened & "\", "*.mlk")
            With lv1
                .CheckBoxes = True
                .Items.Clear()
                For Each itm In mlkFiles
                    itm = My.Computer.FileSystem.GetName(itm)
                    If Strings.Left(itm, 3) = Strings.Trim(Me.imgcbo1.Text) Then
                        .Items.Add(itm, Strings.Left(itm, Len(itm) - 4), "")
                    End If
                Next
            End With
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Works like Installed_Libs, but turns on checkboxes in lv1 so entries can be picked for
    ''' removal, and does not check the Defs folder name.
    ''' </summary>
    Private Sub Remove_LibEntry()
        Dim File_name As String = ""
        If imgcbo1.Items.Count = 0 Then Exit Sub
        ' The "none" placeholder means the folder has no .mlk, so there is nothing to load.
        If tagIndex(Me.imgcbo1.SelectedIndex) = "none" Then Exit Sub
        Me.SaveReg("used_mcu", Me.tagIndex(Me.imgcbo1.SelectedIndex))

        If Module1.Dir_opened.Length = 0 Then Exit Sub
        File_name = Strings.Left(Module1.Dir_opened, Len(Module1.Dir_opened) - 5)

        If Me.imgcbo1.Items.Count > 0 Then
            Me.lv1.Sorting = SortOrder.None
            Me.lv1.Items.Clear()
            Me.lv1.CheckBoxes = True
            Me.lv2.CheckBoxes = False
            Erase lvw1Items
            ReDim lvw1Items(0)
            FileOpen(1, Module1.Dir_opened & "\" & Me.tagIndex(Me.imgcbo1.SelectedIndex), OpenMode.Input)
            Me.Load_lv1()
            FileClose(1)
        End If

        Me.Set_Lvw1ItemToSystem()
    End Sub

    ''' <summary>
    ''' Rewrites lv.ini so that each line whose first word equals reg keeps its text up to and
    ''' including the first "=" and gets data after it. "[used_mcu]=none" with data "P18F452.mlk"
    ''' becomes "[used_mcu]=P18F452.mlk". A key not in the file is not added; all other lines keep
    ''' their order.
    ''' </summary>
    Private Sub SaveReg(ByVal reg As String, ByVal data As Object)
        Dim pattern As String = "(\b(\w*))" 'Format of reg name ex: mclpath zip are in brackets []
        Dim indx As Integer = 0
        Dim Line_Read As String = ""
        Dim iniText As String = ""

        ' The whole file is read into iniText and closed before it is reopened for writing, so the
        ' read and the write never share file number 1.
        FileOpen(1, My.Application.Info.DirectoryPath & "\" & "lv.ini", OpenMode.Input)
        Do While Not EOF(1)
            Line_Read = LineInput(1)
            If Regex.Match(Line_Read, pattern).Value = reg Then
                indx = InStr(Line_Read, "=")
                Line_Read = Strings.Left(Line_Read, indx) & data
            End If
            iniText = iniText & Line_Read & vbNewLine
        Loop
        FileClose(1)
        FileOpen(1, My.Application.Info.DirectoryPath & "\" & "lv.ini", OpenMode.Output)
        Seek(1, 1)
        Print(1, iniText)
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Returns the text after the first "=" of the first line whose first word is reg, e.g.
    ''' "C:\x\Defs" from "[mclpath]=C:\x\Defs". When no line has the key, it returns an empty
    ''' string, rebuilds lv.ini with defaults through createIniFile, and resets Module1.Dir_opened
    ''' to the fresh mclpath, the program folder.
    ''' </summary>
    Private Function GetReg(ByVal reg As String) As String
        Dim regValue As String = ""
        Dim Line_Read As String
        Dim indx As Integer
        Dim isRegStored As Boolean = False
        Dim pattern As String = "(\b(\w*))" 'Format of reg name ex: mclpath zip are in brackets []
        FileOpen(1, My.Application.Info.DirectoryPath & "\" & "lv.ini", OpenMode.Input)
        Do While Not EOF(1)
            Line_Read = LineInput(1)
            ' The pattern takes the first run of word characters that starts at a word boundary,
            ' which for "[used_mcu]=..." is "used_mcu", since the underscore counts as a word
            ' character; banner lines give other words, and blank lines give an empty match.
            If Regex.Match(Line_Read, pattern).Value = reg Then
                indx = InStr(Line_Read, "=")
                regValue = Mid(Line_Read, indx + 1)
                isRegStored = True
                Exit Do
            End If
        Loop
        FileClose(1)
        If isRegStored = False Then
            Me.createIniFile()
            Module1.Dir_opened = Me.GetReg("mclpath")
        End If

        Return regValue
    End Function

    ''' <summary>
    ''' Reads the already open file number 1 to its end and adds one lv1 row per ALIAS line. The row
    ''' text is the alias, its key is the alias plus the row number (e.g. "mylib0"), and its Tag is
    ''' the TYPE that follows.
    ''' </summary>
    Private Sub Load_lv1()
        Dim lineRead As String
        Dim ItemName As String
        Dim TagName As String
        Dim patternTag As String = "(\b(\w*))"
        Dim patternAlias As String = "(?<=<(\w+)>).*(?=<)"
        Dim indx As Integer = 0
        Do While Not EOF(1)
            lineRead = LineInput(1)
            If Regex.Match(lineRead, patternTag).Value = "ALIAS" Then
                ' The lookbehind skips the opening tag and the greedy .* stops before the last
                ' "<", so "<ALIAS>mylib</ALIAS>" after any tabs yields "mylib".
                ItemName = Regex.Match(lineRead, patternAlias).Value
                lv1.Items.Add(ItemName & indx, ItemName, "")
                lvw1Items(indx) = ItemName
                ReDim Preserve lvw1Items(UBound(lvw1Items) + 1)
                TagName = ""
                ' Lines between the ALIAS and the TYPE line, such as FILE, are read and skipped.
                Do While TagName <> "TYPE"
                    lineRead = LineInput(1)
                    TagName = Regex.Match(lineRead, patternTag).Value
                    If TagName = "TYPE" Then
                        ItemName = Regex.Match(lineRead, patternAlias).Value
                        ' TYPE values are stored lower-cased, so later tests compare against
                        ' "system".
                        lv1.Items(indx).Tag = LCase(ItemName)
                    End If
                Loop
                indx = indx + 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Restores checked removed records from lv2. Each record is written back as a REGULAR LIB
    ''' block just before the "&lt;/LIBRARIES&gt;" line of the target .mlk, and its line is dropped
    ''' from the device's .dat. Each file is rewritten through a temporary file in the program
    ''' folder, which then replaces the original. lv2 keys hold aliases and lv2 texts hold file
    ''' names, as loaded by get_NoselectedLANVATO.
    ''' </summary>
    Private Sub Add_lib()
        Dim lv1sel_Index() As Integer
        Dim lv2sel_Index() As Integer
        Dim mlkFile As String
        Dim lineRead As String
        Dim Lib_itemSelected As String
        Dim firstWord As String
        Dim previousAlias As String
        Dim mlkPath As String
        Dim originalFile As String
        Dim tempFile As String
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer

        ' Both index arrays grow by one after each store, so the upper bound equals the number of
        ' indexes stored, with one spare slot at the end.
        ReDim lv1sel_Index(0)
        ReDim lv2sel_Index(0)
        lv2.Sorting = SortOrder.None
        ' selecciona codigos mculibrary.mlk
        If Me.lv1.CheckBoxes = True Then
            For x = 0 To lv1.Items.Count - 1
                If lv1.Items(x).Checked Then
                    lv1sel_Index(UBound(lv1sel_Index)) = x
                    ReDim Preserve lv1sel_Index(UBound(lv1sel_Index) + 1)

                End If
            Next
        Else ' xqe solo debe selecccionar un archio temporal .tmp del directorio Defs
            ' Without lv1 checkboxes (Installed tab), the target is the device selected in the
            ' combo. lv1sel_Index(0) gets its index and the upper bound stays 0, which the loop
            ' below takes as the cue to use tagIndex.
            For x = 0 To Me.imgcbo1.Items.Count - 1
                If imgcbo1.SelectedIndex = x Then
                    lv1sel_Index(UBound(lv1sel_Index)) = x
                End If
            Next
        End If
        ' seleciona codigos dat_lanvato/PXX.dat
        For x = 0 To Me.lv2.Items.Count - 1
            If Me.lv2.Items(x).Checked Then
                lv2sel_Index(UBound(lv2sel_Index)) = x
                ReDim Preserve lv2sel_Index(UBound(lv2sel_Index) + 1)
            End If
        Next
        ' An upper bound of 0 means no lv2 row was checked.
        If UBound(lv2sel_Index) = 0 Then
            MsgBox("No Name(s) or file(s) selected.", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If
        ' altera codigos mculibrary.mlk
        For x = 0 To UBound(lv1sel_Index)
            If UBound(lv1sel_Index) > 0 Then
                mlkFile = Module1.Dir_opened & "\" & lv1.Items(lv1sel_Index(x)).Name
            Else
                mlkFile = Module1.Dir_opened & "\" & Me.tagIndex(lv1sel_Index(0))
            End If
            FileOpen(1, mlkFile, OpenMode.Input)
            FileOpen(2, My.Application.Info.DirectoryPath & "\" & "mlktemp.tmp", OpenMode.Output)

            Do While Not EOF(1)
                lineRead = LineInput(1)
                ' New blocks go in front of the "</LIBRARIES>" line, which the PrintLine at the
                ' end of the loop writes after them.
                i = InStr(1, lineRead, "</LIBRARIES>")
                previousAlias = ""
                Lib_itemSelected = ""
                If i <> 0 Then
                    For y = 0 To UBound(lv2sel_Index) - 1

                        Lib_itemSelected = Me.lv2.Items(lv2sel_Index(y)).Name

                        ' previousAlias holds the name of the previous selected entry, so the
                        ' duplicate prompt fires when two consecutive entries share a name.
                        If previousAlias <> Lib_itemSelected Then
                            PrintLine(2, vbTab & vbTab & "<LIB>")
                            PrintLine(2, vbTab & vbTab & vbTab & "<ALIAS>" & Me.lv2.Items(lv2sel_Index(y)).Name & "</ALIAS>")
                            PrintLine(2, vbTab & vbTab & vbTab & "<FILE>" & Me.lv2.Items(lv2sel_Index(y)).Text & "</FILE>")
                            PrintLine(2, vbTab & vbTab & vbTab & "<TYPE>REGULAR</TYPE>")
                            PrintLine(2, vbTab & vbTab & "</LIB>")
                        Else
                            Dim answer As Integer
                            Dim renamedItem As String = ""
                            answer = MsgBox("The Same ALIAS '" & Lib_itemSelected & _
                                         "' was found. It  can't be duplicate." & vbCrLf & _
                                         "It will be removed now. However you can" & vbCrLf & _
                                         "modify it's name by choosing 'Yes'", _
                                         MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, _
                                         My.Application.Info.Title)

                            If answer = MsgBoxResult.Yes Then
TryAgain:
                                renamedItem = InputBox("Enter a new ALIAS for " & Lib_itemSelected, _
                                               "Duplicated ALIAS for " & Me.lv2.Items(lv2sel_Index(y)).Text, "none")
                                ' The prompt repeats until a name other than the default "none" or
                                ' an empty string is entered; cancelling the box also returns an
                                ' empty string, so it asks again.
                                If renamedItem = "none" Or renamedItem = "" Then
                                    GoTo TryAgain
                                Else
                                    PrintLine(2, vbTab & vbTab & "<LIB>")
                                    PrintLine(2, vbTab & vbTab & vbTab & "<ALIAS>" & renamedItem & "</ALIAS>")
                                    PrintLine(2, vbTab & vbTab & vbTab & "<FILE>" & Me.lv2.Items(lv2sel_Index(y)).Text & "</FILE>")
                                    PrintLine(2, vbTab & vbTab & vbTab & "<TYPE>REGULAR</TYPE>")
                                    PrintLine(2, vbTab & vbTab & "</LIB>")
                                End If
                            End If
                        End If
                        previousAlias = Lib_itemSelected
                    Next

                End If
                PrintLine(2, lineRead)
            Loop
            FileClose(1)
            FileClose(2)

            Dim patternTag As String = "(\b(\w*))"
            ' Matches "<:>" followed by one or more ">" characters, so only .dat record lines are
            ' tested; header lines starting with "//" are copied as they are.
            Dim pattern As String = "(<:>+)"
            mlkPath = mlkFile
            ' Dir returns the bare file name, e.g. "P18F452.mlk", from which "P18F452.dat" is
            ' built by swapping the last three characters.
            mlkFile = Dir(mlkFile, FileAttribute.Archive)
            For y = 0 To UBound(lv2sel_Index) - 1
                FileOpen(1, Me.dat_filesRoot & Strings.Left(mlkFile, Len(mlkFile) - 3) & "dat", OpenMode.Input)
                FileOpen(2, My.Application.Info.DirectoryPath & "\" & "dat.tmp", OpenMode.Output)
                Do While Not EOF(1)
                    lineRead = LineInput(1)
                    Dim m As Match = Regex.Match(lineRead, pattern)
                    If m.Success Then
                        ' firstWord is the leading run of word characters of the record, its first
                        ' field: "<:>mylib</:><:>..." gives "mylib". It is compared with the file
                        ' name held as the lv2 row's text.
                        firstWord = Regex.Match(lineRead, patternTag).Value
                        If firstWord = lv2.Items(lv2sel_Index(y)).Text Then
                            Continue Do
                        End If
                    End If
                    PrintLine(2, lineRead)
                Loop
                FileClose(1)
                FileClose(2)
                ' The .dat is replaced once per restored record, so each pass reads the output of
                ' the previous one.
                originalFile = Me.dat_filesRoot & Strings.Left(mlkFile, Len(mlkFile) - 3) & "dat"
                My.Computer.FileSystem.DeleteFile(originalFile)
                tempFile = My.Application.Info.DirectoryPath & "\" & "dat.tmp"
                Rename(tempFile, originalFile)
            Next
            ' The .mlk is replaced only after all .dat passes, from the temporary file written
            ' above.
            originalFile = mlkPath
            My.Computer.FileSystem.DeleteFile(originalFile)
            tempFile = My.Application.Info.DirectoryPath & "\" & "mlktemp.tmp"
            Rename(tempFile, originalFile)
        Next ' mculibrary.lanvato

        ' Checked rows leave lv2 and lv3, and get_NoselectedLANVATO then reloads both from the
        ' updated .dat.
        For Each ListIt As ListViewItem In Me.lv2.CheckedItems
            Me.lv3.Items.RemoveByKey(ListIt.Name)
            Me.lv2.Items.Remove(ListIt)
        Next
        Me.BtnAdd.Enabled = False
        Me.get_NoselectedLANVATO()

        ' On any tab but Add, lv1 is reloaded from the changed .mlk.
        If Not Me.tbs1.SelectedIndex = 1 Then
            Me.refresh_Lvw1()
        End If

    End Sub

    Public Sub mnnuhlp_contents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        MsgBox("Not Available.")
    End Sub

    Public Sub mnu_about_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        VB6.ShowForm(frmAbout, 1, Me)
    End Sub

    ''' <summary>
    ''' Deletes from the selected device's .dat every record whose first field equals the key of the
    ''' focused lv3 row, ignoring case. All other lines are copied to dat_tmp.tmp, which then
    ''' replaces the .dat. The .dat name comes from the combo item's Key with its last three
    ''' characters swapped for "dat".
    ''' </summary>
    Public Sub MnuDltItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim LineInDat As String
        Dim CurrentFileData As String
        Dim patternAlias As String = "(?<=<(\w+)>).*(?=<)"
        Dim patternTag As String = "(\b(\w*))"

        Dim DatFilePath As String = My.Application.Info.DirectoryPath & "\dat_lanvato\"

        FileOpen(2, My.Application.Info.DirectoryPath & "\dat_tmp.tmp", OpenMode.Output)

        FileOpen(1, DatFilePath & Strings.Left(imgcbo1.SelectedItem.Key, Len(imgcbo1.SelectedItem.Key) - 3) & "dat", OpenMode.Input)


        Do While Not EOF(1)
            LineInDat = LineInput(1)

            ' For "<:>abc</:>...", itr1 is 1 and the search for "</:>" starts at 5 and finds 7.
            ' The field is therefore Mid from 4 for 7 - 4 = 3 characters, "abc".
            Dim itr1 As Integer = InStr(1, LineInDat, "<:>")
            If itr1 Then
                Dim itr2 As Integer = InStr(itr1 + 4, LineInDat, "</:>")
                If itr2 Then
                    CurrentFileData = Regex.Match(LineInDat, patternTag).Value
                    CurrentFileData = Mid(LineInDat, itr1 + 3, itr2 - (itr1 + 3))
                    If UCase(CurrentFileData) = UCase(lv3.FocusedItem.Name) Then Continue Do
                End If
            End If
            PrintLine(2, LineInDat)
        Loop

        FileClose(1)
        FileClose(2)


        DatFilePath = DatFilePath & Strings.Left(imgcbo1.SelectedItem.Key, Len(imgcbo1.SelectedItem.Key) - 3) & "dat"

        ' The old .dat is removed first, because Rename will not move a file onto an existing
        ' name.
        Kill(DatFilePath)
        Rename(My.Application.Info.DirectoryPath & "\dat_tmp.tmp", DatFilePath)
        ' Reloads lv2 and lv3 so the deleted record disappears.
        Me.get_NoselectedLANVATO()

    End Sub

    Public Sub mnuemptydat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        VB6.ShowForm(Frmemptyfiles, 1, Me)

    End Sub

    ''' <summary>
    ''' Switches imgcbo1 to the six family codes for the Add tab and selects the family saved as
    ''' mcufamily. Their "f0" to "f5" tags make Installed_Libs and refresh_Lvw1 skip loading. The
    ''' saved value is cut to three characters, so "P18F452" or "P18" selects "P18"; a value
    ''' matching no code leaves no item selected by the loop.
    ''' </summary>
    Private Sub load_userLib(ByVal userPath As String)
        With Me.imgcbo1
            .Items.Clear()
            tagIndex.Clear()
            Dim i As Byte = 0
            Do
                .Items.Insert(i, Me.pic_family(i))
                tagIndex.Add("f" & i)
                i = i + 1
            Loop While i <= 5
            .Text = Strings.Left(GetReg("mcufamily"), 3)
            For i = 0 To .Items.Count - 1
                If .Items(i) = .Text Then
                    .SelectedIndex = i
                    Exit For
                End If
            Next
            If .Text = "" Then .Text = "NONE" : .SelectedIndex = 0
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Moves the checked lv1 entries of the selected device out of its .mlk. For each one, the
    ''' whole .mlk is copied to tempmlk.tmp without that LIB block, a record is appended to the
    ''' device's .dat, and the copy replaces the .mlk. Blocks of TYPE SYSTEM are kept and reported.
    ''' lv1 is then reloaded through Remove_LibEntry.
    ''' </summary>
    Private Sub Remove_Lib(ByVal curr_Path As String)
        Dim Indx As Integer
        Dim libs2Remove As Byte
        Dim lineRead As String
        Dim matchText As String
        Dim libFile As String
        Dim file_handle_outTmp As Byte
        Dim file_handle As Byte
        Dim patternTag As String
        Dim patternAlias As String

        ' Indexes of the checked rows are taken once, before any file changes. They stay valid
        ' because lv1 is not reloaded until all removals are done. The array has room for 256
        ' positions.
        Dim ItemCheckedPosition(255) As Integer
        Dim itmCountr As Integer
        For Indx = 0 To lv1.Items.Count - 1
            If lv1.Items(Indx).Checked Then
                libs2Remove = libs2Remove + 1
                ItemCheckedPosition(itmCountr) = Indx
                itmCountr = itmCountr + 1
            End If
        Next
        If libs2Remove = 0 Then
            MsgBox("No lib selected to Remove", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If
        If Strings.Right(dat_filesRoot, 1) <> "\" Then dat_filesRoot = dat_filesRoot & "\"


        ' Creates the device's .dat with its header when it is missing; both name forms give the
        ' same path, e.g. "P18F452.dat" for "P18F452.mlk".
        If My.Computer.FileSystem.FileExists(dat_filesRoot & Strings.Left(Me.tagIndex(Me.imgcbo1.SelectedIndex), Len(Me.tagIndex(Me.imgcbo1.SelectedIndex)) - 3) & "dat") = False Then
            file_handle_outTmp = FreeFile()
            FileOpen(file_handle_outTmp, dat_filesRoot & Strings.Left(tagIndex(imgcbo1.SelectedIndex), Len(Me.tagIndex(Me.imgcbo1.SelectedIndex)) - 4) & ".dat", OpenMode.Output)
            ' file_header prints to file number 1, the number FreeFile hands out here when no
            ' other file is open.
            Me.file_header()
            FileClose(file_handle_outTmp)
        End If

        ' The .dat stays open for appending as file 1 through the whole loop; the .mlk and the
        ' temp file take FreeFile numbers so they do not clash with it.
        FileOpen(1, dat_filesRoot & Strings.Left(tagIndex(imgcbo1.SelectedIndex), Len(Me.tagIndex(Me.imgcbo1.SelectedIndex)) - 4) & ".dat", OpenMode.Append)

        patternTag = "(\b(\w*))"
        patternAlias = "(?<=<(\w+)>).*(?=<)"
        Dim fileData(5) As String
        Dim libType As String = ""
        Dim libAlias As String = ""

        ' One full pass over the .mlk per checked entry; each pass reads the file written by the
        ' previous pass.
        For Indx = 1 To libs2Remove
            file_handle_outTmp = FreeFile()
            FileOpen(file_handle_outTmp, My.Application.Info.DirectoryPath & "\" & "tempmlk.tmp", OpenMode.Output)

            file_handle = FreeFile()
            FileOpen(file_handle, curr_Path & "\" & tagIndex(imgcbo1.SelectedIndex), OpenMode.Input)

            Do While Not EOF(file_handle)
                lineRead = LineInput(file_handle)
                matchText = Regex.Match(lineRead, patternTag).Value
                ' Each LIB block is read as exactly five lines: <LIB>, <ALIAS>, <FILE>, <TYPE> and
                ' </LIB>. The block is buffered in fileData so it can be dropped or written back
                ' unchanged.
                If matchText = "LIB" Then
                    fileData(0) = lineRead
                    lineRead = LineInput(file_handle)
                    fileData(1) = lineRead
                    matchText = Regex.Match(lineRead, patternAlias).Value 'mclname

                    ' The alias is matched against the lv1 row text, exactly and case-sensitively.
                    If matchText = Me.lv1.Items(ItemCheckedPosition(Indx - 1)).Text Then

                        libAlias = matchText

                        lineRead = LineInput(file_handle)
                        fileData(2) = lineRead
                        libFile = Regex.Match(lineRead, patternAlias).Value
                        lineRead = LineInput(file_handle)
                        fileData(3) = lineRead
                        libType = Regex.Match(lineRead, patternAlias).Value
                        ' make a copy of removed Item and Put in Lv3 with InstalledLib, OldName, None
                        If UCase(libType) = "SYSTEM" Then
                            ' if found a system lib
                            MsgBox("The lib '" & libAlias & "' is a system lib" & vbCrLf & _
                                   "and won't be removed.", MsgBoxStyle.Information, My.Application.Info.Title & " V " & _
                                    My.Application.Info.Version.Major & "." & _
                                    My.Application.Info.Version.Minor)
                            GoTo NoDelete
                        End If

                        ' The lv3 row has the file as key and the alias as text; the lv2 row is
                        ' the reverse. get_NoselectedLANVATO builds the same layout from the .dat.
                        lv3.Items.Add(libFile, libAlias, "")

                        ' The record's four fields are file, alias, "None" and "NotInUse";
                        ' get_NoselectedLANVATO reads the first two back.
                        If Err.Number = 0 Then
                            lv2.Items.Add(libAlias, libFile, "")
                            PrintLine(1, "<:>" & libFile & "</:><:>" & libAlias & "</:><:>None</:><:>NotInUse</:>")
                        End If

                        ' Reads the closing </LIB> line and continues without writing anything,
                        ' which drops the whole block from the .mlk.
                        lineRead = LineInput(file_handle)
                        Continue Do
                    Else
                        lineRead = LineInput(file_handle)

                        fileData(2) = lineRead
                        lineRead = LineInput(file_handle)
                        fileData(3) = lineRead
                    End If

                    ' write in temp file, it will rename to original file 
NoDelete:
                    ' Kept blocks, system ones included, arrive here with four lines buffered; the
                    ' fifth is read and all five are written back.
                    lineRead = LineInput(file_handle)
                    fileData(4) = lineRead
                    PrintLine(file_handle_outTmp, fileData(0))
                    PrintLine(file_handle_outTmp, fileData(1))
                    PrintLine(file_handle_outTmp, fileData(2))
                    PrintLine(file_handle_outTmp, fileData(3))
                    PrintLine(file_handle_outTmp, fileData(4))
                Else
                    PrintLine(file_handle_outTmp, lineRead)
                End If
            Loop
            FileClose(file_handle)
            FileClose(file_handle_outTmp)

            Dim current_libfileName As String = curr_Path & "\" & tagIndex(Me.imgcbo1.SelectedIndex)
            Dim tempFilename As String = My.Application.Info.DirectoryPath & "\tempmlk.tmp"

            ' The .mlk is deleted and the temp file renamed to its name in the program folder,
            ' then moved into the Defs folder. The delete comes first because MoveFile does not
            ' overwrite an existing file.
            My.Computer.FileSystem.DeleteFile(current_libfileName)

            My.Computer.FileSystem.RenameFile(tempFilename, tagIndex(Me.imgcbo1.SelectedIndex))

            My.Computer.FileSystem.MoveFile(My.Application.Info.DirectoryPath & "\" & Me.tagIndex(imgcbo1.SelectedIndex), current_libfileName)
        Next
        FileClose(1)

        ' Reloads lv1 from the rewritten .mlk, with checkboxes, so the removed entries vanish.
        Me.Remove_LibEntry()

        clear_chk1()
        Me.lv2.Refresh()
        lv3.Refresh()

    End Sub

    ''' <summary>
    ''' Clears the lv1 Mark All box when any lv1 row is unchecked; an empty lv1 counts as all
    ''' checked, so the box is left as it is.
    ''' </summary>
    Private Sub clear_chk1()
        Dim AllChecked As Boolean = True
        Dim indx As Integer
        ' buscar si todo los cbox[1], son marcados
        For indx = 0 To Me.lv1.Items.Count - 1
            If Me.lv1.Items(indx).Checked = False Then
                AllChecked = False
            End If
        Next
        If AllChecked = False Then Me.ChkRemoveAll.CheckState = CheckState.Unchecked
    End Sub

    ''' <summary>
    ''' Writes the comment header of a new .dat to file number 1, naming the device from its .mlk
    ''' tag. "P18F452.mlk" gives Mid from 2 "18F452.mlk"; dropping 4 characters leaves "18F452",
    ''' giving "PIC18F452". The "//" lines carry no "&lt;:&gt;", so record readers pass over them.
    ''' </summary>
    Private Sub file_header()
        Dim mcuName As String

        mcuName = Strings.Mid(tagIndex(imgcbo1.SelectedIndex), 2)
        mcuName = "PIC" & Strings.Left(mcuName, Len(mcuName) - 4)

        PrintLine(1, "//*****************************************************************")
        PrintLine(1, "//" & vbTab & "data file for MCU: " & mcuName)
        PrintLine(1, "//" & vbTab & "Date: " & VB6.Format(Now, "dddd, mmmm dd, yyyy"))
        PrintLine(1, "//" & vbTab & "Time: " & VB6.Format(Now, "hh:mm:ss"))
        PrintLine(1, "//" & vbTab & "Please don't remove or change any data in this file.")
        PrintLine(1, "//" & vbTab & "it may cause data loss. ")
        PrintLine(1, "//*****************************************************************")
        PrintLine(1, "")
    End Sub

    ''' <summary>
    ''' Reloads lv2 and lv3 from the selected device's .dat, one row pair per record, after clearing
    ''' both, so a device with no .dat shows empty lists. It then sets the file label and enables
    ''' the lv2 Mark All box when there are rows and the Remove tab is not showing. It also syncs
    ''' the lv1 Mark All box.
    ''' </summary>
    Private Sub get_NoselectedLANVATO()
        Dim file_exists As Boolean
        Dim lineRead As String

        Try
            ' Any exception while building the path, such as no selected combo row, leaves
            ' file_exists False.
            file_exists = My.Computer.FileSystem.FileExists(dat_filesRoot & Strings.Left(tagIndex(imgcbo1.SelectedIndex), Len(Me.tagIndex(Me.imgcbo1.SelectedIndex)) - 4) & ".dat")
        Catch
        End Try


        Dim begIndx As Byte
        Dim EndIndx As Byte
        Dim datFields(4) As String
        Me.lv2.Items.Clear()
        Me.lv3.Items.Clear()
        If file_exists = False Then
            Exit Sub
        End If


        FileOpen(1, dat_filesRoot & Strings.Left(tagIndex(imgcbo1.SelectedIndex), Len(Me.tagIndex(Me.imgcbo1.SelectedIndex)) - 4) & ".dat", OpenMode.Input)
        Do While Not EOF(1)
            lineRead = LineInput(1)
            ' Each data line must start with "<:>" and hold four fields back to back. For
            ' "<:>a.lanvato</:>...", begIndx is 1 and EndIndx is 9, so the field is the 9 - 4 = 5
            ' characters "a.lanvato". The two Mid cuts then advance 3 and 9 characters, landing right
            ' after "</:>". That works only because each field opens at position 1 of the
            ' remaining text. Byte positions limit each closing tag to character 255.
            begIndx = InStr(1, lineRead, "<:>")
            If begIndx <> 0 Then
                EndIndx = InStr(begIndx, lineRead, "</:>")
                datFields(0) = Mid(lineRead, begIndx + 3)
                datFields(0) = Strings.Left(datFields(0), EndIndx - (begIndx + 3))
                lineRead = Mid(lineRead, begIndx + 3)
                lineRead = Mid(lineRead, EndIndx + 1)

                begIndx = InStr(1, lineRead, "<:>")
                EndIndx = InStr(begIndx, lineRead, "</:>")
                datFields(1) = Mid(lineRead, begIndx + 3)
                datFields(1) = Strings.Left(datFields(1), EndIndx - (begIndx + 3))
                lineRead = Mid(lineRead, begIndx + 3)
                lineRead = Mid(lineRead, EndIndx + 1)

                begIndx = InStr(1, lineRead, "<:>")
                EndIndx = InStr(begIndx, lineRead, "</:>")
                datFields(2) = Mid(lineRead, begIndx + 3)
                datFields(2) = Strings.Left(datFields(2), EndIndx - (begIndx + 3))
                lineRead = Mid(lineRead, begIndx + 3)
                lineRead = Mid(lineRead, EndIndx + 1)

                begIndx = InStr(1, lineRead, "<:>")
                EndIndx = InStr(begIndx, lineRead, "</:>")
                datFields(3) = Mid(lineRead, begIndx + 3)
                datFields(3) = Strings.Left(datFields(3), EndIndx - (begIndx + 3))

                lineRead = Mid(lineRead, begIndx + 3)
                lineRead = Mid(lineRead, EndIndx + 1)

                Me.lv2.Items.Insert(Me.lv2.Items.Count, datFields(1), datFields(0), "")

                ' ITEM(I).TEXT -> ITEM(I).SUBITEMS(1).TEXT , name Subitem text
                ' Item(i).Name,item(i).subitems(1).name = nombre del sub item
                ' sconvierte a item si llena subitems text, name, tagindex, forecolor, fontstyle
                ' si no convierte a subitem
                Me.lv3.Items.Insert(Me.lv3.Items.Count, datFields(0), datFields(1), "")
            End If
        Loop
        FileClose(1)
        ' Sorting is turned on only after all rows have been inserted by position.
        Me.lv2.Sorting = SortOrder.Ascending
        Me.lv3.Sorting = SortOrder.Ascending
        Me.lv2.Refresh()
        Me.lv3.Refresh()
        If Not Me.tbs1.SelectedIndex = 1 Then
            Me.lmlk.Text = "from file : "
            If Strings.Left(imgcbo1.SelectedIndex, 1) <> "f" Then
                Me.lmlk.Text = Me.lmlk.Text & tagIndex(imgcbo1.SelectedIndex)
            Else
                Me.lmlk.Text = Me.lmlk.Text & "NONE"
            End If
        End If
        If Me.lv2.Items.Count > 0 And Not Me.tbs1.SelectedIndex = 2 Then
            Me.chk2.Enabled = True
        Else
            Me.chk2.Enabled = False
            Me.chk2.CheckState = CheckState.Unchecked
        End If

        clear_chk1()
    End Sub

    ''' <summary>
    ''' Enables BtnRemove when at least one lv1 row is checked and disables it otherwise.
    ''' </summary>
    Private Sub get_selectedLvw1()
        Dim indx As Integer
        Dim anyChecked As Boolean
        For indx = 0 To Me.lv1.Items.Count - 1
            If Me.lv1.Items(indx).Checked Then anyChecked = True
        Next

        If anyChecked = False Then
            Me.BtnRemove.Enabled = False
        Else
            Me.BtnRemove.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads lv1 from the selected .mlk without checkboxes by scanning for ALIAS tags directly,
    ''' and tags each row with the lower-cased TYPE. Family tags ("f0" to "f5") name no file, so
    ''' they return at once.
    ''' </summary>
    Private Sub refresh_Lvw1()
        Dim fileRead As String
        Dim begIndx As Byte
        Dim endIndx As Byte
        Dim rowsCounter As Integer
        Dim FILE_OPENED As String
        If Strings.Left(tagIndex(imgcbo1.SelectedIndex), 1) = "f" Then Exit Sub


        Me.lv1.CheckBoxes = False
        Me.lv2.CheckBoxes = True

        ' ya abrio el un lanvato existe
        FILE_OPENED = Strings.Left(Module1.Dir_opened, Len(Module1.Dir_opened) - 5)
        If Me.imgcbo1.Items.Count > 0 Then

            Me.lv1.Sorting = SortOrder.None
            Me.lv1.Items.Clear()

            FileOpen(1, Module1.Dir_opened & "\" & Me.tagIndex(Me.imgcbo1.SelectedIndex), OpenMode.Input)

            rowsCounter = 0
            Do While Not EOF(1)
                fileRead = LineInput(1)
                ' For "<ALIAS>abc</ALIAS>" after three tabs, begIndx is 4 and endIndx is 14, so
                ' Mid from 11 cut to 14 - 11 = 3 characters gives "abc". Byte positions keep the
                ' tags within the first 255 characters.
                begIndx = InStr(1, fileRead, "<ALIAS>")
                endIndx = InStr(begIndx + 1, fileRead, "</ALIAS")
                If begIndx > 0 And endIndx > 0 Then
                    fileRead = Mid(fileRead, begIndx + 7)
                    fileRead = Strings.Left(fileRead, endIndx - (begIndx + 7))
                    ' The key is the alias plus its row number, e.g. "abc0", which keeps keys
                    ' distinct when an alias repeats.
                    Me.lv1.Items.Insert(rowsCounter, fileRead & rowsCounter, fileRead, "")
                    ' Skips the FILE line and takes the TYPE from the line after it, so each block
                    ' must list ALIAS, FILE and TYPE in that order. "<TYPE>REGULAR</TYPE>" after
                    ' three tabs gives 17 - 10 = 7 characters, tag "regular".
                    fileRead = LineInput(1)
                    fileRead = LineInput(1)
                    begIndx = InStr(1, fileRead, "<TYPE>")
                    endIndx = InStr(1, fileRead, "</TYPE>")

                    fileRead = Mid(fileRead, begIndx + 6)
                    fileRead = Strings.Left(fileRead, endIndx - (begIndx + 6))
                    Me.lv1.Items(rowsCounter).Tag = LCase(fileRead)
                    rowsCounter = rowsCounter + 1
                End If

            Loop
            FileClose(1)
        End If


        lv2.Sorting = SortOrder.Ascending
        lv3.Sorting = SortOrder.Ascending
        Me.lv1.Refresh()
        Me.lv2.Refresh()
        Me.lv3.Refresh()

        Set_Lvw1ItemToSystem()

    End Sub
    ''' <summary>
    ''' Applies an alias edit made in lv3 on the Installed tab. The lv2 row whose text equals the
    ''' file name in lv3's focused Tag gets the new alias as its key. In the device's .dat, the
    ''' first record containing that file name and "&lt;:&gt;" plus the old alias gets the new alias
    ''' spliced in, and the file is rewritten through temp.tmp.
    ''' </summary>
    Private Sub Check_LocalAlias()
        Dim Indx_lvw2 As Integer
        Dim datFile As String = ""
        Dim lineInFile As String
        Dim indx_InLine As Integer
        Dim current_DataSelection As String

        ' Nothing to do when the label is unchanged or left empty.
        If old_LibName = new_LibName Or new_LibName = "" Then
            Exit Sub
        End If
        lv2.Focus()
        For Indx_lvw2 = 0 To lv3.Items.Count - 1
            If lv3.FocusedItem.Tag = lv2.Items(Indx_lvw2).Text Then
                lv2.Items(Indx_lvw2).Name = new_LibName
                Exit For
            End If
        Next

        ' The .dat name comes from the combo text: "PIC18F452" gives "P" & "18F452" & ".dat".
        datFile = My.Application.Info.DirectoryPath & "\dat_lanvato\P" & Strings.Right(imgcbo1.Text, imgcbo1.Text.Length - 3) & ".dat"

        FileOpen(2, My.Application.Info.DirectoryPath & "\dat_lanvato\temp.tmp", OpenMode.Output)
        FileOpen(1, datFile, OpenMode.Input)


        old_LibName = "<:>" & old_LibName

        Do While Not EOF(1)
            lineInFile = LineInput(1)

            ' busca si el name leido es igual al subitem 0 del lv2 
            current_DataSelection = Regex.Match(lineInFile, Me.lv3.FocusedItem.Tag).Value

            If current_DataSelection = Me.lv3.FocusedItem.Tag Then
                indx_InLine = InStr(lineInFile, old_LibName, CompareMethod.Binary)

                If indx_InLine Then
                    ' Keeps the text through "<:>", inserts the new alias, and resumes after the
                    ' old one. For "<:>a</:><:>old</:>...", indx_InLine is 9, so Left takes 11
                    ' characters "<:>a</:><:>", and Right starts at character 15, the "</:>" after
                    ' "old".
                    lineInFile = Strings.Left(lineInFile, indx_InLine + 2) & new_LibName & Strings.Right(lineInFile, lineInFile.Length - (indx_InLine + old_LibName.Length - 1))

                    ' Setting Tag to "End_Edit" stops later lines from matching the file name, so
                    ' only the first matching record changes.
                    lv3.FocusedItem.Tag = "End_Edit"
                End If
            End If
            PrintLine(2, lineInFile)
        Loop
        FileClose(1)
        FileClose(2)
        ' renombrar default. por el nuevo temporal
        Kill(datFile)
        ' The old .dat was killed just before, since Rename cannot move temp.tmp onto an existing
        ' file.
        Rename(My.Application.Info.DirectoryPath & "\dat_lanvato\temp.tmp", My.Application.Info.DirectoryPath & "\dat_lanvato\P" & Strings.Right(imgcbo1.Text, imgcbo1.Text.Length - 3) & ".dat")

        ' Clears the Tag that carried the file name, so the next edit starts fresh.
        lv3.FocusedItem.Tag = Nothing


    End Sub

    ''' <summary>
    ''' On the Add tab, checks each checked .mlk in lv1 against the aliases given to the checked
    ''' pending libs; lv2 and lv3 rows are paired by their shared key. When an alias already in the
    ''' .mlk equals one of them, ignoring case, the user is told and that .mlk is unchecked so it
    ''' receives nothing.
    ''' </summary>
    Private Sub Check_IfAliasExists()
        Dim repeatedNameIndx As Integer
        Dim begIndx As Byte
        Dim EndIndx As Byte
        Dim Indx_lvw1 As Integer
        Dim Indx_lvw2 As Integer
        Dim Libs_on_Mcu As String

        ' The .mlk is opened from the folder above Dir_opened plus "\Defs\": "C:\x\Defs" drops its
        ' last five characters to "C:\x".
        Dim defsParent As String = Strings.Left(Module1.Dir_opened, Len(Module1.Dir_opened) - 5)
        For Indx_lvw1 = 0 To lv1.Items.Count - 1
            If lv1.Items(Indx_lvw1).Checked Then
                FileOpen(1, defsParent & "\Defs\" & lv1.Items(Indx_lvw1).Name, OpenMode.Input)
                Do While Not EOF(1)
                    Libs_on_Mcu = LineInput(1)
                    begIndx = InStr(1, Libs_on_Mcu, "<ALIAS>")
                    EndIndx = InStr(begIndx + 1, Libs_on_Mcu, "</ALIAS")
                    If begIndx > 0 And EndIndx > 0 Then
                        Libs_on_Mcu = Mid(Libs_on_Mcu, begIndx + 7)
                        Libs_on_Mcu = Strings.Left(Libs_on_Mcu, EndIndx - (begIndx + 7))
                        For Indx_lvw2 = 0 To Me.lv2.Items.Count - 1
                            If Me.lv2.Items(Indx_lvw2).Checked Then
                                For repeatedNameIndx = 0 To Me.lv3.Items.Count - 1
                                    If Me.lv3.Items(repeatedNameIndx).Name = Me.lv2.Items(Indx_lvw2).Name Then
                                        If Strings.UCase(Libs_on_Mcu) = Strings.UCase(Me.lv3.Items(repeatedNameIndx).Text) Then
                                            MsgBox("The Alias '" & Libs_on_Mcu & "' in the file " & Me.lv1.Items(Indx_lvw1).Name & " allready exists and won't be duplicated.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                                            ' File 1 is closed before unchecking, because
                                            ' unchecking raises lv1_ItemChecked, which on this tab
                                            ' calls this method again and reopens file 1.
                                            FileClose(1)
                                            lv1.Items(Indx_lvw1).Checked = False
                                            GoTo LeaveLoop
                                        End If
                                    End If
                                Next
                            End If
                        Next
                        ' Skips the FILE and TYPE lines that follow each ALIAS line.
                        Libs_on_Mcu = LineInput(1)
                        Libs_on_Mcu = LineInput(1)
                    End If
                Loop
LeaveLoop:
                FileClose(1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks every lv1 row whose Tag is not "system"; if all rows are system, the Mark All box is
    ''' cleared again.
    ''' </summary>
    Private Sub chk1_selectAll()
        Dim indx As Integer
        If Me.lv1.Items.Count = 0 Then Exit Sub
        Dim checked As Boolean
        For indx = 0 To Me.lv1.Items.Count - 1
            If Me.lv1.Items(indx).Tag <> "system" Then
                Me.lv1.Items(indx).Checked = True
                checked = True
            End If
        Next
        If Not checked Then Me.ChkRemoveAll.CheckState = CheckState.Unchecked
    End Sub

    Private Sub chk1_unselectAll()
        If Me.lv1.Items.Count = 0 Then Exit Sub
        Dim Indx As Integer
        For Indx = 0 To Me.lv1.Items.Count - 1
            Me.lv1.Items(Indx).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Each row checked here raises lv2_ItemChecked, which keeps BtnAdd in step.
    ''' </summary>
    Private Sub chk2_selectAll()
        If Me.lv2.Items.Count = 0 Then Exit Sub
        Dim Indx As Integer
        For Indx = 0 To Me.lv2.Items.Count - 1
            Me.lv2.Items(Indx).Checked = True
        Next
    End Sub

    Private Sub chk2_unselectAll()
        If Me.lv2.Items.Count = 0 Then Exit Sub
        Dim Indx As Integer
        For Indx = 0 To Me.lv2.Items.Count - 1
            Me.lv2.Items(Indx).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Paints rows tagged "system" red; these are the entries Remove_Lib refuses to delete.
    ''' </summary>
    Private Sub Set_Lvw1ItemToSystem()
        Dim Indx As Integer
        For Indx = 0 To lv1.Items.Count - 1
            If Me.lv1.Items(Indx).Tag = "system" Then
                Me.lv1.Items(Indx).ForeColor = Color.Red
            End If
        Next
        Me.lv1.Sorting = SortOrder.Ascending
    End Sub

    ''' <summary>
    ''' Reconfigures the shared lists, combo and buttons for the chosen tab. The Installed and
    ''' Remove tabs reload the device list with OpenLvw1 and then the .dat records. The Add tab
    ''' restores its pending rows from lv2Copy and lv3Copy and switches the combo to families.
    ''' </summary>
    Private Sub tbs1_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tbs1.Selected
        Select Case Me.tbs1.SelectedIndex
            Case 0
                ' Setear a instaladas libs
                Me.lv3.LabelEdit = False
                Me.lv1.CheckBoxes = False
                ChkRemoveAll.Enabled = False
                chk2.Enabled = False
                Me.lv2.HotTracking = True
                lv1.HotTracking = True
                Me.Text = My.Application.Info.Title & ProgVer & "   Instaled Lib's - Removed lib(s) Entry."
                Me.BtnAdd.Text = "Add Removed Lib"
                Me.LblProcessor.Text = "Processor"
                Me.LblAlias.Text = "Removed Alias Lib Name"
                lblremoved.Text = "Removed Lib Name"
                Me.BtnAdd.Enabled = False
                Me.BtnRemove.Enabled = False
                btnBrowseUserLib.Enabled = False
                ' Restores the per-device combo, which the Add tab replaces with families.
                Me.OpenLvw1(Module1.Dir_opened)

                Me.get_NoselectedLANVATO()
                lv2.Sorting = SortOrder.Ascending
                lv3.Sorting = SortOrder.Ascending
                lv1.Focus()
                BtnBrowse.Enabled = True
            Case 1
                Me.lv3.LabelEdit = True
                Me.lv1.CheckBoxes = True
                ChkRemoveAll.Enabled = True
                Me.Text = My.Application.Info.Title & ProgVer & _
                "   Add User Lib/Alias Entry."
                Me.lmlk.Text = "to file(s) .mlk"
                Me.BtnAdd.Text = "Add User &Lib"
                Me.LblProcessor.Text = "Processor Family"
                Me.LblAlias.Text = "User Lib Add 'Alias Name'"
                lblremoved.Text = "User Lib Add 'File Name'"

                BtnAdd.Enabled = False
                BtnRemove.Enabled = False

                BtnBrowse.Enabled = False
                lv3.Items.Clear()
                lv2.Items.Clear()
                Me.lv2.CheckBoxes = True
                Dim itm As ListViewItem
                For Each itm In lv2Copy.Items
                    ' Rows go back at their saved positions with their saved keys, so lv2 and lv3
                    ' stay paired as they were when the tab was left.
                    Me.lv2.Items.Insert(itm.Index, itm.Name, itm.Text, itm.ImageKey)
                Next
                For Each itm In lv3Copy.Items
                    Me.lv3.Items.Insert(itm.Index, itm.Name, itm.Text, "")
                Next
                lv2.Refresh()
                lv3.Refresh()
                Me.load_userLib(Module1.Dir_opened)

                ' Reapplies the Mark All boxes to the rebuilt lists.
                If Me.ChkRemoveAll.CheckState = CheckState.Checked Then chk1_selectAll()
                If Me.chk2.CheckState = CheckState.Checked Then chk2_selectAll()
                Me.check_Chk2Enabled()
                lv2.CheckBoxes = True
                lv2.HotTracking = True
                lv3.HotTracking = False
                lv2.Sorting = SortOrder.Ascending
                lv3.Sorting = SortOrder.Ascending

                btnBrowseUserLib.Enabled = True
                lv2.Focus()
            Case 2

                lv3.LabelEdit = False
                Me.lv1.CheckBoxes = True
                ChkRemoveAll.Enabled = True
                chk2.Enabled = False
                Me.lv2.HotTracking = True
                Me.BtnBrowse.Enabled = False
                Me.Text = My.Application.Info.Title & _
                ProgVer & "   Remove Lib(s)/Entry"
                Me.BtnAdd.Text = "Add &Removed Lib"
                Me.LblProcessor.Text = "Processor"
                Me.LblAlias.Text = "Removed Alias Lib Name"
                Me.lblremoved.Text = "Removed Lib Name"
                btnBrowseUserLib.Enabled = False
                Me.BtnRemove.Enabled = False
                Me.BtnAdd.Enabled = False
                Me.BtnBrowse.Enabled = False
                ' Remove_LibEntry reloads lv1 with checkboxes so entries can be picked for
                ' removal.
                Me.OpenLvw1(Module1.Dir_opened)
                Me.Remove_LibEntry()
                Me.get_NoselectedLANVATO()
                lv2.Sorting = SortOrder.Ascending
                lv3.Sorting = SortOrder.Ascending
                lv2.Focus()

        End Select

    End Sub

    Private Sub BtnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemove.Click
        Me.Remove_Lib(Module1.Dir_opened)
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click

        ' TopMost is off while the add routines may show message and input boxes, and turned back
        ' on afterwards.
        Me.TopMost = False

        ' The Add tab writes new user libs; the other tabs restore removed records.
        If tbs1.SelectedIndex = 1 Then
            Me.Add_LibUser_new()
        Else
            Me.Add_lib()
        End If
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' Lets the user pick a Defs folder and saves it as mclpath. It then refills imgcbo1 and
    ''' tagIndex from the folder's .mlk files, as OpenLvw1 does, and loads the first device.
    ''' </summary>
    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        Dim itm As String
        With New FolderBrowserDialog
            .Description = "Browse 'Defs' folder"
            .ShowNewFolderButton = False
            .ShowDialog()

            Module1.Dir_opened = .SelectedPath

            ' A cancelled dialog gives an empty path; the saved mclpath is put back and nothing
            ' else changes.
            If Len(Module1.Dir_opened) = 0 Then Module1.Dir_opened = Me.GetReg("mclpath") : Exit Sub

            ' Saved without the trailing backslash that is added next.
            Me.SaveReg("mclpath", Module1.Dir_opened)

            If Strings.Right(Module1.Dir_opened, 1) <> "\" Then Module1.Dir_opened = Module1.Dir_opened & "\"

            Me.lblpathLib.Text = Module1.Dir_opened

            Me.imgcbo1.Items.Clear()
            tagIndex.Clear()

            Dim x() As String = System.IO.Directory.GetFiles(Module1.Dir_opened, "*.mlk")
            With Me.imgcbo1
                For Each itm In x
                    itm = My.Computer.FileSystem.GetName(itm)
                    .Items.Add("PIC" & Strings.Mid(itm, 2, Len(itm) - 5))
                    tagIndex.Add(itm)
                Next
                If .Items.Count > 0 Then
                    .SelectedIndex = 0
                    .Text = tagIndex(.SelectedIndex)
                    .Refresh()

                    Me.lmlk.Text = "from file : "

                    If Strings.Left((tagIndex(imgcbo1.SelectedIndex)), 1) <> "f" Then
                        Me.lmlk.Text = lmlk.Text & tagIndex(imgcbo1.SelectedIndex)
                    Else
                        Me.lmlk.Text = lmlk.Text & "NONE"
                    End If

                    Me.Installed_Libs()
                Else
                    Me.lv1.Items.Clear()
                    .Items.Add("NONE")
                    tagIndex.Add("none")
                    imgcbo1.SelectedIndex = 0
                    imgcbo1.Refresh()
                End If

            End With

            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Tooltip text follows the tab: devices on the Installed and Remove tabs, families on the Add
    ''' tab.
    ''' </summary>
    Private Sub imgcbo1_Mouseenter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgcbo1.MouseEnter
        Select Case Me.tbs1.SelectedIndex
            Case 0
                tooltip.SetToolTip(Me.imgcbo1, "Select a Processor ")
            Case 1
                tooltip.SetToolTip(Me.imgcbo1, "Select a Processor family")
            Case 2
                tooltip.SetToolTip(Me.imgcbo1, "Select a Processor ")
        End Select

    End Sub
    ''' <summary>
    ''' Reloads the lists for a new combo choice. lv1 is loaded per tab: installed entries, the
    ''' family's .mlk files, or removable entries. lv2 and lv3 come from the .dat except on the Add
    ''' tab, where the family is stored as mcufamily instead.
    ''' </summary>
    Private Sub imgcbo1_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgcbo1.SelectedValueChanged
        If Me.imgcbo1.SelectedItem = "" Then Exit Sub
        If tbs1.SelectedIndex = 0 Then Me.Installed_Libs()
        If tbs1.SelectedIndex = 1 Then  ' abre userlib
            Me.add_Lib_User()
        End If
        If tbs1.SelectedIndex = 2 Then Me.Remove_LibEntry()
        If Not tbs1.SelectedIndex = 1 Then Me.get_NoselectedLANVATO() ' libs instaladas por archivos 'defs'
        If tbs1.SelectedIndex = 1 Then
            SaveReg("mcufamily", Me.imgcbo1.SelectedItem)
        End If
        Me.lv2.Refresh()
        Me.lv1.Refresh()
        Me.lv3.Refresh()
    End Sub

    ''' <summary>
    ''' On the Add tab, each check change reruns the alias clash test; on the Remove tab, BtnRemove
    ''' follows whether any row is checked.
    ''' </summary>
    Private Sub lv1_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lv1.ItemChecked
        'checa la activacion del menu remover si es que exite
        Dim checkedCount As Byte
        Dim indx As Integer
        If lv1Retained Then Exit Sub
        For indx = 0 To Me.lv1.Items.Count - 1
            If Me.lv1.Items(indx).Checked Then checkedCount = checkedCount + 1
        Next

        Select Case Me.tbs1.SelectedIndex
            Case 1
                Check_IfAliasExists()
            Case 2
                If checkedCount > 0 Then
                    BtnRemove.Enabled = True
                Else
                    BtnRemove.Enabled = False
                End If
        End Select


    End Sub

    ''' <summary>
    ''' BtnAdd follows whether any lv2 row is checked, but only while BtnRemove is disabled.
    ''' </summary>
    Private Sub lv2_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lv2.ItemChecked
        ' comprueba el estado del btn2.add
        Dim Indx As Integer
        Dim checkedCount As Byte

        For Indx = 0 To Me.lv2.Items.Count - 1
            If Me.lv2.Items(Indx).Checked = True Then
                checkedCount = checkedCount + 1
            End If
        Next

        If Not Me.BtnRemove.Enabled Then
            If checkedCount > 0 Then
                BtnAdd.Enabled = True
            Else
                BtnAdd.Enabled = False
            End If
        End If

        If Me.tbs1.SelectedIndex = 1 Then
            ' Only a change on the focused row starts the alias test, so other rows checked in
            ' bulk by chk2_selectAll do not each rerun it.
            If e.Item.Focused Then Me.Check_IfAliasExists()
        End If
    End Sub

    Private Sub ChkRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRemoveAll.Click

        Me.lv1Retained = True

        If Me.ChkRemoveAll.CheckState = CheckState.Unchecked Then
            If Me.tbs1.SelectedIndex = 2 Then Me.BtnRemove.Enabled = False
            chk1_unselectAll()

        Else
            If Me.tbs1.SelectedIndex = 2 Then Me.BtnRemove.Enabled = True
            Me.chk1_selectAll()

        End If

        ' Cleared again so later single-row checks run their handlers.
        Me.lv1Retained = False

    End Sub

    ''' <summary>
    ''' Asks for a file and passes it to FileDelete, reporting when that returns False; a cancelled
    ''' dialog gives an empty name and ends here.
    ''' </summary>
    Private Sub mnuremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuremove.Click
        Dim o_file As New OpenFileDialog
        Dim selected_file As String
        With o_file
            .Filter = "Dat Files|*.dat|Lanvato Files|*.lanvato|All files|*.*"
            .InitialDirectory = My.Computer.FileSystem.CurrentDirectory
            .Title = My.Application.Info.Title & "            Open file"
            .ShowDialog()
            selected_file = .FileName
            If Len(selected_file) = 0 Then Exit Sub
            If Not FileDelete(selected_file) Then MsgBox("No file(s) removed..", MsgBoxStyle.Information, My.Application.Info.Title)
            .Dispose()
        End With
    End Sub


    '***************
    '--- Imediate Acction loop
    '****************
    Private Sub mnuremoveDat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuremoveDat.Click
        Frmemptyfiles.Show(Me)
    End Sub
    '***************
    '--- Imediate Acction loop  END
    '*****************


    '-------------
    ' Imediate Acction Tools, Copy file
    '-------------
    Private Sub mnucopyFromTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucopyFromTo.Click
        Form3.Show(Me)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        frmAbout.Show(Me)
    End Sub
    '-------------
    ' Imediate Acction Tools, Copy file END
    '-------------
    Private Sub btnBrowseUserLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseUserLib.Click
        ' Adds the chosen .lanvato files to the pending list of the Add tab. The lv2 row has the file
        ' name as key, the name without ".lanvato" as text, and the source folder as ImageKey. The lv3
        ' row has the same key and the alias "No Alias" until edited.
        Dim lanvato_obtained As String
        Dim myItems() As String
        With New OpenFileDialog
            .Multiselect = True
            .Title = My.Application.Info.Title & "    Open .lanvato files"
            .DefaultExt = "*.lanvato"
            .Filter = "lanvato files|*.lanvato|All Files|*.*"
            .ShowDialog()
            myItems = .FileNames
            mclfile_Opened = .FileName
            If mclfile_Opened = "" Then Exit Sub
            ' The chosen name must end in "lanvato" in any case; otherwise it is dropped and
            ' nothing is added.
            If UCase(Strings.Right(mclfile_Opened, 7)) <> "LANVATO" Then
                mclfile_Opened = ""
                Exit Sub
            End If
            lanvato_Path_In = My.Computer.FileSystem.GetParentPath(mclfile_Opened) & "\"

            If Len(Module1.Dir_opened) = 0 Then Exit Sub

            ' The copy target is the folder above Dir_opened plus Uses\P16\ for P12 and P16, or
            ' Uses\P18\ for P18; "C:\x\Defs" with P18 gives "C:\x\Uses\P18\". Other families leave
            ' just the parent folder.
            lanvato_Path_out = My.Computer.FileSystem.GetParentPath(Module1.Dir_opened) & "\"
            If Strings.Left(imgcbo1.Text, 3) = "P12" Then
                lanvato_Path_out = lanvato_Path_out & "Uses\P16\"
            ElseIf Strings.Left(imgcbo1.Text, 3) = "P16" Then
                lanvato_Path_out = lanvato_Path_out & "Uses\P16\"
            ElseIf Strings.Left(imgcbo1.Text, 3) = "P18" Then
                lanvato_Path_out = lanvato_Path_out & "Uses\P18\"
            End If

            ' si mcu van a add lib sobreescribe
            Me.lv2.CheckBoxes = True

            ' An empty list starts a fresh batch, clearing both lists and their copies; otherwise
            ' new files are appended to the pending batch.
            If Me.lv2.Items.Count = 0 Then
                Me.lv2.Items.Clear()
                Me.lv3.Items.Clear()
                Me.lv3Copy.Items.Clear()
                Me.lv2Copy.Items.Clear()
            End If

            Dim indx As Integer
            For indx = 0 To UBound(myItems)
                lanvato_obtained = My.Computer.FileSystem.GetName(myItems(indx))
                ' Cutting 8 characters removes ".lanvato", so "mylib.lanvato" shows as "mylib";
                ' the same rows go into lv2Copy and lv3Copy so tab switches keep them.
                Me.lv2.Items.Add(lanvato_obtained, Strings.Left(lanvato_obtained, Len(lanvato_obtained) - 8), Me.lanvato_Path_In)
                Me.lv3.Items.Add(lanvato_obtained, "No Alias", "")
                lv2Copy.Items.Add(lanvato_obtained, Strings.Left(lanvato_obtained, Len(lanvato_obtained) - 8), Me.lanvato_Path_In)
                lv3Copy.Items.Add(lanvato_obtained, "No Alias", "")
            Next
            Me.check_Chk2Enabled()
        End With
        Me.sort_Lv1_Lv2()
    End Sub

    ''' <summary>
    ''' Sets a per-tab tooltip on the focused lv2 row and scrolls the lv3 row at the same index into
    ''' view; errors, such as no focused row, are ignored.
    ''' </summary>
    Private Sub lv2_ItemMouseHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lv2.ItemMouseHover
        Try
            Select Case Me.tbs1.SelectedIndex
                Case 0
                    Me.lv2.FocusedItem.ToolTipText = "Mark the checkBox to restore '" & _
                                    Me.lv2.FocusedItem.Text & ".lanvato' entry" & _
                                    vbCr & vbLf & _
                                    "Use checkBox 'Mark All' to restore all entries..."
                    lv3.Items.Item(Me.lv2.FocusedItem.Index).EnsureVisible()
                Case 1
                    If Me.lv2.FocusedItem.Checked Then
                        Me.lv2.FocusedItem.ToolTipText = "To add '" & lv2.FocusedItem.Name & "' Press 'Add User Lib' button." & _
                                        vbCr & vbLf & vbTab & vbTab & vbTab & _
                                        "or" & vbCr & vbLf & "Right mouse click to remove it."
                    Else
                        Me.lv2.FocusedItem.ToolTipText = "To Add '" & lv2.FocusedItem.Name & "' mark the corresponding CheckBox"
                    End If
                    lv3.Items.Item(Me.lv2.FocusedItem.Index).EnsureVisible()
                Case 2
                    Me.lv2.FocusedItem.ToolTipText = "The '" & Me.lv2.FocusedItem.Text & ".lanvato' was removed from entry of your" & vbCr & vbLf & "Defs folder  '" & Me.lmlk.Text & "' "
                    lv3.Items.Item(Me.lv2.FocusedItem.Index).EnsureVisible()
            End Select
        Catch
        End Try

    End Sub

    Private Sub sort_Lv1_Lv2()
        Me.lv1.Sorting = SortOrder.Ascending
        Me.lv2.Sorting = SortOrder.Ascending
        Me.lv2Copy.Sorting = SortOrder.Ascending
        Me.lv3Copy.Sorting = SortOrder.Ascending
    End Sub

    ''' <summary>
    ''' Mirrors an lv2 selection in lv3. Outside the Add tab, it selects the lv3 rows keyed by the
    ''' lv2 row's text, the file name. On the Add tab, it selects the lv3 row with the same key, or
    ''' row 0 if none matches. Any exception, such as lv3 having fewer rows than lv2, is caught and
    ''' ignored.
    ''' </summary>
    Private Sub lv2_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lv2.ItemSelectionChanged
        Dim i As Integer
        Dim item_selectedIndx As Integer
        Dim lv3mirror As New ListView.ListViewItemCollection(lv3)
        Dim lv2mirror As New ListView.ListViewItemCollection(lv2)
        Try
            If Not Me.tbs1.SelectedIndex = 1 Then
                For i = 0 To lv2mirror.Count - 1

                    If lv3mirror(i).Name = e.Item.Text Then
                        lv3mirror(i).Selected = True
                    Else
                        lv3mirror(i).Selected = False
                    End If
                Next
            Else

                For i = 0 To lv2mirror.Count - 1
                    lv3mirror(i).Selected = False
                    If lv3mirror(i).Name = e.Item.Name Then
                        item_selectedIndx = i
                    End If
                Next
                lv3mirror.Item(item_selectedIndx).Selected = True

            End If
            If Me.tbs1.SelectedIndex = 1 Then
                lv2.HotTracking = False
                Me.lv3.LabelEdit = True
                lv2.HoverSelection = True
            Else
                lv2.HotTracking = True
                Me.lv3.LabelEdit = False
            End If
            lv3mirror = Nothing
            lv2mirror = Nothing
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' In the Installed tab the edit renames the alias in the .dat, with Tag carrying the file name
    ''' to Check_LocalAlias. In the Add tab the new alias is also written to lv3Copy so it survives
    ''' a tab switch. e.Label is Nothing when the edit is cancelled.
    ''' </summary>
    Private Sub lv3_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lv3.AfterLabelEdit
        Dim cancelEdit As Boolean = e.CancelEdit
        Dim newLabel As String = e.Label
        Dim iEdit As Integer = lv3.FocusedItem.Index
        If tbs1.SelectedIndex = 0 Then
            ' si seleciono opcion 0 de tab hay un proceso
            Me.old_LibName = lv3.FocusedItem.Text
            ' The file name travels in Tag because Check_LocalAlias finds both the lv2 row and the
            ' .dat record by it.
            lv3.FocusedItem.Tag = lv3.FocusedItem.Name
            Me.new_LibName = newLabel
            Me.Check_LocalAlias()
        End If

        If tbs1.SelectedIndex = 1 Then
            If Not newLabel = "" Then

                lv3.FocusedItem.Text = newLabel
                For indx As Integer = 0 To lv3.Items.Count - 1
                    ' Indexes lv3Copy by lv3's count, so both must hold the same rows.
                    If lv3Copy.Items(indx).Name = lv3.FocusedItem.Name Then
                        lv3Copy.Items(indx).Text = newLabel
                    End If
                Next
            Else
                cancelEdit = True
            End If
        End If

        If tbs1.SelectedIndex = 1 Then
            If newLabel = "" Then
                'if leaved blank restore as before
                newLabel = lv3.Items(iEdit).Text
                cancelEdit = True

            End If
        End If
        e.CancelEdit = cancelEdit

    End Sub

    Private Sub lv3_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lv3.BeforeLabelEdit
        e.CancelEdit = False
    End Sub


    ''' <summary>
    ''' Allows label edits only on the Installed and Add tabs, and scrolls the lv2 row at the
    ''' hovered row's index into view.
    ''' </summary>
    Private Sub lv3_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lv3.ItemMouseHover
        Select Case Me.tbs1.SelectedIndex
            Case 0
                lv3.HotTracking = False

                e.Item.ToolTipText = "Click to Edit  " & e.Item.Text
                lv3.LabelEdit = True
            Case 1

                lv3.HotTracking = False
                ' remove the pre restore item <-- 
                e.Item.ToolTipText = "Click to Edit  " & e.Item.Text
                lv3.LabelEdit = True
            Case 2
                lv3.LabelEdit = False
        End Select
        lv2.Items(e.Item.Index).EnsureVisible()


    End Sub

    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        Me.Close()
    End Sub

    Private Sub mnuhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuhelp.Click
        Try
            ' The help PDF is started by a relative name, so it is looked up from the current
            ' directory; a failure shows "File not found".
            System.Diagnostics.Process.Start("helplibv.pdf")

        Catch ex As Exception
            MsgBox("File not found", MsgBoxStyle.Information, My.Application.Info.Title)

        End Try

    End Sub

    ''' <summary>
    ''' Adds a LIB block for each checked pending user lib to every checked .mlk in lv1, then copies
    ''' the .lanvato files into lanvato_Path_out. Every checked entry must have an alias other than "No
    ''' Alias"; otherwise nothing is written.
    ''' </summary>
    Private Sub Add_LibUser_new()
        Dim lv1sel_Index() As Integer = New Integer(0) {}
        Dim lv2sel_Index() As Integer = New Integer(0) {}
        Dim lv2sel_Index_temp() As Integer = New Integer(0) {}
        Dim x As Byte
        Dim y As Integer
        Dim i As Integer
        Dim mlkFile As String
        Dim mlkPath As String
        Dim lineInFile As String

        For Each itm As ListViewItem In lv1.CheckedItems
            lv1sel_Index(UBound(lv1sel_Index)) = itm.Index
            ReDim Preserve lv1sel_Index(UBound(lv1sel_Index) + 1)
        Next

        ' For each checked lv2 row, lv2sel_Index keeps its lv2 index and lv2sel_Index_temp the
        ' index of the lv3 row with the same key. Entry y thus pairs a file name from lv2 with its
        ' alias from lv3.
        For Each itm As ListViewItem In lv2.CheckedItems
            For y = 0 To lv3.Items.Count - 1
                If itm.Name = lv3.Items(y).Name Then
                    lv2sel_Index_temp(UBound(lv2sel_Index_temp)) = y
                    ReDim Preserve lv2sel_Index_temp(UBound(lv2sel_Index_temp) + 1)
                End If
            Next

            lv2sel_Index(UBound(lv2sel_Index)) = itm.Index
            ReDim Preserve lv2sel_Index(UBound(lv2sel_Index) + 1)
        Next

        ' An upper bound of 0 means no .mlk in lv1 is checked.
        If UBound(lv1sel_Index) = 0 Then
            MsgBox("No MCU device(s) selected.", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If

        ' All aliases are tested before any file is touched, so a single "No Alias" row stops the
        ' whole add.
        For Each itm As ListViewItem In lv2.CheckedItems
            For y = 0 To lv3.Items.Count - 1
                If Me.lv3.Items(y).Name = itm.Name Then
                    If Me.lv3.Items(y).Text = "No Alias" Then
                        MsgBox("Warning !! One or more lib sems do not have an 'Alias Name'" & _
                               vbCrLf & "Please create one for it, or uncheck then.", _
                                MsgBoxStyle.Information, _
                                My.Application.Info.Title)
                        Exit Sub

                    End If
                End If
            Next
        Next

        For i = 0 To UBound(lv1sel_Index) - 1
            mlkFile = Module1.Dir_opened & "\" & Me.lv1.Items(lv1sel_Index(i)).Name

            FileOpen(1, mlkFile, OpenMode.Input)
            FileOpen(2, My.Application.Info.DirectoryPath & "\" & "mlktemp.tmp", OpenMode.Output)
            Do While Not EOF(1)
                lineInFile = LineInput(1)
                ' x is a Byte, so the "</LIBRARIES>" tag must start within the first 255
                ' characters of its line.
                x = InStr(1, lineInFile, "</LIBRARIES>")
                If x <> 0 Then
                    ' Blocks go in front of "</LIBRARIES>", with the alias from lv3 and the file
                    ' name without ".lanvato" from lv2.
                    For y = 0 To UBound(lv2sel_Index) - 1
                        PrintLine(2, vbTab & vbTab & "<LIB>")
                        PrintLine(2, vbTab & vbTab & vbTab & "<ALIAS>" & Me.lv3.Items(lv2sel_Index_temp(y)).Text & "</ALIAS>")
                        PrintLine(2, vbTab & vbTab & vbTab & "<FILE>" & Me.lv2.Items(lv2sel_Index(y)).Text & "</FILE>")
                        PrintLine(2, vbTab & vbTab & vbTab & "<TYPE>REGULAR</TYPE>")
                        PrintLine(2, vbTab & vbTab & "</LIB>")
                    Next
                End If
                PrintLine(2, lineInFile)
            Loop
            FileClose(1)
            FileClose(2)
            '  son dos archivos lanvato y dat
            mlkPath = mlkFile
            ' The temp file is renamed to the .mlk name in the program folder, the original is
            ' deleted, and the renamed file is moved into Dir_opened. The delete must come first
            ' because MoveFile does not overwrite.
            mlkFile = My.Computer.FileSystem.GetName(mlkFile)
            My.Computer.FileSystem.RenameFile(My.Application.Info.DirectoryPath & "\" & "mlktemp.tmp", mlkFile)
            My.Computer.FileSystem.DeleteFile(mlkPath)
            My.Computer.FileSystem.MoveFile(My.Application.Info.DirectoryPath & "\" & mlkFile, Module1.Dir_opened & "\" & mlkFile)
        Next
        For i = 0 To UBound(lv2sel_Index) - 1

            ' Files are copied only when the pending files' source folder differs from the target,
            ' compared without case; lanvato_Path_In is the folder of the last browse.
            If Not Strings.UCase(lanvato_Path_In) = Strings.UCase(lanvato_Path_out) Then

                ' The source path is the folder kept in ImageKey plus the file name kept as the
                ' row key.
                Dim sourceFile As String = lv2.Items(lv2sel_Index(i)).ImageKey & lv2.Items(lv2sel_Index(i)).Name
                Dim targetExists As Boolean = My.Computer.FileSystem.FileExists(Me.lanvato_Path_out & lv2.Items(lv2sel_Index(i)).Name)

                If targetExists Then
                    ' When the target already holds a file of that name, the user may give a new
                    ' name for the existing copy before the copy is made; an empty answer, as from
                    ' Cancel, skips the rename.
                    Dim NewName As String = InputBox("The file '" & lv2.Items(lv2sel_Index(i)).Name & _
                                                     "' that you is trying" & vbCr & vbLf & _
                                                     "to copy already exists. To Rename enter a new name or click Cancel to overwrite an existing...", _
                                                     My.Application.Info.Title & " Rename file.", _
                                                     Dir(sourceFile, FileAttribute.Normal))
                    If Len(NewName) > 0 Then
                        If Not Dir(sourceFile, FileAttribute.Normal) = Me.lv2.Items(lv2sel_Index(i)).ImageKey Then
                            Dim renamedFile As String = Me.lanvato_Path_out & NewName
                            Try
                                Rename(Me.lanvato_Path_out & Dir(sourceFile, FileAttribute.Normal), renamedFile)
                            Catch ex As Exception
                                MsgBox(ex.ToString)
                            End Try
                        End If
                    End If

                End If

                FileCopyShell(sourceFile, Me.lanvato_Path_out)
            End If
        Next

        ' Added rows leave both lists, and the copies are rebuilt from what remains, so the next
        ' visit to the tab shows only rows still pending.
        For Each itm As ListViewItem In Me.lv2.CheckedItems
            Me.lv3.Items.RemoveByKey(itm.Name)
            Me.lv2.Items.Remove(itm)
        Next

        Me.lv2Copy.Items.Clear()
        For Each itm As ListViewItem In Me.lv2.Items
            lv2Copy.Items.Insert(itm.Index, itm.Name, itm.Text, itm.ImageKey)
        Next
        Me.lv3Copy.Items.Clear()
        For Each itm As ListViewItem In Me.lv3.Items
            lv3Copy.Items.Insert(itm.Index, itm.Name, itm.Text, "")
        Next
        Me.BtnAdd.Enabled = False


    End Sub

    ''' <summary>
    ''' Checks or unchecks all lv2 rows to match the box and sets BtnAdd the same way.
    ''' </summary>
    Private Sub chk2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.Click
        If Me.chk2.CheckState = CheckState.Unchecked Then
            Me.chk2_unselectAll()
            Me.BtnAdd.Enabled = False
        Else
            Me.BtnAdd.Enabled = True
            Me.chk2_selectAll()
        End If
    End Sub

    ''' <summary>
    ''' On the Add tab, a right click shows the remove menu only while some lv2 row is checked,
    ''' since that menu acts on checked rows.
    ''' </summary>
    Private Sub lv2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv2.MouseUp
        If Me.lv2.CheckedItems.Count <= 0 Then Exit Sub
        Select Case Me.tbs1.SelectedIndex
            Case 1
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Me.stpMnuLv2Remove.Show(Me.lv2, New Point(e.X, e.Y))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Drops the checked pending rows from lv2, lv3 and both copies by key, the file name they
    ''' share on the Add tab.
    ''' </summary>
    Private Sub stpMnuLv2Remove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles stpMnuLv2Remove.Click
        For Each itm As ListViewItem In Me.lv2.CheckedItems
            Me.lv3.Items.RemoveByKey(itm.Name)
            Me.lv2.Items.Remove(itm)
            Me.lv2Copy.Items.RemoveByKey(itm.Name)
            Me.lv3Copy.Items.RemoveByKey(itm.Name)
        Next
    End Sub

    Private Sub BtnBrowse_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBrowse.MouseEnter
        tooltip.SetToolTip(BtnBrowse, "Browse Def's Folder")
    End Sub


    Private Sub BtnAdd_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.MouseEnter
        If tbs1.SelectedIndex = 0 Then
            tooltip.SetToolTip(BtnAdd, "Press Button to recovery Entry")
        ElseIf tbs1.SelectedIndex = 1 Then
            tooltip.SetToolTip(BtnAdd, "Press to Add Lib(s)/Entry")

        End If
    End Sub

    Private Sub BtnRemove_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRemove.MouseEnter
        tooltip.SetToolTip(BtnRemove, "Press to Remove")
    End Sub

    Private Sub ChkRemoveAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkRemoveAll.MouseEnter
        Try

            Select Case Me.tbs1.SelectedIndex
                Case 2
                    tooltip.SetToolTip(Me.ChkRemoveAll, "Mark to remove all entries.")
                Case 1
                    tooltip.SetToolTip(Me.ChkRemoveAll, "Mark all devices to receive an entry.")

            End Select
        Catch
        End Try
    End Sub

    Private Sub chk2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.MouseEnter
        Try
            Select Case Me.tbs1.SelectedIndex
                Case 0
                    tooltip.SetToolTip(Me.chk2, "Restore all entries.")
                Case 1
                    tooltip.SetToolTip(Me.chk2, "Add all entries.")
            End Select
        Catch
        End Try
    End Sub

    Private Sub btnBrowseUserLib_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseUserLib.MouseEnter
        tooltip.SetToolTip(btnBrowseUserLib, "Select a folder for user lib.")
    End Sub

    Private Sub lv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lv1.ItemMouseHover
        Try

            Select Case Me.tbs1.SelectedIndex

                Case 0

                    ' The tooltip shows the entry's TYPE, taken from the lower-cased Tag and shown
                    ' upper-cased.
                    Me.lv1.FocusedItem.ToolTipText = _
                        "Lib  type of '" & UCase(Me.lv1.FocusedItem.Tag) & "'"


                Case 1

                    Me.lv1.FocusedItem.ToolTipText = _
                        "Select " & Me.lv1.FocusedItem.Text & _
                        "'  to Add one or more lib entry."
                Case 2
                    Me.lv1.FocusedItem.ToolTipText = "Select " & Me.lv1.FocusedItem.Text & _
                    "'  to remove it or Mark All (to remove all lib's)"
            End Select
        Catch
        End Try


    End Sub

    Private Sub lblpathLib_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblpathLib.MouseHover
        tooltip.SetToolTip(Me.lblpathLib, lblpathLib.Text)

    End Sub

    ''' <summary>
    ''' Mono's ListView keeps the index of its hot-tracked row after rows go, and fails on the next
    ''' mouse move over an empty part of the list; the index is dropped once that row is gone.
    ''' </summary>
    Private Sub lv_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv1.MouseMove, lv2.MouseMove, lv3.MouseMove
        Dim hotItem As System.Reflection.PropertyInfo = GetType(ListView).GetProperty("HotItemIndex", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Reads the index through reflection and resets it to -1 when it is at or past the row
        ' count, e.g. 3 with only 3 rows left; if the non-public property does not exist, nothing
        ' is changed.
        If hotItem IsNot Nothing AndAlso hotItem.GetValue(sender, Nothing) >= sender.Items.Count Then hotItem.SetValue(sender, -1, Nothing)
    End Sub

    Private Sub Frm2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frm2.Paint

    End Sub
End Class
