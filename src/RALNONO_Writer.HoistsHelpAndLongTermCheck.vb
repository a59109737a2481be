Option Strict Off
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Management
Imports System.IO


Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds FabrikationsNr from the hoists selected in AufzugNummer. AufzListe and FabListe are
    ''' treated as parallel lists, so a match at index z in AufzListe takes the entry at the same
    ''' index in FabListe. For example, with "A1" and "A3" selected, matches at indices 0 and 2, and
    ''' FabListe holding "F100" and "F300" there, the result is "F100,F300".
    ''' </summary>
    Private Sub AufzugNummer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AufzugNummer.Leave
        Dim Aufz As String
        Dim z As Integer = 0
        Dim Fab As Integer = 0
        ' Starts True and stays True only when nothing is selected, because the first selected
        ' item clears it whether or not that item matches.
        Dim Fehler_Aufzug As Boolean = True

        ' When the NurRENVATOR panel is shown (all-hoists mode), the list is replaced by the "*"
        ' wildcard and the selection is not read at all.
        If NurRENVATOR.Visible = True Then
            FabrikationsNr.Text = "*"
            Label9.Visible = True
            FabrikationsNr.Visible = True
        Else
            ' Cleared first so that the first match is written without a leading comma.
            FabrikationsNr.Text = ""
            NurRENVATORWartungspersonal.Visible = False
            For Each Item As Object In AufzugNummer.SelectedItems
                Fehler_Aufzug = False
                ' The inner loop does not stop at the first match, so a hoist name that appears
                ' twice in AufzListe adds both of its fabrication numbers.
                For z = 0 To AufzListe.Items.Count - 1
                    Aufz = AufzListe.Items(z)
                    If Aufz = Item Then
                        If FabrikationsNr.Text = "" Then
                            FabrikationsNr.Text = FabListe.Items(z)
                        Else
                            FabrikationsNr.Text = FabrikationsNr.Text + "," + FabListe.Items(z)
                        End If
                    End If
                Next
            Next
            Label9.Visible = True
            FabrikationsNr.Visible = True
        End If
        ' The missing-hoist warning is skipped while the button reads as a read action in either
        ' language, and it is also skipped in all-hoists mode.
        If Not (KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip") Then
            If NurRENVATOR.Visible = False Then
                If Fehler_Aufzug = True Then
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" + vbCrLf + "Bitte selektieren sie" + vbCrLf + "mindestens einen Aufzug"
                    If Sprache.Text = "E" Then
                        Fehlertext.Text = "ERROR" + vbCrLf + "Please select at least one hoist."
                    End If
                    ' The error panel is moved to a spot near the hoist list before it is shown
                    ' and brought to the front.
                    Fehler.Left = 210
                    Fehler.Top = 140
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches between the wildcard "*" and the real fabrication-number list. The current text is
    ''' saved in FabrikationsNrVorher before it is overwritten, so that unchecking can restore it.
    ''' Checking this box also shows the NurRENVATOR panel, which makes AufzugNummer_Leave keep the
    ''' wildcard.
    ''' </summary>
    Private Sub WartungAlleAufzuege_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WartungAlleAufzuege.CheckedChanged
        NurRENVATORWartungspersonal.Visible = False
        If WartungAlleAufzuege.Checked = True Then
            ' This must come before the "*" assignment, or the saved value would be the wildcard
            ' itself.
            FabrikationsNrVorher.Text = FabrikationsNr.Text
            FabrikationsNr.Text = "*"
            NurRENVATORWartungspersonal.Visible = True
            ' The panel is lined up with the Leerkarte control's horizontal position.
            NurRENVATOR.Left = Leerkarte.Left
            NurRENVATOR.Visible = True
            Refresh()
        Else
            FabrikationsNr.Text = FabrikationsNrVorher.Text
            NurRENVATOR.Visible = False
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Installs a building-site license by copying a user-chosen file over the single active
    ''' license path. The English and German branches do the same steps and differ only in their
    ''' texts. It stops early if the Baustellen folder is missing, if the folder has no subfolders,
    ''' or if the file dialog is cancelled.
    ''' </summary>
    Private Sub SoftwareFreischaltenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoftwareFreischaltenToolStripMenuItem.Click
        Dim Quelle, BS As String
        Dim dir As System.IO.DirectoryInfo
        Dim CheckLic As Boolean
        Dim FQ_Lizenz, Lic_Pfad As String
        Dim d As System.IO.DirectoryInfo
        Dim BauS() As String

        If Sprache.Text = "E" Then
            Select Case (MessageBox.Show("Do you want to activate this building site license?", "Activate license", MessageBoxButtons.YesNo))
                Case DialogResult.Yes
                    If Not IO.Directory.Exists("C:\RENVATOR\Lic\Baustellen\") Then
                        MessageBox.Show("The directory C:\RENVATOR\Lic\Baustellen\ does not exist.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    CheckLic = False
                    dir = New System.IO.DirectoryInfo("C:\RENVATOR\Lic\Baustellen\")
                    ' The loop only tests whether at least one subfolder exists. Any subfolder
                    ' sets the flag, and the folders themselves are not used.
                    For Each d In dir.GetDirectories
                        CheckLic = True
                    Next
                    If CheckLic = False Then
                        MessageBox.Show("There are no builing site licenses available." + vbCrLf + "Please send a builing site license request to:" + vbCrLf + "info@vendor.example", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Dim InitialeDir As String
                    InitialeDir = "C:\RENVATOR\Lic\Baustellen\"
                    FQ_Lizenz = ""
                    Lic_Pfad = ""
                    Dim FQ_Lizenz_Delete As String

                    ' CheckFileExists stops the dialog from returning a path that does not exist,
                    ' so the later copy has a real source file.
                    Dim ofd As New OpenFileDialog
                    ofd.CheckFileExists = True
                    ofd.DefaultExt = "lic"
                    ofd.InitialDirectory = InitialeDir
                    ofd.Multiselect = False
                    If ofd.ShowDialog() = DialogResult.OK Then
                        FQ_Lizenz = ofd.FileName
                        Lic_Pfad = IO.Path.GetDirectoryName(FQ_Lizenz)
                    Else
                        Exit Sub
                    End If
                    Quelle = FQ_Lizenz
                    FQ_Lizenz_Delete = "C:\RENVATOR\Lic\License.lic"
                    ' The old License.lic is deleted first because File.Copy without the overwrite
                    ' argument throws when the target already exists.
                    If IO.File.Exists(FQ_Lizenz_Delete) Then
                        IO.File.Delete(FQ_Lizenz_Delete)
                    End If
                    IO.File.Copy(Quelle, FQ_Lizenz_Delete)
                    ' This takes the folder name one level below Baustellen. For
                    ' C:\RENVATOR\Lic\Baustellen\SiteA\License.lic, index 4 is "SiteA". A file
                    ' picked from a path with fewer than five parts makes the index throw.
                    BauS = Quelle.Split("\")
                    BS = BauS(4)
                    MessageBox.Show("The building site license for " + BS + " is activated.", "Activate license", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case DialogResult.No
                    Exit Sub
            End Select

        Else
            ' German branch, with the same flow as the English one above: check the folder,
            ' require at least one site subfolder, pick a file, replace License.lic, and report
            ' the site name.
            Select Case (MessageBox.Show("Möchten sie eine Lizenz für die Baustelle aktivieren?", "Lizenz aktivieren", MessageBoxButtons.YesNo))
                Case DialogResult.Yes
                    If Not IO.Directory.Exists("C:\RENVATOR\Lic\Baustellen\") Then
                        MessageBox.Show("Das Verzeichnis C:\RENVATOR\Lic\Baustellen\ ist nicht vorhanden.", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    CheckLic = False
                    dir = New System.IO.DirectoryInfo("C:\RENVATOR\Lic\Baustellen\")
                    For Each d In dir.GetDirectories
                        CheckLic = True
                    Next
                    If CheckLic = False Then
                        MessageBox.Show("Es sind keine Baustellenlizenzen vorhanden." + vbCrLf + "Bitte beantragen sie eine Lizenz unter:" + vbCrLf + "info@vendor.example", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Dim InitialeDir As String
                    InitialeDir = "C:\RENVATOR\Lic\Baustellen\"
                    FQ_Lizenz = ""
                    Lic_Pfad = ""
                    Dim FQ_Lizenz_Delete As String

                    Dim ofd As New OpenFileDialog
                    ofd.CheckFileExists = True
                    ofd.DefaultExt = "lic"
                    ofd.InitialDirectory = InitialeDir
                    ofd.Multiselect = False
                    If ofd.ShowDialog() = DialogResult.OK Then
                        FQ_Lizenz = ofd.FileName
                        Lic_Pfad = IO.Path.GetDirectoryName(FQ_Lizenz)
                    Else
                        Exit Sub
                    End If
                    Quelle = FQ_Lizenz
                    FQ_Lizenz_Delete = "C:\RENVATOR\Lic\License.lic"
                    If IO.File.Exists(FQ_Lizenz_Delete) Then
                        IO.File.Delete(FQ_Lizenz_Delete)
                    End If
                    ' A failed copy here leaves no License.lic behind, because the old one has
                    ' already been deleted.
                    IO.File.Copy(Quelle, FQ_Lizenz_Delete)
                    BauS = Quelle.Split("\")
                    ' The site name shown is the fifth path segment, split the same way as in the
                    ' English branch.
                    BS = BauS(4)
                    MessageBox.Show("Die Baustelle " + BS + " wurde aktiviert.", "Lizenz aktiviert", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case DialogResult.No
                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens the bundled PDF manual with whatever program the system links to that file type. Any
    ''' failure, such as a missing file or no program for PDFs, lands in the catch block, which
    ''' shows the exception text along with an install hint.
    ''' </summary>
    Private Sub DokumentationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentationToolStripMenuItem.Click
        Try
            Dim Dokumentation As String
            Dokumentation = System.IO.Path.Combine("C:\RENVATOR\Dokumentation\", "RFID-Access Gen2.pdf")
            Process.Start(Dokumentation)
        Catch ex As Exception
            If Sprache.Text = "E" Then
                MessageBox.Show("The Acrobat Reader is not installed." + vbCrLf + "Please install the Acrobat PDF Reader from C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." + vbCrLf + vbCrLf + ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Der Acrobat Reader ist offenbar nicht installiert." + vbCrLf + "Bitte installieren sie den Acrobat PDF Reader aus dem Verzeichnis C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." + vbCrLf + vbCrLf + ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Hides the Achtung notice panel.
    ''' </summary>
    Private Sub AchtungOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AchtungOK.Click
        Achtung.Visible = False
    End Sub


    ''' <summary>
    ''' Overwrites Lang.txt with the single letter "G" (the False argument means the file is
    ''' replaced, not appended to). Sprache.Text is not changed here, so the new language only takes
    ''' effect at the next start, which is why the user is asked to restart.
    ''' </summary>
    Private Sub GermanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GermanToolStripMenuItem.Click
        Dim SprachDatei As String
        SprachDatei = "C:\RENVATOR\bin\Lang.txt"
        Dim sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(SprachDatei, False)
        sw.WriteLine("G")
        sw.Close()
        MessageBox.Show("Bitte beenden sie das Programm und starten erneut.", "Sprachsteuerung", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' English counterpart of the handler above: it writes "E" to the same file and also needs a
    ''' restart.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        Dim SprachDatei As String
        SprachDatei = "C:\RENVATOR\bin\Lang.txt"
        Dim sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(SprachDatei, False)
        sw.WriteLine("E")
        sw.Close()
        MessageBox.Show("Please restart this application.", "Language switch", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Shows how to select several hoists (Shift or Ctrl with a click) in the current language. The
    ''' text only informs the user and changes no state.
    ''' </summary>
    Private Sub AufzgHinweis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AufzgHinweis.Click
        If Sprache.Text = "E" Then
            MessageBox.Show("Select multiple hoists:" + vbCrLf + vbCrLf +
                            "1.) If ALL hoists are to be selected," + vbCrLf +
                            "    press and hold the SHIFT key." + vbCrLf +
                            "    Now click with the left mouse button on the desired hoists" + vbCrLf +
                            "    so that they are highlighted in blue." + vbCrLf + vbCrLf +
                            "2.) If only certain hoists are to be selected" + vbCrLf +
                            "    (e.g. the 1st and 3rd hoist of 5 hoists)," + vbCrLf +
                            "    press and hold down the CTRL key." + vbCrLf +
                            "    Now click with the left mouse button on the desired hoists" + vbCrLf +
                            "    so that they are highlighted in blue.", "How to select", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Mehrere Aufzüge auswählen:" + vbCrLf + vbCrLf +
                            "1.) Sollen ALLE Aufzüge selektiert werden, so drücken Sie die" + vbCrLf +
                            "    SHIFT Taste und halten diese gedrückt." + vbCrLf +
                            "    Nun klicken sie mit der linken Maustaste auf die ge-" + vbCrLf +
                            "    wünschten Aufzüge, sodass diese blau hinterlegt sind." + vbCrLf + vbCrLf +
                            "2.) Sollen nur bestimmte Aufzüge selektiert werden" + vbCrLf +
                            "    (z.B. der 1. und 3. Aufzug von 5 Aufzügen)," + vbCrLf +
                            "    so drücken Sie die STRG-Taste und halten diese gedrückt." + vbCrLf +
                            "    Nun klicken sie mit der linken Maustaste auf die ge-" + vbCrLf +
                            "    wünschten Aufzüge, sodass diese blau hinterlegt sind.", "So wird's gemacht", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Shows tenant, rental end and site from the first line of RichTextBox1. An empty box, or a
    ''' line with fewer than four "|" fields, makes the indexing throw.
    ''' </summary>
    Private Sub DatenMieterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatenMieterToolStripMenuItem.Click
        Dim TeileSL() As String
        Dim TeileZeile() As String
        Dim Zeile0 As String
        Dim Mieter, MieterAus, Baustelle As String

        Zeile0 = RichTextBox1.Lines(0)
        TeileZeile = Zeile0.Split("|")   '  [Baustelle | AB-Zeit | Fahrer | BIS Zeit]
        Baustelle = TeileZeile(0)
        MieterAus = TeileZeile(3)        ' 10.2021
        Mieter = TeileZeile(2)
        ' The end field is stored as year.month. Splitting it and swapping the two parts turns
        ' "2021.10" into "10.2021" for display.
        TeileSL = MieterAus.Split(".")
        MieterAus = TeileSL(1) + "." + TeileSL(0)

        MessageBox.Show("Mieter: " + Mieter + vbCrLf + "Miet-Ende bis Ende des Monats: " + MieterAus + vbCrLf + "Baustelle: " + Baustelle, "Mieterdaten", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    ''' <summary>
    ''' Checks every input needed to write a card, in a fixed order: a known site, confirmation if
    ''' this card UID was already written, a start day, at least one hoist, month, year, and an end
    ''' time in the future. Each failure fills the error panel, hides KarteBeschreiben and returns.
    ''' After all checks pass, the license end date is compared with the card's end date.
    ''' </summary>
    Private Sub Pruefe1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pruefe1.Click
        Label9.Visible = True
        FabrikationsNr.Visible = True

        Dim BaustelleText As String
        Dim UID_Index As Integer
        Dim SekundenBisEnde As Double
        Dim NoSelectAufzug, NoSelectBaustelle As Boolean
        Dim Zeitpunkt As Date
        NoSelectAufzug = True
        NoSelectBaustelle = False

        BaustelleText = Baustellen.Text
        Dim BaustellenIndex As Integer
        ' FindStringExact returns -1 when the typed text matches no list entry, so a site name
        ' typed by hand that is not in the list is rejected.
        BaustellenIndex = Baustellen.FindStringExact(BaustelleText)
        If BaustellenIndex < 0 Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" + vbCrLf + "Baustelle: " + BaustelleText + vbCrLf + "ist unbekannt." + vbCrLf + "Bitte aus der Liste selektieren." + vbCrLf + "NICHT manuell eintragen."
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" + vbCrLf + "Building site: " + BaustelleText + vbCrLf + "is unknown." + vbCrLf + "Please SELECT one from the list." + vbCrLf + "Do NOT type a manual entry."
            End If
            Fehler.Left = 510
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Refresh()
            NoSelectBaustelle = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        For Each Item As Object In AufzugNummer.SelectedItems
            NoSelectAufzug = False
        Next

        ' UID_Liste and FahrerListe are used as parallel lists: the index found for the trimmed
        ' card UID also picks the company and user shown in the overwrite question.
        UID_Index = UID_Liste.FindStringExact(U_Id.Text.Trim)   '  Prüfung ob diese KARTE bereits beschrieben wurde
        Dim Frage, Mieter, MieterAus, Baustelle, Meldung As String
        Dim FirmaBediener As String
        Dim TeileSL As String()
        Dim TeileZeile As String()
        Dim Zeile0 As String

        If UID_Index >= 0 Then
            FirmaBediener = FahrerListe.Items(UID_Index)
            If Sprache.Text = "E" Then
                Frage = "This card was already in use for Company, User:" + vbCrLf
                Frage = Frage + FirmaBediener + vbCrLf + "Do you want to overwrite this card with new data?"
                ' Yes falls through to the remaining checks and No cancels. The German branch
                ' below does the same, reusing the Mieter and MieterAus variables only for its
                ' message text.
                Select Case (MessageBox.Show(Frage, "This card was already in use", MessageBoxButtons.YesNo))
                    Case DialogResult.Yes
                    Case DialogResult.No
                        Exit Sub
                End Select
            Else
                Meldung = "Diese Karte wurde bereits für folgende Firma, Bediener geschrieben:"
                Mieter = FirmaBediener
                MieterAus = "Möchen sie diese Karte mit den neuen Daten überschreiben?"
                Select Case (MessageBox.Show(Meldung + vbCrLf + Mieter + vbCrLf + MieterAus, "Soll diese Karte überschrieben werden?", MessageBoxButtons.YesNo))
                    Case DialogResult.Yes
                    Case DialogResult.No
                        Exit Sub
                End Select
            End If
        End If

        If AB_Tag.Text.Trim = "" Then                   '  Überprüfung ob AB-TAG selektiert wurde
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" + vbCrLf + "Bitte selektieren sie" + vbCrLf + "einen AB TAG"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" + vbCrLf + "Please select a day"
            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Refresh()
            NoSelectBaustelle = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        If NoSelectAufzug = True Then                   '  Überprüfung ob mindestens 1 Aufzug selektiert wurde
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" + vbCrLf + "Bitte selektieren sie" + vbCrLf + "mindestens einen Aufzug"

            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" + vbCrLf + "Please select at least one hoist."
            End If
            Fehler.Left = 510
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Refresh()
            NoSelectBaustelle = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If
        If GueltigMonat.Text = "" Then                 '  Überprüfung ob Monat selektiert wurde
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" + vbCrLf + "Bitte selektieren sie" + vbCrLf + "einen MONAT"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" + vbCrLf + "Please select a month"
            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Refresh()
            NoSelectBaustelle = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If
        If GueltigJahr.Text = "" Then                  '  Überprüfung ob Jahr selektiert wurde
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" + vbCrLf + "Bitte selektieren sie" + vbCrLf + "das JAHR"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" + vbCrLf + "Please select a year"
            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Refresh()
            NoSelectBaustelle = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        Zeitpunkt = Me.DateTimePickerLang.Value   '  Überprüfung ob Monat-Jahr in Vergangenheit liegt
        ' The chosen end time minus the current time, in seconds. A negative value means the end
        ' time is already past; for example, a picker value one hour ago gives -3600 and is
        ' rejected.
        SekundenBisEnde = ((Zeitpunkt - Now).TotalSeconds)
        If SekundenBisEnde < 0 Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" + vbCrLf + "Die Ende-Zeit liegt NICHT in der Zukunft" + vbCrLf + "Bitte korrigieren sie die Eingaben."
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" + vbCrLf + "End timestamp is not laying in the future" + vbCrLf + "Please correct your input."
            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Refresh()
            NoSelectBaustelle = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        If NoSelectBaustelle = False Then
            KarteSchreiben.Text = "Karte beschreiben"
            If Sprache.Text = "E" Then
                KarteSchreiben.Text = "Write chip"
            End If
            ' In all-hoists mode the license date comparison is skipped and writing is allowed at
            ' once.
            If WartungAlleAufzuege.Checked = True Then
                Fehler.Visible = False
                KarteBeschreiben.Visible = True
                Exit Sub
            End If

            Zeile0 = RichTextBox1.Lines(0)
            TeileZeile = Zeile0.Split("|")   '  Baustellenname | AB-Zeit | Fahrer | BIS Zeit | Aufzug
            Dim Mon, Jahr, temp3, DatumB, DatumU, MonL As String
            Dim maxDay As Integer
            Dim DB, DU As Date
            Baustelle = TeileZeile(0)
            MieterAus = TeileZeile(3)
            TeileSL = MieterAus.Split(".")
            Jahr = TeileSL(0)
            Mon = TeileSL(1)
            ' Option Strict Off lets the string parts be passed straight to DaysInMonth's integer
            ' parameters, so a part that is not numeric throws here.
            maxDay = DateTime.DaysInMonth(Jahr, Mon)
            temp3 = maxDay.ToString & "." + Mon + "." + Jahr
            DatumB = temp3

            DB = CDate(DatumB)
            '   Datum Uebernahme aus Feld 
            DatumU = GueltigMonat.Text
            MonL = GueltigJahr.Text
            maxDay = DateTime.DaysInMonth(MonL, DatumU)
            temp3 = maxDay.ToString & "." + DatumU + "." + MonL
            DU = CDate(temp3)

            '  Überprüfung Gültigkeit WIFI-Writer-Lizenz

            KarteBeschreiben.Visible = False

            ' Compare returns 0 or 1 when the license ends on or after the card's end, and writing
            ' is then allowed. It returns -1 when the license ends first, and writing is then
            ' allowed only if KartenLicLaengerAlsWriterLic is True.
            Select Case Date.Compare(DB, DU)
                Case 0
                    Fehler.Visible = False
                    KarteBeschreiben.Visible = True
                Case 1
                    Fehler.Visible = False
                    KarteBeschreiben.Visible = True
                Case -1
                    If KartenLicLaengerAlsWriterLic = True Then
                        Fehler.Visible = False
                        KarteBeschreiben.Visible = True
                    Else
                        MessageBox.Show("Die Lizenz ist gültig bis " & DB & vbCrLf & "Der selektierte Zeitraum für die Karte ist daher ungültig." + vbCrLf + "Bitte selektieren sie einen kürzeren Zeitraum," + vbCrLf + "oder klicken sie auf die Taste Abbruch.")
                        KarteBeschreiben.Visible = False
                        ' Clearing the year makes the year check fail on the next click, which
                        ' forces a new selection before the card can be written.
                        GueltigJahr.Text = ""

                    End If
            End Select
        End If
    End Sub
End Class
