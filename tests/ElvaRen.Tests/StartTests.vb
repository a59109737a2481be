''' <summary>The start of the program: licence check, language and the folders it makes.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartWithoutLicenceShowsTheErrorAndDisablesTheCardMenu()
        ' No COM_Port.txt and no Lang.txt are written, so the start asks about the port in one
        ' message box and runs in German.
        Using s As New Sitzung()
            s.Starten()
            Assert.StartsWith("Es existiert keine Lizenz.", s.Form.Fehlertext.Text)
            Assert.True(s.Form.Fehler.Visible)
            Assert.False(s.Form.RFIDSchreibenToolStripMenuItem.Enabled)
            ' The start creates the site licence folder and UID.csv in an empty working folder.
            Assert.True(Directory.Exists("C:\RENVATOR\Lic\Baustellen"))
            Assert.True(File.Exists("C:\RENVATOR\UID-Karten\UID.csv"))
            Assert.StartsWith("Es wurde noch kein COM Port festgelegt.", s.Meldungen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub StartWithLangEShowsEnglishTexts()
        Using s As New Sitzung("COM1", "E")
            s.Starten()
            Assert.StartsWith("There is no license existing.", s.Form.Fehlertext.Text)
            Assert.Equal("Help", s.Form.HilfeToolStripMenuItem.Text)
            Assert.Equal("Activate building site", s.Form.SoftwareFreischaltenToolStripMenuItem.Text)
            Assert.Equal("Write chip", s.Form.KarteBeschreiben.Text)
            ' This button keeps its German text under language E.
            Assert.Equal("Karte beschreiben", s.Form.KarteSchreiben.Text)
            ' With a COM port set and language E, the start raises no message box.
            Assert.Empty(s.Meldungen)
        End Using
    End Sub
End Class
