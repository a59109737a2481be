''' <summary>The jobs of the Hilfe, Sprache, Wartung and Karte menus that need no card writer.</summary>
Public Class MenueTests

    <Fact>
    Public Sub LanguageChoiceHoldsForTheNextStart()
        Using s As New Sitzung("COM1")
            s.Starten()
            ' Clicking English only writes E to Lang.txt and asks for a restart, so the English
            ' texts are checked after a new start, not on this form.
            s.Form.EnglishToolStripMenuItem.PerformClick()
            Assert.Equal("Please restart this application.", s.Meldungen.Last())
            Assert.Equal({"E"}, File.ReadAllLines("C:\RENVATOR\bin\Lang.txt"))
            ' The form is disposed before each new start because Starten builds a fresh form; the
            ' session keeps its working folder, so Lang.txt carries over to the next start.
            s.Form.Dispose()
            s.Starten()
            Assert.Equal("Help", s.Form.HilfeToolStripMenuItem.Text)
            s.Form.GermanToolStripMenuItem.PerformClick()
            Assert.Equal({"G"}, File.ReadAllLines("C:\RENVATOR\bin\Lang.txt"))
            s.Form.Dispose()
            s.Starten()
            Assert.Equal("Hilfe", s.Form.HilfeToolStripMenuItem.Text)
            ' The fresh working folder holds no licence, so the German start still shows the
            ' no-licence error.
            Assert.StartsWith("Es existiert keine Lizenz.", s.Form.Fehlertext.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreambleAndConformityShowTheirTexts()
        Using s As New Sitzung("COM1")
            s.Starten()
            ' This item shows the Lizenz text box with the licence text.
            s.Form.LizenzEingebenToolStripMenuItem.PerformClick()
            Assert.True(s.Form.Lizenz.Visible)
            Assert.StartsWith("Copyright (c) 2021, Musterfirma GmbH", s.Form.Lizenz.Text)
            ' The conformity item reuses the same Lizenz box with another text and also shows the
            ' three report controls.
            s.Form.KonfomitätserklärungSendedatenToolStripMenuItem.PerformClick()
            Assert.StartsWith("RFID Modul RC522: Frequenz und Sendeleistung:", s.Form.Lizenz.Text)
            Assert.True(s.Form.RC522TestRep.Visible AndAlso s.Form.CE_KIWA.Visible AndAlso s.Form.CE_BACL.Visible)
            ' Clicking Hilfe hides the text box and all three report controls again.
            s.Form.HilfeToolStripMenuItem.PerformClick()
            Assert.False(s.Form.Lizenz.Visible OrElse s.Form.RC522TestRep.Visible OrElse s.Form.CE_KIWA.Visible OrElse s.Form.CE_BACL.Visible)
        End Using
    End Sub

    <Theory>
    <InlineData("DokumentationToolStripMenuItem")>
    <InlineData("RC522TestRep")>
    <InlineData("CE_KIWA")>
    <InlineData("CE_BACL")>
    Public Sub PdfWithoutReaderShowsTheMissingReaderMessage(element As String)
        Using s As New Sitzung("COM1")
            s.Starten()
            ' The conformity item is clicked first so that the three report controls are shown
            ' before one of them is clicked.
            s.Form.KonfomitätserklärungSendedatenToolStripMenuItem.PerformClick()
            ' Element reads the member by reflection as a property, and the late-bound Object lets
            ' PerformClick be called alike on the menu item and the report controls.
            Dim Ziel As Object = s.Element(element)
            Ziel.PerformClick()
            ' Single also checks that exactly one message box came up.
            Assert.StartsWith("Der Acrobat Reader ist offenbar nicht installiert.", s.Meldungen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub ActivatingASiteCopiesItsLicenceFile()
        Using s As New Sitzung("COM1")
            s.Starten()
            ' Without MONO_IOMAP the folder that this job asks for, with its closing backslash, is a
            ' name of its own beside the one that the start makes.
            Directory.CreateDirectory("C:\RENVATOR\Lic\Baustellen\")
            ' This Yes answers the job's first message box; the later no-licence message has no
            ' queued answer and is closed with its first button.
            s.Antworte(DialogResult.Yes)
            s.Form.SoftwareFreischaltenToolStripMenuItem.PerformClick()
            Assert.StartsWith("Es sind keine Baustellenlizenzen vorhanden.", s.Meldungen.Last())

            Directory.CreateDirectory(Path.Combine("C:\RENVATOR\Lic\Baustellen\", "SiteA"))
            File.WriteAllText("C:\RENVATOR\Lic\Baustellen\SiteA\License.lic", "Baustellenlizenz SiteA")
            ' Queue order must follow dialog order: Yes for the message box, then the path for the
            ' file dialog; GetFullPath turns the relative C:\ name into an absolute path under the
            ' working folder.
            s.Antworte(DialogResult.Yes, Path.GetFullPath("C:\RENVATOR\Lic\Baustellen\SiteA\License.lic"))
            s.Form.SoftwareFreischaltenToolStripMenuItem.PerformClick()
            Assert.Equal("Die Baustelle SiteA wurde aktiviert.", s.Meldungen.Last())
            ' The chosen site licence is copied over Lic\License.lic.
            Assert.Equal("Baustellenlizenz SiteA", File.ReadAllText("C:\RENVATOR\Lic\License.lic"))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingToASiteWithoutLicenceSaysSoAndReadsTheLicenceAgain()
        Using s As New Sitzung("COM1")
            s.Starten()
            ' Fills the form as if a licence had been read, so the switch has something to
            ' replace.
            s.Lizenz()
            Directory.CreateDirectory(Path.Combine("C:\RENVATOR\Lic\Baustellen", "SiteA"))
            ' SiteA holds a .lic file under another name than License.lic, while SiteB holds no
            ' .lic file at all; only SiteA is expected in the list.
            File.WriteAllText(Path.Combine("C:\RENVATOR\Lic\Baustellen", "SiteA", "License-2025.lic"), "alt")
            Directory.CreateDirectory(Path.Combine("C:\RENVATOR\Lic\Baustellen", "SiteB"))
            File.WriteAllText(Path.Combine("C:\RENVATOR\Lic\Baustellen", "SiteB", "Notiz.txt"), "")
            s.Form.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.PerformClick()
            Assert.True(s.Form.LizensierteBaustellen.Visible)
            Assert.Equal({"SiteA"}, s.Form.LicBaustellen.Items.Cast(Of String)())
            ' Setting SelectedIndex alone starts the switch, which gives both messages below.
            s.Form.LicBaustellen.SelectedIndex = 0
            Assert.Equal({"Die Baustelle:" & vbCrLf & "SiteA" & vbCrLf & "hat noch keine Lizenz.",
                          "Es wurde auf die Baustelle:" & vbCrLf & "SiteA" & vbCrLf & "umgeschaltet."}, s.Meldungen)
            ' The licence is read again after the switch; with no License.lic the site list is
            ' empty and the card menu is disabled.
            Assert.Empty(s.Form.Baustellen.Items)
            Assert.False(s.Form.RFIDSchreibenToolStripMenuItem.Enabled)
            Assert.StartsWith("Es existiert keine Lizenz.", s.Form.Fehlertext.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TenantDataComeFromTheFirstLicenceRecord()
        Using s As New Sitzung("COM1")
            s.Starten()
            ' An end of 2030.12 is shown below as 12.2030, month before year.
            s.Lizenz("2030.12")
            s.Form.DatenMieterToolStripMenuItem.PerformClick()
            Assert.Equal("Mieter: Mieter GmbH" & vbCrLf & "Miet-Ende bis Ende des Monats: 12.2030" & vbCrLf & "Baustelle: Baustelle1", s.Meldungen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub VersionIsTakenFromTheAssembly()
        ' Language E makes the version message English.
        Using s As New Sitzung("COM1", "E")
            s.Starten()
            s.Form.VersionToolStripMenuItem.PerformClick()
            Assert.Equal("Program version: " & GetType(ElvaRen.RALNONO_Writer).Assembly.GetName().Version.ToString(), s.Meldungen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub DebugShowsAndHidesTheCommunicationPanel()
        Using s As New Sitzung("COM1")
            s.Starten()
            Assert.False(s.Form.WartungToolStripMenuItem.Visible)
            ' The Wartung menu is hidden at the start, so the test shows it itself before clicking
            ' its items.
            s.Form.WartungToolStripMenuItem.Visible = True
            s.Form.DebugToolStripMenuItem.PerformClick()
            Assert.True(s.Form.Hilfsvar.Visible)
            s.Form.DebugEndeToolStripMenuItem.PerformClick()
            Assert.False(s.Form.Hilfsvar.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EndeClosesTheProgram()
        Using s As New Sitzung("COM1")
            s.Starten()
            s.Form.EndeToolStripMenuItem.PerformClick()
            ' Pumps messages for 200 ms so that the close is done before OpenForms is checked.
            s.Laufen(200)
            Assert.False(Application.OpenForms.Cast(Of Form)().Contains(s.Form))
        End Using
    End Sub
End Class
