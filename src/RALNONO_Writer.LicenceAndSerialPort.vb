' Reads the encrypted licence file, fills the form's lists with building sites, elevator and
' serial numbers, tenant and end date, and warns about or blocks an expiring or expired licence.
' It also detects serial ports through WMI, stores the chosen port in a text file and opens it at
' 115200 baud. Received serial text is marshalled back to the UI thread and appended to two text
' boxes. On load the language is set before LizenzLesen runs, so every licence message can follow
' the language setting.
Imports System.IO
Imports System.Threading
Imports System.Management

Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on one licence entry per text line. Each line is split on "|" and the expiry is
    ''' derived from field 3. Field 1 feeds several parallel lists. The shared display labels, the
    ''' Fehler panel and the menu state are overwritten on every pass, so the last non-empty line
    ''' decides what stays visible.
    ''' </summary>
    Private Sub LizenzLesen()
        Dim Gefunden As String
        Dim GefundenFab As String
        Dim GefundenBaustelle As String
        Dim GefundenAuGeAziSA As String
        Dim ABMontAbmP, BisMontBisMP As Date
        Dim OVDat, MinDat As String
        Dim IstMonat, AbMonat, AbStund, BisStund As Integer
        Dim Auz, Fab As String
        Dim Vergleich As Integer
        Dim AktAuzug, AktFab As String
        Dim LizenzDatei As String = "C:\RENVATOR\Lic\License.lic"
        Dim NeuAufz, NeuFab, Ablaufdatum As String
        Dim Laenge As Integer
        Dim ActLic As String
        Dim ActLicsp() As String
        Dim Zeile As String
        Dim neueZeile() As String
        Dim MieterEnde() As String
        Dim Zeile1() As String
        Dim Zeile3() As String
        Dim Ablauf() As String
        Dim MonatJahresZahl As String
        Dim Monat As String
        Dim Jahr As String
        Dim JahresZahl As Integer
        Dim MonatsZahl As Integer
        Dim Ersatz As String
        Dim DefDatum As String
        Dim Mieter As String
        Dim Platzhalter As String
        Dim Letztmals As Integer
        Dim KartenLic As Integer
        Dim BSUndEnde As String

        ' Without a licence file the folders are created and the RFID menu is disabled. The
        ' message points the user to licence activation, and nothing else on the form is filled.
        If (Not IO.File.Exists(LizenzDatei)) Then ' Es existiert noch keine Lizenz
            If Not Directory.Exists("C:\RENVATOR\Lic") Then
                Directory.CreateDirectory("C:\RENVATOR\Lic")
                Directory.CreateDirectory("C:\RENVATOR\Lic\Baustellen")
            End If
            If Not Directory.Exists("C:\RENVATOR\Lic\Baustellen") Then Directory.CreateDirectory("C:\RENVATOR\Lic\Baustellen")
            RFIDSchreibenToolStripMenuItem.Enabled = False
            Fehlertext.Text = "Es existiert keine Lizenz." & vbCrLf & "Bitte aktivieren sie eine Lizenz über:" & vbCrLf & "Hilfe / Lizenz / Baustelle aktivieren"
            If Sprache.Text = "E" Then
                Fehlertext.Text = "There is no license existing." & vbCrLf & "Please activate license via:" & vbCrLf & "Help / License / Activate building site"
            End If
            Fehler.Top = 150
            Fehler.Left = 92
            Fehler.Visible = True
            Fehler.BringToFront()
        Else
            ' LizenzdateiEntschlüsseln
            Me.Name = (System.IO.File.ReadAllText("C:\RENVATOR\Lic\License.lic"))
            ' The raw file text is decrypted through Me.Name and copied into RichTextBox1, so that
            ' its Lines array can be walked line by line.
            Me.Name = Decrypt(Me.Name)

            RichTextBox1.Text = Me.Name

            AufzugNummer.Items.Clear()
            Gefunden = ""
            ' Eine vorhandene Lizenz lesen
            GueltigMonat.Text = ""
            Ab_Monat.Text = ""
            AufzListe.Items.Clear()
            FabListe.Items.Clear()
            BaustellenListe.Items.Clear()
            Aufzug_Fab_Nr.Items.Clear()
            Mietername.Items.Clear()
            DefDatum = "01/01/2022"
            Dim Bau As String
            ' Empty lines are skipped. Every other line needs at least four "|" fields, because
            ' fields 0 to 3 are indexed without a check.
            For i As Integer = 0 To RichTextBox1.Lines.Length - 1 ' Eine Zeile mit dem Code wurde gefunden!
                Gefunden = RichTextBox1.Lines(i)
                If Not (Gefunden = "") Then
                    ActLic = Gefunden ' die zurückverschlüsselte Lizenz
                    ' jetzt zeilenweise aufteilen
                    ActLicsp = ActLic.Split("|") ' 1 = Baustellenname A5001  2 = AufzNr:FabNr 1:202102722 / #3:202203233 usw.   3 = Mietername
                    ' 4 = Datum Ende
                    Bau = ActLicsp(0)
                    ' Baustellen, AlleBaustellen, Aufzug_Fab_Nr, Mietername and Mietende each get
                    ' one item per line. Index i of one list therefore belongs to index i of the
                    ' others.
                    Baustellen.Items.Add(Bau) ' Baustelle aufnehmen
                    AlleBaustellen.Items.Add(ActLicsp(0))
                    Aufzug_Fab_Nr.Items.Add(ActLicsp(1)) ' Aufzugsnummer/Fab Nr. aufnehmen AlleAufzId hat von Anfang an alle vorh. Aufzüge
                    ' 12 Stellen, davon 4 Ort, die anderen 8 Fabr Nr
                    Platzhalter = ActLicsp(1)
                    Mietername.Items.Add(ActLicsp(2)) ' Name des Mieters aufnehmen
                    BSUndEnde = ActLicsp(3) ' Miet_Ende
                    Mietende.Items.Add(BSUndEnde)
                    ' A missing fifth field or a non-numeric one throws and sets the flag to True.
                    ' Only a readable value of exactly 1 also gives True; any other number gives
                    ' False.
                    Try
                        KartenLic = ActLicsp(4)
                        If (KartenLic = 1) Then KartenLicLaengerAlsWriterLic = True Else KartenLicLaengerAlsWriterLic = False
                    Catch ex As Exception
                        KartenLicLaengerAlsWriterLic = True
                    End Try

                    ' Field 3 is read as "first.second". The second part is treated as a month and
                    ' advanced by one. A month of 12 becomes "01" and increments the first part as
                    ' a year. A month of 5 becomes "6", without a leading zero.
                    Ablauf = BSUndEnde.Split(".")

                    MonatJahresZahl = Ablauf(0)
                    Monat = Ablauf(1)
                    MonatsZahl = Monat
                    If (MonatsZahl = 12) Then
                        Monat = "01"
                        JahresZahl = MonatJahresZahl
                        JahresZahl = JahresZahl + 1
                        MonatJahresZahl = JahresZahl
                    Else
                        MonatsZahl = MonatsZahl + 1
                        Monat = MonatsZahl
                    End If
                    NeuFab = "01"
                    ' The expiry becomes the first day of the following month at 00:01.
                    ' DateTime.Parse reads it with the current culture, so that culture decides
                    ' whether the first two parts count as day/month.
                    BSUndEnde = NeuFab & "/" & Monat & "/" & MonatJahresZahl & " 00:01:00"
                    Dim DatumMIN As DateTime = DateTime.Parse(DefDatum)
                    Dim DatumVAL As DateTime = DateTime.Parse(BSUndEnde)
                    ' TimeSpan.Days truncates toward zero. A moment 20 hours ahead gives 0, and so
                    ' does one 20 hours past. Only a full day past gives a negative value.
                    Dim AblaufDat As System.TimeSpan = DatumVAL.Subtract(Now())
                    Dim diff As Integer = AblaufDat.Days
                    Dim Laufzeit As Long = CInt(diff.ToString)

                    ' The menus are re-enabled on every pass before the checks. A later unexpired
                    ' line therefore undoes MenuDisable from an earlier expired one.
                    MenuEnable()
                    Fehler.Visible = False
                    Fehler.Text = "Fehler"
                    If (Sprache.Text = "E") Then Fehler.Text = "Error"

                    ' From 1 to 14 remaining days a warning with the day count is shown. 0 shows
                    ' the "tomorrow" text, and a negative value disables the menus. Above 14 the
                    ' panel stays hidden.
                    If ((Laufzeit <= 14) And (Laufzeit > 0)) Then
                        Fehler.Text = "ACHTUNG"
                        Fehlertext.Text = "ACHTUNG" & vbCrLf & "Die Lizenz läuft in " & Laufzeit.ToString & " Tagen ab." & vbCrLf & "Bitte mailen sie eine Anforderung zur Verlängerung" & vbCrLf & "der Lizenz an:" & vbCrLf & "info@licensing.example"
                        If (Sprache.Text = "E") Then Fehlertext.Text = "ATTENTION" & vbCrLf & "The license ends in " & Laufzeit.ToString & " days." & vbCrLf & "Please mail a license renewal request to:" & vbCrLf & "info@licensing.example"
                        Fehler.Left = 92
                        Fehler.Top = 140
                        Fehler.Visible = True
                        Fehler.BringToFront()
                        MenuEnable()
                    Else
                        If (Laufzeit = 0) Then
                            Fehler.Text = "ACHTUNG"
                            Fehlertext.Text = "ACHTUNG" & vbCrLf & "Die Lizenz läuft morgen ab." & vbCrLf & "Bitte mailen sie eine Anforderung zur Verlängerung" & vbCrLf & "der Lizenz an:" & vbCrLf & "info@licensing.example"
                            If (Sprache.Text = "E") Then Fehlertext.Text = "ATTENTION" & vbCrLf & "Tomorrow the license ends." & vbCrLf & "Please mail a license renewal request to:" & vbCrLf & "info@licensing.example"
                            Fehler.Left = 92
                            Fehler.Top = 140
                            Fehler.Visible = True
                            Fehler.BringToFront()
                            MenuEnable()
                        Else
                            If (Laufzeit < 0) Then
                                Fehlertext.Text = "Die Lizenz ist abgelaufen." & vbCrLf & "Bitte mailen sie eine Anforderung zur Verlängerung" & vbCrLf & "der Lizenz an:" & vbCrLf & "info@licensing.example"
                                If (Sprache.Text = "E") Then Fehlertext.Text = "ATTENTION" & vbCrLf & "The license has expired" & vbCrLf & "Please mail a license renewal request to:" & vbCrLf & "info@licensing.example"
                                Fehler.Left = 92
                                Fehler.Top = 140
                                Fehler.Visible = True
                                Fehler.BringToFront()
                                MenuDisable()
                            End If
                        End If
                    End If

                    ' Field 1 holds "#"-separated segments of the form "a,b:c". Each segment needs
                    ' a ":" and a "," before it, because indexes 1 of both splits are read
                    ' unchecked.
                    NeuAufz = ActLicsp(1)
                    Zeile1 = NeuAufz.Split("#")
                    For k As Integer = 0 To Zeile1.Length - 1
                        Zeile = Zeile1(k)
                        If (Not (Zeile = "")) Then
                            neueZeile = Zeile.Split(":")
                            Fab = neueZeile(1)
                            GefundenAuGeAziSA = neueZeile(0)
                            Zeile3 = GefundenAuGeAziSA.Split(",")
                            GefundenBaustelle = Zeile3(0)
                            GefundenFab = Zeile3(1)
                            GefundenBaustelle = GefundenBaustelle.Trim
                            GefundenFab = GefundenFab.Trim

                            ' Each non-empty part before the colon adds one row to three parallel
                            ' lists: site, the text after the colon, and that part. "x,y:z"
                            ' therefore yields two rows, (site,z,x) and (site,z,y), which keeps
                            ' the three lists index-aligned.
                            If (Not GefundenBaustelle = "") Then
                                BaustellenListe.Items.Add(Bau)
                                AufzListe.Items.Add(Fab)
                                FabListe.Items.Add(GefundenBaustelle)
                            End If
                            If (Not GefundenFab = "") Then
                                BaustellenListe.Items.Add(Bau)
                                AufzListe.Items.Add(Fab)
                                FabListe.Items.Add(GefundenFab)
                            End If
                        End If
                    Next

                    AufzugNummer.SelectionMode = SelectionMode.MultiSimple
                    Baustellen.Text = Bau

                    ' Alle Aufzugnummern zum gewählten Menüpunkt Baustellennummer (dessen Index) auslesen und aufnehmen
                    Vergleich = 0

                    ' Vergleich is set to 0 just above, so this check always passes. Index 0, the
                    ' first line's field 1 and tenant, is read on every pass.
                    If (Vergleich >= 0) Then
                        AktFab = Aufzug_Fab_Nr.Items(Vergleich) ' Aktuellen Aufzug aufnehmen
                        Zeile1 = AktFab.Split("#")
                        For k As Integer = 0 To Zeile1.Length - 1
                            Zeile = Zeile1(k)
                            If (Not (Zeile = "")) Then
                                ' Here the whole text before the colon goes to FabNr and the text
                                ' after it to AufzugNummer. The two lists grow by one item each
                                ' per segment.
                                neueZeile = Zeile.Split(":")
                                AktFab = neueZeile(0)
                                AktAuzug = neueZeile(1)
                                AufzugNummer.Items.Add(AktAuzug)
                                FabNr.Items.Add(AktFab)
                            End If
                        Next
                        Mieter_Name.Text = Mietername.Items(Vergleich)
                        RALNONO_Mieter.Text = Mieter_Name.Text
                        Miet_Ende.Text = BSUndEnde
                    End If

                    Baustellen.Text = Bau
                    ' Setting Sorted to True reorders the items already added. After that the list
                    ' switches to extended multi-selection.
                    AufzugNummer.Sorted = True
                    AufzugNummer.SelectionMode = SelectionMode.MultiExtended
                End If
            Next

            ' _____________________ MieterEnde disassemblieren___________________

            MieterEnde = Miet_Ende.Text.Split("/")
            ' Miet_Ende holds "01/M/year 00:01:00" as built above. Despite the names, part 0 is
            ' the day and part 1 the month, while part 2 keeps the year with its time suffix.
            If (MieterEnde.Length > 0) Then
                Monat = MieterEnde(0)
                Jahr = MieterEnde(1)
                MonatJahresZahl = MieterEnde(2)

                Dim MonatZahl As Integer = Monat
                Dim JahrZahl As Integer = Jahr

                ' Single-digit parts get a leading zero. Day 1 becomes "01" and month 6 becomes
                ' "06", giving "01.06.<year> 00:01:00".
                If (MonatZahl < 10) Then
                    Monat = "0" & MonatZahl
                Else
                    Monat = MonatZahl
                End If

                If (JahrZahl < 10) Then
                    Jahr = "0" & JahrZahl
                Else
                    Jahr = JahrZahl
                End If
                Miet_Ende.Text = Monat & "." & Jahr & "." & MonatJahresZahl
            End If
            ' The licence summary labels copy the final site, tenant and end date. They are
            ' aligned vertically with their caption labels.
            AktuelleBaustelle.Text = Baustellen.Text
            LicBaustelle.Text = Baustellen.Text
            LicMieter.Text = RALNONO_Mieter.Text
            LicEnde.Text = Miet_Ende.Text
            LicBaustelle.Top = Label30.Top
            LicMieter.Top = Label32.Top
            LicEnde.Top = Label33.Top

        End If
    End Sub

    ''' <summary>
    ''' Positions the borderless form and sets up the language first. It then reads the licence,
    ''' checks for a stored COM port and fills the time pickers.
    ''' </summary>
    Private Sub RALNONO_Writer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' _________ Form wunschgemäß positionieren ___________________
        FormBorderStyle = Windows.Forms.FormBorderStyle.None ' Form persönlich positionieren

        Me.Top = 10
        Me.Left = 50
        MMenu.Width = 88

        ' The maintenance menu only appears when the first command-line argument is exactly "W".
        Dim Param() As String = Environment.GetCommandLineArgs()
        Dim Anzahl As Integer = Param.Length
        If (Anzahl > 1) Then
            Dim Kommando As String = Param(1)
            If (Kommando = "W") Then
                WartungToolStripMenuItem.Visible = True
            Else
                WartungToolStripMenuItem.Visible = False
            End If
        Else
            WartungToolStripMenuItem.Visible = False
        End If
        Dim Dateiname As String
        Me.Refresh()
        RichTextBox1.Clear()
        ' __________________  Die Lizenzbasis aufbauen _______________
        Baustellen.Items.Clear()
        Aufzug_Fab_Nr.Items.Clear()
        Mietername.Items.Clear()
        Mietende.Items.Clear()

        'Ausgangsbasis für Empfang als Text
        TimerLeseUID.Interval = 100
        ' The UID timer ticks every 100 ms from load on.
        TimerLeseUID.Enabled = True
        Dateiname = "C:\RENVATOR\bin\Lang.txt"
        Sprache.Text = "D"
        ' Only the first character of the language file counts. "E" switches to English and calls
        ' Translate. A missing file keeps "D".
        If IO.File.Exists(Dateiname) Then
            Sprache.Text = My.Computer.FileSystem.ReadAllText(Dateiname)
            Sprache.Text = Sprache.Text.Substring(0, 1)
            If (Sprache.Text = "E") Then Translate()
        End If


        LizenzLesen()
        ' Without the stored port file, card writing stays disabled and the user is told how to
        ' configure a port.
        If (IO.File.Exists("C:\RENVATOR\bin\COM_Port.txt") = False) Then
            RFIDSchreibenToolStripMenuItem.Enabled = False
            If (Sprache.Text = "E") Then
                MessageBox.Show("There is no USB communication port configured." & vbCrLf & vbCrLf & "Please configure a COM port via" & "   Help / Configure USB communication port", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Es wurde noch kein COM Port festgelegt." & vbCrLf & vbCrLf & "Bitte über" & vbCrLf & "   Hilfe / USB Verbindung einrichten" & vbCrLf & "einen COM Port festlegen." & vbCrLf & vbCrLf & "Bitte dazu auch die Dokumentation nachschlagen, Kapitel:" & vbCrLf & "   USB-Verbindung für den Kartenschreiber einrichten", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        '_____ Auflösung erkennen __________________________
        Dim H As Integer = Screen.PrimaryScreen.Bounds.Height
        ' Below a 1080-pixel primary screen height the Fertig control is moved up so it stays
        ' reachable.
        If (H < 1080) Then
            Fertig.Top = 439
        End If
        Dim Std As Integer

        ' Minutes are offered in steps of 10, from "00" to "50".
        Bis_Min.Items.Clear()
        Bis_Min.Items.Add("00")
        Bis_Min.Items.Add("10")
        Bis_Min.Items.Add("20")
        Bis_Min.Items.Add("30")
        Bis_Min.Items.Add("40")
        Bis_Min.Items.Add("50")

        Bis_Std.Items.Clear()
        ' Hours run from "01" to "24", and values under 10 get a leading zero. AB_Std gets the
        ' same list below.
        For Std = 1 To 24
            If (Std < 10) Then
                Bis_Std.Items.Add("0" & Std)
            Else
                Bis_Std.Items.Add(CStr(Std))
            End If
        Next

        AB_Std.Items.Clear()
        For Std = 1 To 24
            If (Std < 10) Then
                AB_Std.Items.Add("0" & Std)
            Else
                AB_Std.Items.Add(CStr(Std))
            End If
        Next

        Ab_Min.Items.Clear()
        Ab_Min.Items.Add("00")
        Ab_Min.Items.Add("10")
        Ab_Min.Items.Add("20")
        Ab_Min.Items.Add("30")
        Ab_Min.Items.Add("40")
        Ab_Min.Items.Add("50")

        Ab_Jahr.Text = Now.Year.ToString
        Bis_Jahr.Text = Now.Year.ToString
    End Sub

    ''' <summary>
    ''' Lists every Plug and Play device whose caption contains "(COM" and retries every 500 ms
    ''' until one is found. It returns 10 when PortNr &gt; 0 and a "USB Serial" device exists, 5
    ''' when any COM device exists, and -1 after the time limit. It returns UsbGef, normally 0, when
    ''' WMI throws.
    ''' </summary>
    Public Function UntersucheComPorts(PortNr As Integer) As Integer ' Rückgabewert gefundener COM-Port, sonst -1 (kein gefunden) oder 0
        Dim USBF As Boolean = False
        Dim Wartezeitsekunden As Integer = 60
        Dim UsbGef As Integer = 0
        Dim GefComg As Boolean = False

        Try
            Dim searcher As New Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_PnPEntity")
            Dim m As Management.ManagementObject
            Dim gefunden As Boolean
            Dim CaptionText As String
            Dim ISusb As String
            Dim Port() As String
            Beschreibung.Items.Clear()
            cmbPort.Items.Clear()
            Dim Versuch As Long = 0

            ' Both lists are cleared on each attempt, so only the latest scan is shown and their
            ' indexes stay aligned.
            While (True)
                Beschreibung.Items.Clear()
                cmbPort.Items.Clear()
                Dim zaehler As Integer = 0
                For Each m In searcher.Get()
                    ' A caption such as "Name (COM3)" puts "Name " into Beschreibung and "COM3"
                    ' into cmbPort. Captions with more parentheses still use only the text before
                    ' the first "(" and between it and the next ")".
                    gefunden = InStr(m("Caption"), "(COM") > 0
                    If (gefunden = True) Then
                        ISusb = m("Caption")
                        Port = ISusb.Split("(")
                        CaptionText = Port(0)
                        Beschreibung.Items.Add(CaptionText)
                        ISusb = Port(1)
                        Port = ISusb.Split(")")
                        ISusb = Port(0)
                        cmbPort.Items.Add(ISusb)
                        ' The last "USB Serial" match wins the selection, and zaehler keeps its
                        ' index matching the list position.
                        If (CaptionText.Contains("USB Serial")) Then
                            UsbGef = zaehler
                            Beschreibung.SelectedIndex = UsbGef
                            USBF = True
                        End If
                        zaehler = zaehler + 1
                        GefComg = True
                    End If
                Next
                'Hier die abgelaufenen Beschreibungen (Colums) löschen:
                For zaehler = 0 To Beschreibung.Items.Count - 1
                    ' Removes every selection, including the USB entry just selected, and the
                    ' description list is then locked against input.
                    Beschreibung.SelectedItems.Clear()
                Next
                Beschreibung.Enabled = False

                ' With PortNr 0, as from the menu, a USB match alone never returns 10. Any COM
                ' device returns 5.
                If (PortNr > 0 And USBF = True) Then Return 10
                If GefComg = True Then Return 5 ' Es wurde ein USB-Schreiber erkannt, bitte auswählen ! 

                ' The loop runs on the calling thread and sleeps there. Me.Refresh is needed so
                ' the attempt counter and countdown labels repaint between tries.
                Thread.Sleep(500)
                Versuch = Versuch + 1
                AnzVersuche.Text = Versuch.ToString
                Wartezeitsekunden = 60 - Versuch
                Abbruch22.Text = Wartezeitsekunden.ToString
                einsAbbruch2.Text = Wartezeitsekunden.ToString
                Me.Refresh()
                ' The limit is reached on the 61st failed attempt, about 30 seconds at 500 ms
                ' each. The error panel replaces the card-writing panel.
                If (Versuch > 60) Then ' 30 Sekunden versucht !
                    Fehler.Left = 92
                    Fehler.Top = 266
                    Fehlertext.Text = "Es wurde kein RFID-Schreibgerät erkannt." & vbCrLf
                    Fehlertext.Text = Fehlertext.Text & "Bitte schließen sie das Gerät am USB-Eingabg an" & vbCrLf
                    Fehlertext.Text = Fehlertext.Text & "und wählen ihre Aktion erneut aus."
                    If (Sprache.Text = "E") Then
                        Fehlertext.Text = "No RFID-Writer found." & vbCrLf
                        Fehlertext.Text = Fehlertext.Text & "Please connect the RFID-Writer via USB cable" & vbCrLf
                        Fehlertext.Text = Fehlertext.Text & "and start again."
                    End If
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    KarteSchreiben.Visible = False
                    Me.Refresh()
                    Return -1
                End If
            End While
        Catch Exemsg As ManagementException
            ' Only WMI errors are caught here. The function then falls through and returns UsbGef.
            MsgBox(Exemsg.Message)
        End Try

        Return (UsbGef)
    End Function

    ''' <summary>
    ''' Shows the port panel and scans with PortNr 0. The result can therefore be 5, -1 or 0 here,
    ''' and only 5 counts as found.
    ''' </summary>
    Private Sub USBVerbindungEinrichtenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USBVerbindungEinrichtenToolStripMenuItem.Click
        ' Den USB-Port überprüfen
        USB_Verbindungen.Left = 85
        USB_Verbindungen.Top = 269
        USB_Verbindungen.Visible = True
        Me.Refresh()
        Dim GefUSB As Integer = UntersucheComPorts(0)

        If (GefUSB > 0) Then
            If (Sprache.Text = "E") Then
                MessageBox.Show("USB device found. Please select an entry from list USB Port.")
            Else
                MessageBox.Show("USB Geräte wurden erkannt, bitte wählen sie einen Port in Spalte USB Port aus.")
            End If
        Else
            If (Sprache.Text = "E") Then
                MessageBox.Show("No USB device found!")
            Else
                MessageBox.Show("Es wurden keine USB Geräte erkannt!")
            End If
        End If
    End Sub

    Private Sub EndeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Asks before storing the selected port. Both language branches do the same work and differ
    ''' only in their texts.
    ''' </summary>
    Private Sub cmbPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPort.SelectedIndexChanged

        Dim ComPort As String = cmbPort.SelectedItem
        Dim ErzeugeDatei As System.IO.StreamWriter
        Dim BenutzeCOMPort As DialogResult

        If (Sprache.Text = "E") Then
            BenutzeCOMPort = MessageBox.Show("Do you want to take COM Port " & ComPort & " ?", "COM Port configuration", MessageBoxButtons.YesNo)
            If (BenutzeCOMPort = Windows.Forms.DialogResult.Yes) Then
                USB_ComPort.Text = ComPort
                ' The old file is deleted first, so the appending writer below leaves exactly one
                ' line holding the new port.
                If (IO.File.Exists("C:\RENVATOR\bin\COM_Port.txt") = True) Then
                    IO.File.Delete("C:\RENVATOR\bin\COM_Port.txt")
                End If

                ErzeugeDatei = New System.IO.StreamWriter("C:\RENVATOR\bin\COM_Port.txt", True)
                ErzeugeDatei.WriteLine(ComPort)
                ErzeugeDatei.Close()
                ErzeugeDatei.Dispose()
                USB_Verbindungen.Visible = False ' bis jetzt nur dieses

                MessageBox.Show("COM-port: " & ComPort & " is saved." & vbCrLf & vbCrLf & "Please restart this application to make is available.", "USB COM-Port", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Else
            BenutzeCOMPort = MessageBox.Show("Soll COM Port " & ComPort & " übernommen werden?", "Einstellung COM Port", MessageBoxButtons.YesNo)
            If (BenutzeCOMPort = Windows.Forms.DialogResult.Yes) Then
                USB_ComPort.Text = ComPort
                If (IO.File.Exists("C:\RENVATOR\bin\COM_Port.txt") = True) Then
                    IO.File.Delete("C:\RENVATOR\bin\COM_Port.txt")
                End If

                ErzeugeDatei = New System.IO.StreamWriter("C:\RENVATOR\bin\COM_Port.txt", True)
                ErzeugeDatei.WriteLine(ComPort)
                ErzeugeDatei.Close()
                ErzeugeDatei.Dispose()
                USB_Verbindungen.Visible = False ' bis jetzt nur dieses

                MessageBox.Show("COM-Port: " & ComPort & " wurde übernommen." & vbCrLf & vbCrLf & "Bitte beenden sie das Programm und starten es erneut.", "USB Kommunikations-Port", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Nochmal versuchen:
            End If
        End If
    End Sub

    ''' <summary>
    ''' If the system reports no serial ports at all, the form is closed. Otherwise the port is
    ''' configured and opened only when it is not already open, so a repeat call leaves an open port
    ''' untouched.
    ''' </summary>
    Private Sub OeffneComPort(Com_Port As String)
        Dim ComPorts As String() = System.IO.Ports.SerialPort.GetPortNames() ' Nachschauen, ob irgendein Port vorhanden ist!
        ' Kein Port vorhanden -> Programm beenden:
        If ComPorts.Length = 0 Then
            MsgBox("No Serialport available!", MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End If
        Try

            ' Überprüfen ob der Serial Port bereits geöffnet ist
            If SerialPort1.IsOpen = False Then
                ' The settings are 115200 baud, 8 data bits, no parity and one stop bit, the
                ' framing the writer expects.
                SerialPort1.PortName = Com_Port
                SerialPort1.BaudRate = 115200 ' Baudrate = 115 KBit !!!
                SerialPort1.Parity = IO.Ports.Parity.None
                SerialPort1.StopBits = IO.Ports.StopBits.One
                SerialPort1.DataBits = 8
                SerialPort1.Open() ' Port (aktiviert) öffnen
            End If
        Catch ex As Exception
            ' Any open failure hides the card-writing and maintenance controls and resets Aufruf
            ' to "0". The message that follows then explains the cause.
            KarteSchreiben.Visible = False
            Leerkarte.Visible = False
            Aufruf.Text = "0"
            Label9.Visible = False
            WartungAlleAufzuege.Checked = False
            NurRENVATORWartungspersonal.Visible = False
            FabrikationsNr.Visible = False
            WartungAlleAufzuege.Visible = False

            ' A denied access (German message "verweigert") gets the port-in-use text; every other
            ' failure shows the not-configured text.
            If (TypeOf ex Is UnauthorizedAccessException Or ex.Message.Contains("verweigert")) Then
                If (Sprache.Text = "E") Then
                    MessageBox.Show("Found another USB device connected to the same COM port as the RALNONO writer" & vbCrLf & "Please disconnect this other device and restart the RALNONO-Writer." & vbCrLf & vbCrLf & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Ein anderes Gerät belegt den gleichen USB-Port" & vbCrLf & "Bitte lösen sie die Verbindung des anderen Geräts und starten den RALNONO-Writer neu." & vbCrLf & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                If (Sprache.Text = "E") Then
                    MessageBox.Show("There is no USB communication port configured." & vbCrLf & vbCrLf & "Please configure a COM port via" & "   Help / Configure USB communication port", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Es wurde noch kein COM Port festgelegt." & vbCrLf & vbCrLf & "Bitte über" & vbCrLf & "   Hilfe / USB Verbindung einrichten" & vbCrLf & "einen COM Port festlegen." & vbCrLf & vbCrLf & "Bitte dazu auch die Dokumentation nachschlagen, Kapitel:" & vbCrLf & "   USB-Verbindung für den Kartenschreiber einrichten", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End Try

    End Sub

    ''' <summary>
    ''' SerialPort raises this event on a worker thread. ReadExisting takes whatever bytes have
    ''' arrived, which may be part of a message or several.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' Empfangene Nachrichten werden an die Textbox weitergeleitet
        ReceivedText(SerialPort1.ReadExisting())

    End Sub

    ''' <summary>
    ''' Appends received text to the response boxes on the UI thread.
    ''' </summary>
    Private Sub ReceivedText(ByVal [text] As String) ' Die empfangenen Messages weiterleiten
        ' When called from the serial thread, it re-invokes itself on the UI thread through the
        ' callback delegate and does not touch the controls directly.
        If (Me.VonESP32gesendet.InvokeRequired) Then
            Dim x As New TextBoxCallback(AddressOf ReceivedText)
            Me.Invoke(x, New Object() {(text)})
        Else
            ' uP_Antworten gets the raw text, while in uP_Read each "]" becomes a line break. A
            ' reply closed by "]" therefore ends a line there.
            uP_Antworten.Text &= [text]
            If ([text].Contains("]")) Then
                uP_Read.Text &= [text].Replace("]", vbNewLine)
            Else
                uP_Read.Text &= [text]
            End If

            ' All spaces are removed from the whole accumulated response text, not just the new
            ' part.
            uP_Antworten.Text = uP_Antworten.Text.Replace(" ", "")
        End If
    End Sub

    ''' <summary>
    ''' Appends EndOfCommand to every command. Any write error, for example on a closed port, is
    ''' swallowed without notice.
    ''' </summary>
    Private Sub Send(ByVal command As String)
        Try
            SerialPort1.Write(command & EndOfCommand)
        Catch ex As Exception
        End Try
    End Sub

End Class
