Imports Microsoft.Win32

Public Class ResourceTests

    <Fact>
    Public Sub FirstRunWritesAPathForEachDetectedGameWhoseExecutableIsThere()
        ' A GUID-named folder keeps this games folder apart from other tests.
        Dim Games As String = Path.Combine(Path.GetTempPath(), "jalraro-games-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Games, "Quake4"))
        File.WriteAllText(Path.Combine(Games, "Quake4", "Quake4.exe"), "")
        ' Two install paths are registered, and only the first holds its executable.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\id\Quake 4").SetValue("InstallPath", Games & "\Quake4")
        Registry.LocalMachine.CreateSubKey("SOFTWARE\id\Doom 3").SetValue("InstallPath", Games & "\Doom3")
        Try
            Using Run As New FormRun()
                Dim Ini As String() = Run.IniLines()
                ' The line after the section header is taken as the Path line, and its value is
                ' the registered folder joined with the executable name.
                Assert.Equal(Games & "\Quake4\Quake4.exe", Ini(Array.IndexOf(Ini, "[Quake 4]") + 1).Substring("Path=".Length))
                ' A registered game whose executable is absent gets no section.
                Assert.DoesNotContain("[Doom 3]", Ini)
            End Using
        Finally
            ' Finally removes both keys even when an assert fails, so no later run detects these
            ' games.
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\id\Quake 4")
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\id\Doom 3")
        End Try
    End Sub

    <Fact>
    Public Sub EnglishButtonTurnsTheTextsAndTheFrequencyListToEnglishAndSavesIt()
        Using Run As New FormRun()
            ' With no INI the form opens in French.
            Assert.Equal("Chemin d'installation", Run.Form.lbl_gamepath.Text)
            Run.Form.btn_SetEnglish.PerformClick()
            Assert.Equal("Install path", Run.Form.lbl_gamepath.Text)
            Assert.Equal("Search GalveNo for news of this game.", Run.Form.lbl_searchgamenews.Text)
            ' The frequency list is rebuilt in the chosen language, with six choices from never to
            ' one hour.
            Assert.Equal({"Never", "5 minutes", "10 minutes", "15 minutes", "30 minutes", "1 hour"}, Run.Form.lst_getnewsfrequency.Items.Cast(Of String)())
            ' Switching language writes the choice to the INI at once.
            Assert.Contains("Language=English", Run.IniLines())
        End Using
    End Sub

End Class
