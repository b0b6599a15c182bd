''' <summary>
''' The Tools, Help and File menus, and the /u= command line.
''' </summary>
Public Class ToolsTests

    <Fact>
    Public Sub CopyFileFromToCopiesIntoTheFolderOnlyWithBothFields()
        MakeDefs("P16F877A")
        Dim source As String = Path.Combine(AppDir, "mc", "a.lanvato")
        File.WriteAllText(source, "lib")
        Dim target As String = Directory.CreateDirectory(Path.Combine(AppDir, "mc", "to")).FullName
        Using main As Form1 = StartForm1()
            ' Copy From To opens Form3 without blocking, so it is found among the open forms right
            ' after the click.
            main.mnucopyFromTo.PerformClick()
            Dim copy As Form3 = OpenForm(Of Form3)()
            Answer(PickFile(source))
            ' _Cmd_defOpen_0 picks the source file into Text1 and _Cmd_defOpen_1 the target folder
            ' into Text2; each opens a modal dialog, hence an Answer before each click.
            copy._Cmd_defOpen_0.PerformClick()
            Assert.Equal(source, copy.Text1.Text)
            ' With Text2 still empty the copy button neither copies nor closes Form3.
            copy._Command1_0.PerformClick()
            Assert.False(copy.IsDisposed)
            Assert.False(File.Exists(Path.Combine(target, "a.lanvato")))

            Answer(PickFolder(target))
            copy._Cmd_defOpen_1.PerformClick()
            Assert.Equal(target, copy.Text2.Text)
            copy._Command1_0.PerformClick()
            ' With both fields set the copy runs and the form closes.
            Assert.True(copy.IsDisposed)
            Assert.Equal("lib", File.ReadAllText(Path.Combine(target, "a.lanvato")))
        End Using
    End Sub

    <Fact>
    Public Sub CopyFileFromToSaysWhyWhenItCannotCopy()
        MakeDefs("P16F877A")
        Dim missing As String = Path.Combine(AppDir, "mc", "missing.lanvato")
        Using main As Form1 = StartForm1()
            main.mnucopyFromTo.PerformClick()
            Dim copy As Form3 = OpenForm(Of Form3)()
            ' Fields are set directly; the source does not exist, so the copy throws and
            ' FileCopyShell shows its not-copied message.
            copy.Text1.Text = missing
            copy.Text2.Text = Path.Combine(AppDir, "mc")
            Dim said As List(Of String) = Answer(Press("OK"))
            copy._Command1_0.PerformClick()
            Assert.StartsWith("The file '" & missing & "' was not copied.", said(0))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveFileDeletesThePickedFileAndSaysWhenItCannot()
        MakeDefs("P16F877A")
        Dim victim As String = Path.Combine(AppDir, "mc", "old.dat")
        File.WriteAllText(victim, "")
        Using main As Form1 = StartForm1()
            ' Remove File first asks for a file in an open dialog; said holds that dialog's title,
            ' and a successful delete shows nothing after it.
            Dim said As List(Of String) = Answer(PickFile(victim))
            main.mnuremove.PerformClick()
            Assert.False(File.Exists(victim))
            Assert.Single(said)

            File.WriteAllText(victim, "")
            ' The file is deleted right after it is picked, so the program's own delete fails and
            ' its second dialog reports that no file was removed.
            said = Answer(Sub(dialog)
                              PickFile(victim)(dialog)
                              File.Delete(victim)
                          End Sub, Press("OK"))
            main.mnuremove.PerformClick()
            Assert.Equal("No file(s) removed..", said(1))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveDatFileRemovesOnlyTheMarkedFiles()
        MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            Dim dats As String = Path.Combine(AppDir, "dat_lanvato")
            File.WriteAllText(Path.Combine(dats, "P16F877A.dat"), "")
            File.WriteAllText(Path.Combine(dats, "P18F452.dat"), "")
            ' Remove Dat File opens Frmemptyfiles without blocking; its load lists both .dat files
            ' of dat_lanvato.
            main.mnuremoveDat.PerformClick()
            Dim empty As Frmemptyfiles = OpenForm(Of Frmemptyfiles)()
            Assert.Equal(2, empty.lstDat.Items.Count)
            ' Only P18F452.dat is marked, so cmdOK deletes that one and keeps the other.
            empty.lstDat.SetItemChecked(empty.lstDat.Items.IndexOf("P18F452.dat"), True)
            empty.cmdOK.PerformClick()
            Assert.True(empty.IsDisposed)
            Assert.True(File.Exists(Path.Combine(dats, "P16F877A.dat")))
            Assert.False(File.Exists(Path.Combine(dats, "P18F452.dat")))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsTitleAndClosesOnOK()
        MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            main.mnuAbout.PerformClick()
            Dim about As frmAbout = OpenForm(Of frmAbout)()
            Assert.Equal(My.Application.Info.Title, about.LabelProductName.Text)
            about.OKButton.PerformClick()
            Assert.True(about.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub HelpContentsSaysFileNotFoundWithoutTheHelpFile()
        MakeDefs("P16F877A")
        Using main As Form1 = StartForm1()
            Dim said As List(Of String) = Answer(Press("OK"))
            ' No help file lies beside the test exe, so Help Contents reports File not found.
            main.mnuhelp.PerformClick()
            Assert.Equal({"File not found"}, said.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        MakeDefs("P16F877A")
        Dim main As Form1 = StartForm1()
        main.mnuexit.PerformClick()
        ' Exit disposes the main window itself, so this test needs no Using block.
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub UninstallArgumentStartsWindowsInstallerAndEnds()
        ' With /u= the program runs msiexec.exe, which must exist at the root for this test; the
        ' check below reads what lands on standard output.
        Assert.True(File.Exists("/msiexec.exe"), "the Windows Installer stand-in belongs at /msiexec.exe (README)")
        ' Runs the built program in its own process under mono, because /u= makes it end instead
        ' of opening its window.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDir, "FendeFen.exe") & """ /u={TEST-CODE}")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        Using program As Process = Process.Start(start)
            Dim output As String = program.StandardOutput.ReadToEnd()
            ' Waits at most 60 seconds; the program must exit by itself after passing /x and the
            ' code on to msiexec.
            Assert.True(program.WaitForExit(60000))
            Assert.Contains("msiexec /x {TEST-CODE}", output)
        End Using
    End Sub
End Class
