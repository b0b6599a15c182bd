''' <summary>
''' Checks what Form1 does at start: with lv.ini present it lists the devices of the stored Defs
''' folder, writes the chosen device back as used_mcu and selects it again on the next start;
''' without lv.ini it writes one with its three keys and makes the dat_lanvato folder.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartListsTheStoredDefsFolderAndReselectsTheUsedDevice()
        Dim defs As String = MakeDefs("P16F877A", "P18F452")
        Dim used As String
        Using main As Form1 = StartForm1()
            Assert.Equal({"PIC16F877A", "PIC18F452"}, main.imgcbo1.Items.Cast(Of String)().OrderBy(Function(name) name).ToArray())
            Assert.Equal({"ADC", "LCD", "System"}, Texts(main.lv1))
            Assert.Equal(Color.Red, main.lv1.FindItemWithText("System").ForeColor)
            main.imgcbo1.SelectedIndex = 1
            used = main.imgcbo1.SelectedItem
        End Using
        ' Read after the Using block has disposed the form, so used_mcu must be on disk by then,
        ' stored as the device's .mlk file name rather than its PIC display name.
        Assert.Equal({"[mclpath]=" & defs, "[mcufamily]=none", "[used_mcu]=P18F452.mlk"}, File.ReadAllLines(Path.Combine(AppDir, "lv.ini")))
        Using main As Form1 = StartForm1()
            Assert.Equal(used, main.imgcbo1.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutIniCreatesItWithItsKeysAndTheDatFolder()
        MakeDefs()
        File.Delete(Path.Combine(AppDir, "lv.ini"))
        Using main As Form1 = StartForm1()
            Dim ini As String = File.ReadAllText(Path.Combine(AppDir, "lv.ini"))
            ' With no lv.ini, mclpath falls back to the program's own folder.
            Assert.Contains("[mclpath]=" & AppDir, ini)
            Assert.Contains("[mcufamily]=none", ini)
            Assert.Contains("[used_mcu]=none", ini)
            Assert.True(Directory.Exists(Path.Combine(AppDir, "dat_lanvato")))
        End Using
    End Sub
End Class
