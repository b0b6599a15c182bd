''' <summary>
''' The main window's library jobs: the Installed listing, Browse, Remove, Restore, Rename and Add
''' User Lib.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Format of one removed-lib line in a device's .dat: {0} follows __Lib_ in the file column
    ''' that lv2 lists, {1} is the alias that lv3 lists, and the last two columns are fixed here.
    ''' </summary>
    Private Const Entry As String = "<:>__Lib_{0}</:><:>{1}</:><:>None</:><:>NotInUse</:>"

    <Fact>
    Public Sub ChoosingAProcessorListsItsAliasesAndItsRemovedEntries()
        Dim defs As String = MakeDefs("P16F877A")
        ' P18F452 gets only Core, typed SYSTEM, and UART, typed REGULAR by WriteMlk's default, so
        ' its listing differs from the standard set MakeDefs writes.
        WriteMlk(defs, "P18F452", "Core:SYSTEM", "UART")
        Using main As Form1 = StartForm1()
            ' Written after StartForm1 because MakeDefs deletes dat_lanvato and the form's start
            ' makes it again; the header line is not an entry and must not show in lv2 or lv3.
            File.WriteAllText(DatOf("P18F452"), "//header" & vbCrLf & String.Format(Entry, "Pwm", "PWM") & vbCrLf)
            ' The combo shows each device with a PIC prefix, while its .mlk file on disk is named
            ' without it.
            main.imgcbo1.SelectedIndex = main.imgcbo1.Items.IndexOf("PIC18F452")
            Assert.Equal({"Core", "UART"}, Texts(main.lv1))
            ' A SYSTEM-typed lib is drawn in red, as System is in the standard set.
            Assert.Equal(Color.Red, main.lv1.FindItemWithText("Core").ForeColor)
            Assert.Equal({"__Lib_Pwm"}, Texts(main.lv2))
            Assert.Equal({"PWM"}, Texts(main.lv3))
        End Using
    End Sub

    <Fact>
    Public Sub BrowseStoresTheDefsFolderAndListsItsDevices()
        MakeDefs("P16F877A")
        ' A second Defs folder under mc, so Browse has to move away from the one lv.ini points at.
        Dim other As String = Directory.CreateDirectory(Path.Combine(AppDir, "mc", "other", "Defs")).FullName
        WriteMlk(other, "P18F4550", "USB")
        Using main As Form1 = StartForm1()
            ' Queued before the click, because the folder browser is modal and the click returns
            ' only after the timer has answered it.
            Answer(PickFolder(other))
            main.BtnBrowse.PerformClick()
            ' The trailing vbCr pins the end of the stored value, so a longer path that merely
            ' starts with the same text would not pass.
            Assert.Contains("[mclpath]=" & other & vbCr, File.ReadAllText(Path.Combine(AppDir, "lv.ini")))
            Assert.Equal({"PIC18F4550"}, main.imgcbo1.Items.Cast(Of String)().ToArray())
            Assert.Equal({"USB"}, Texts(main.lv1))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveLibMovesTheMarkedBlockIntoANewDatWithItsHeader()
        Dim defs As String = MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            ' Remove works from tab 2; the other tests use tab 0 for restoring removed entries and
            ' tab 1 for Add User Lib.
            main.tbs1.SelectedIndex = 2
            Check(main.lv1, "LCD")
            main.BtnRemove.PerformClick()
            Assert.DoesNotContain("LCD", File.ReadAllText(Path.Combine(defs, "P16F877A.mlk")))
            Assert.Equal({"ADC", "System"}, Texts(main.lv1))
            Dim dat() As String = File.ReadAllLines(DatOf("P16F877A"))
            Assert.Equal("//" & vbTab & "data file for MCU: PIC16F877A", dat(1))
            Assert.Equal("//" & vbTab & "Date: " & Date.Now.ToString("dddd, MMMM dd, yyyy"), dat(2))
            Assert.Matches("^//\tTime: \d\d:\d\d:\d\d$", dat(3))
            ' The removed LCD block becomes one Entry line: its FILE __Lib_LCD gives {0} LCD and
            ' its ALIAS gives {1} LCD.
            Assert.Equal(String.Format(Entry, "LCD", "LCD"), dat.Last())
        End Using
    End Sub

    <Fact>
    Public Sub RemoveLibRefusesSystemLibsAndSaysWhenNothingIsMarked()
        Dim defs As String = MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            main.tbs1.SelectedIndex = 2
            ' Remove All leaves the SYSTEM-typed System row unmarked.
            Raise(main.ChkRemoveAll, "OnClick", EventArgs.Empty)
            Assert.False(main.lv1.FindItemWithText("System").Checked)
            Check(main.lv1, "System")
            ' Answer is set up before the click; said fills as each dialog appears, so it is read
            ' only after the click returns.
            Dim said As List(Of String) = Answer(Press("OK"))
            main.BtnRemove.PerformClick()
            Assert.StartsWith("The lib 'System' is a system lib", said(0))
            Assert.Equal({"System"}, Texts(main.lv1))
            Assert.DoesNotContain("System", File.ReadAllText(DatOf("P16F877A")))

            ' The second click gets only the nothing-marked message, so refusing System also took
            ' away its mark.
            said = Answer(Press("OK"))
            main.BtnRemove.PerformClick()
            Assert.Equal({"No lib selected to Remove"}, said.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AddRemovedLibPutsTheBlockBackAndDropsItsDatLine()
        Dim defs As String = MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            main.tbs1.SelectedIndex = 2
            Check(main.lv1, "LCD")
            main.BtnRemove.PerformClick()
            main.tbs1.SelectedIndex = 0
            Check(main.lv2, "__Lib_LCD")
            ' Add on tab 0 writes the block back as the last LIB before </LIBRARIES> and takes its
            ' entry line out of the .dat.
            main.BtnAdd.PerformClick()
            Dim mlk As String = File.ReadAllText(Path.Combine(defs, "P16F877A.mlk"))
            Assert.Contains("<ALIAS>LCD</ALIAS>" & vbCrLf & vbTab & vbTab & vbTab & "<FILE>__Lib_LCD</FILE>" & vbCrLf & vbTab & vbTab & vbTab & "<TYPE>REGULAR</TYPE>" & vbCrLf & vbTab & vbTab & "</LIB>" & vbCrLf & vbTab & "</LIBRARIES>", mlk)
            ' No <:> left means no entry line remains, while header lines may stay.
            Assert.DoesNotContain("<:>", File.ReadAllText(DatOf("P16F877A")))
            Assert.Empty(main.lv2.Items)
        End Using
    End Sub

    <Fact>
    Public Sub AddRemovedLibAsksANewAliasForTwoEntriesOfOneAlias()
        Dim defs As String = MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            ' Two entries share the alias UART but point at different files, so restoring both at
            ' once meets an alias clash.
            File.WriteAllText(DatOf("P16F877A"), String.Format(Entry, "A", "UART") & vbCrLf & String.Format(Entry, "B", "UART") & vbCrLf)
            ' Leaving the tab and coming back reloads the removed entries from the .dat.
            main.tbs1.SelectedIndex = 1
            main.tbs1.SelectedIndex = 0
            Check(main.lv2, "__Lib_A")
            Check(main.lv2, "__Lib_B")
            ' First comes the clash question, answered Yes, then the input box asking the second
            ' entry's new alias.
            Dim said As List(Of String) = Answer(Press("Yes"), TypeIn("UART2"))
            main.BtnAdd.PerformClick()
            Assert.StartsWith("The Same ALIAS 'UART' was found.", said(0))
            Dim mlk As String = File.ReadAllText(Path.Combine(defs, "P16F877A.mlk"))
            ' The first entry keeps UART and the second takes the typed UART2.
            Assert.Contains("<ALIAS>UART</ALIAS>" & vbCrLf & vbTab & vbTab & vbTab & "<FILE>__Lib_A</FILE>", mlk)
            Assert.Contains("<ALIAS>UART2</ALIAS>" & vbCrLf & vbTab & vbTab & vbTab & "<FILE>__Lib_B</FILE>", mlk)
        End Using
    End Sub

    <Fact>
    Public Sub RenamingARemovedEntryRewritesItsDatLine()
        MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            File.WriteAllText(DatOf("P16F877A"), "//header" & vbCrLf & String.Format(Entry, "Lcd", "LCD") & vbCrLf)
            main.tbs1.SelectedIndex = 1
            main.tbs1.SelectedIndex = 0
            ' Renaming in lv3 rewrites only that entry's alias column and leaves the header line
            ' as it was.
            EditLabel(main.lv3, 0, "Display")
            Assert.Equal({"//header", String.Format(Entry, "Lcd", "Display")}, File.ReadAllLines(DatOf("P16F877A")))
        End Using
    End Sub

    ''' <summary>
    ''' Opens the Add User Lib tab on the P16 family and picks mylib.lanvato.
    ''' </summary>
    Private Function PickUserLib(ByVal main As Form1) As String
        Dim lanvato As String = Path.Combine(Directory.CreateDirectory(Path.Combine(AppDir, "mc", "user")).FullName, "mylib.lanvato")
        File.WriteAllText(lanvato, "user lib")
        main.tbs1.SelectedIndex = 1
        ' On this tab the combo lists families such as P16 instead of devices, and choosing one
        ' fills lv1 with that family's devices.
        main.imgcbo1.SelectedIndex = main.imgcbo1.Items.IndexOf("P16")
        ' The open dialog is modal, so its answer is queued before Browse is clicked.
        Answer(PickFile(lanvato))
        main.btnBrowseUserLib.PerformClick()
        Return lanvato
    End Function

    <Fact>
    Public Sub AddUserLibWritesABlockIntoMarkedDevicesAndCopiesTheFile()
        Dim defs As String = MakeDefs("P16F877A", "P16F84A", "P18F452")
        Using main As Form1 = StartForm1()
            PickUserLib(main)
            ' Only P16 devices are listed, by file name without the PIC prefix; P18F452 is left
            ' out.
            Assert.Equal({"P16F84A", "P16F877A"}, Texts(main.lv1))
            Assert.Equal({"mylib"}, Texts(main.lv2))
            ' A new pending lib starts with the alias No Alias until its label is edited.
            Assert.Equal({"No Alias"}, Texts(main.lv3))
            EditLabel(main.lv3, 0, "MYLIB")
            Check(main.lv2, "mylib")
            Check(main.lv1, "P16F877A")
            main.BtnAdd.PerformClick()
            Assert.Contains(vbTab & vbTab & "<LIB>" & vbCrLf & vbTab & vbTab & vbTab & "<ALIAS>MYLIB</ALIAS>" & vbCrLf & vbTab & vbTab & vbTab & "<FILE>mylib</FILE>" & vbCrLf & vbTab & vbTab & vbTab & "<TYPE>REGULAR</TYPE>" & vbCrLf & vbTab & vbTab & "</LIB>" & vbCrLf & vbTab & "</LIBRARIES>", File.ReadAllText(Path.Combine(defs, "P16F877A.mlk")))
            Assert.DoesNotContain("MYLIB", File.ReadAllText(Path.Combine(defs, "P16F84A.mlk")))
            ' The file is copied into mc\Uses\P16, a Uses folder beside Defs with a subfolder
            ' named after the chosen family.
            Assert.Equal("user lib", File.ReadAllText(Path.Combine(AppDir, "mc", "Uses", "P16", "mylib.lanvato")))
            ' Once added, the lib leaves the pending list lv2.
            Assert.Empty(main.lv2.Items)
        End Using
    End Sub

    <Fact>
    Public Sub AddUserLibAsksANewNameForTheFileAlreadyInUses()
        MakeDefs("P16F877A")
        Dim uses As String = Directory.CreateDirectory(Path.Combine(AppDir, "mc", "Uses", "P16")).FullName
        ' An older mylib.lanvato already in Uses\P16 makes the copy meet a name clash.
        File.WriteAllText(Path.Combine(uses, "mylib.lanvato"), "old lib")
        Using main As Form1 = StartForm1()
            PickUserLib(main)
            EditLabel(main.lv3, 0, "MYLIB")
            Check(main.lv2, "mylib")
            Check(main.lv1, "P16F877A")
            ' Only the input box is expected; the typed name becomes the old file's new name, and
            ' the user lib then takes mylib.lanvato.
            Dim said As List(Of String) = Answer(TypeIn("mylib_old.lanvato"))
            main.BtnAdd.PerformClick()
            Assert.Single(said)
            Assert.Equal("old lib", File.ReadAllText(Path.Combine(uses, "mylib_old.lanvato")))
            Assert.Equal("user lib", File.ReadAllText(Path.Combine(uses, "mylib.lanvato")))
        End Using
    End Sub

    <Fact>
    Public Sub AddUserLibRefusesNoAliasAndUnmarksADeviceThatHasTheAlias()
        Dim defs As String = MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            PickUserLib(main)
            ' Hovering shows the alias in a tooltip after a Click to Edit prompt.
            Raise(main.lv3, "OnItemMouseHover", New ListViewItemMouseHoverEventArgs(main.lv3.Items(0)))
            Assert.Equal("Click to Edit  No Alias", main.lv3.Items(0).ToolTipText)
            ' An empty label is refused: CancelEdit set keeps No Alias as the alias.
            Assert.True(EditLabel(main.lv3, 0, "").CancelEdit)
            Check(main.lv2, "mylib")
            Check(main.lv1, "P16F877A")
            Dim said As List(Of String) = Answer(Press("OK"))
            main.BtnAdd.PerformClick()
            ' Adding while No Alias is still in place gives a warning and writes nothing into the
            ' .mlk.
            Assert.StartsWith("Warning !! One or more lib", said(0))
            Assert.DoesNotContain("mylib", File.ReadAllText(Path.Combine(defs, "P16F877A.mlk")))

            ' Unmarked first, so the Check below is what tests the new alias against the device's
            ' .mlk.
            main.lv1.Items(0).Checked = False
            ' LCD is one of the standard aliases MakeDefs wrote into P16F877A.mlk.
            EditLabel(main.lv3, 0, "LCD")
            said = Answer(Press("OK"))
            Check(main.lv1, "P16F877A")
            ' Marking the device checks its .mlk at once: the clash message appears and the mark
            ' is taken back.
            Assert.Equal({"The Alias 'LCD' in the file P16F877A.mlk allready exists and won't be duplicated."}, said.ToArray())
            Assert.False(main.lv1.Items(0).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub RightClickRemoveDropsMarkedPendingEntriesOnly()
        MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            Dim lanvato As String = PickUserLib(main)
            Check(main.lv2, "mylib")
            ' A right mouse-up on lv2 opens its context menu with a Remove entry.
            Raise(main.lv2, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            Assert.True(main.stpMnuLv2Remove.Visible)
            Raise(main.stpMnuLv2Remove, "OnClick", EventArgs.Empty)
            main.stpMnuLv2Remove.Close()
            Assert.Empty(main.lv2.Items)
            Assert.Empty(main.lv3.Items)
            ' Dropping a pending entry clears lv2 and lv3 but leaves the picked .lanvato on disk.
            Assert.True(File.Exists(lanvato))
        End Using
    End Sub
End Class
