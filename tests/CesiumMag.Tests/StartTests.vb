''' <summary>The start, settings from /DiskOnChip/Cmag/Cmag.ini.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartLoadsTheSettingsFileIntoTheSixTabs()
        ' The settings file names the survey North Claim, and the splash screen is shown on start.
        Using app As New Handheld(Handheld.IniWith("Survay name:", "North Claim"), withSplash:=True)
            Assert.Equal(6, app.Ui(Function() app.Member(Of TabControl)("TabControl1").TabCount))
            Assert.Equal("North Claim", app.Text("txtSurvayName"))
            ' The read time of 10 comes from the rest of the settings file.
            Assert.Equal("10", app.Text("ComboBoxReadTime"))
        End Using
    End Sub

    <Fact>
    Public Sub UnreadableSettingsGiveTheDefaultsAfterOK()
        ' "x" for Mode makes the file unreadable. The survey name Broken written alongside it is
        ' therefore not used.
        Using app As New Handheld(Handheld.IniWith("Mode:", "x").Replace("Survay name:  Fentetix Survey", "Survay name:  Broken"))
            Assert.StartsWith("Parameter Load ERROR", Handheld.Answer("OK"))
            ' After OK the defaults fill the form instead of the file's values.
            Handheld.Eventually("Fentetix Survey", Function() app.Text("txtSurvayName"))
            Assert.Equal("Search/BaseS", app.Text("ComboBoxMode"))
        End Using
    End Sub

End Class
