Public Class StartTests

    <Fact>
    Public Sub StartListsTheDevicesOfTheStoredDefsFolderAndTheAliasesOfTheSelectedOne()
        MakeDefs("P16F877A", "P18F452")
        Using main As Form1 = StartForm1()
            Dim names As New List(Of String)
            For Each name As String In main.imgcbo1.Items
                names.Add(name)
            Next
            names.Sort()
            Assert.Equal({"PIC16F877A", "PIC18F452"}, names.ToArray())
            Assert.Equal({"ADC", "LCD", "System"}, Texts(main.lv1))
            Assert.Equal(Color.Red, main.lv1.FindItemWithText("System").ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutIniCreatesItWithItsKeysAndTheDatFolder()
        MakeDefs()
        File.Delete(Path.Combine(AppDir, "lv.ini"))
        Using main As Form1 = StartForm1()
            Dim ini As String = File.ReadAllText(Path.Combine(AppDir, "lv.ini"))
            Assert.Contains("[mclpath]=" & AppDir, ini)
            Assert.Contains("[mcufamily]=none", ini)
            Assert.Contains("[used_mcu]=none", ini)
            Assert.True(Directory.Exists(Path.Combine(AppDir, "dat_lanvato")))
        End Using
    End Sub
End Class
