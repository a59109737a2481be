' These handlers let the user put a fixed nine-character command onto a chip through the card
' writer, and switch the active site license. Each command handler hides the data-entry controls
' and sets German or English labels from Sprache. It then reads the port name from the first line
' of a fixed text file. Only when UntersucheComPorts(1) returns 10 does it open that port, send
' the command and start Timer1 at 100 ms with Timer1IstBereitsAktiv reset to "0". Funktion and
' SetOOSorISFrg pass the chosen mode as text to code outside these handlers. The site handlers
' list site folders that hold a license file and copy the chosen one over the active license
' before LizenzLesen runs.
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Threading

Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    Delegate Sub SetTextCallback(ByVal [text] As String)
    Delegate Sub TextBoxCallback(ByVal [text] As String)

#Region "Kartenbefehle: Schreiben und Lesen"
    ''' <summary>
    ''' One handler serves three menu items, and the sender decides the values. The range-test item,
    ''' for example, ends with Fkt "2", bef "Betriebs_" and SetOOSorISFrg "0". The out-of-service
    ''' item takes none of the If branches and keeps the defaults "2", "OOS______" and "1".
    ''' </summary>
    Private Sub KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem.Click, KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem.Click, KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem.Click
        ' "1" marks out of service, and the in-service handler sets "2". Apart from this value and
        ' the command string, the two handlers run the same steps, so they only stay consistent if
        ' they are edited together. The transfer to a mobile (Funktion "3") and the reader
        ' configuration (SetOOSorISFrg "0") chips run through here with their own command.
        Dim Fkt As String = "2"
        Dim bef As String = "OOS______" ' OutOfOrdersetzen
        SetOOSorISFrg.Text = "1"
        ' "Is" compares object references, so only these exact menu item instances choose a
        ' branch.
        If sender Is KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem Then
            Fkt = "3"
            bef = "FTP2Handy"
            SetOOSorISFrg.Text = "0"
        ElseIf sender Is KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem Then
            bef = "Betriebs_"
            SetOOSorISFrg.Text = "0"
        End If
        ' Funktion.Text is assigned Fkt three times in this handler, always with the same value,
        ' so other code reads Fkt whichever assignment it sees.
        Funktion.Text = Fkt
        VerlorenBox.Visible = False
        Label44.Visible = False        ' Label Modus einstellen
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False
        KurzZt.Visible = False

        ' The port is closed first so probing and reopening start from a known state, since
        ' SerialPort.Open throws InvalidOperationException on a port that is already open.
        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        ' -10 is only a starting value, because UntersucheComPorts(1) always replaces it before
        ' the test.
        Dim PortErgebnis As Integer = -10

        ' In German mode TitelEnglish is left as it was, because this code never hides it.
        If Sprache.Text = "E" Then
            TitelEnglish.Text = "Write Card         "
            TitelEnglish.Top = 0
            TitelEnglish.Visible = True
        End If
        ' The German text is set first and then replaced only when Sprache is exactly "E". Any
        ' other value keeps German.
        KarteSchreiben.Text = "Karte beschreiben"
        sechs.Text = "Soll ein nächster Chip beschrieben werden?"
        If Sprache.Text = "E" Then
            KarteSchreiben.Text = "Write chip"
            sechs.Text = "Do you want to write a next chip?"
        End If

        ' This block resets the form to the first writing step. The progress markers einsOK, zwei
        ' and zweiOK start hidden and are revealed below as the port opens.
        AusleseBefehl.Visible = False

        Funktion.Text = Fkt
        Abbruch.Visible = True
        einsAbbruch.Visible = True
        einsAbbruch2.Visible = True
        einsOK.Visible = False
        zwei.Visible = False
        zweiOK.Visible = False
        VonESP32gesendet.Visible = False
        Baust1.Visible = False
        Baustellen.Visible = False
        Leerkarte.Visible = False
        RALNONO_Mieter.Visible = False
        Label17.Visible = False
        Miet_Ende.Visible = False
        Label10.Visible = False : Label11.Visible = False
        Firma1.Visible = False : FirmaName.Visible = False
        Firma1.Visible = False : Firma2.Visible = False
        FirmaLoeschen.Visible = False
        BedienerName1.Visible = False
        BedienerName2.Visible = False
        BedienerName.Visible = False
        Aufzuege.Visible = False
        FabrikationsNr.Visible = False
        Label9.Visible = False
        ' The box is unchecked as well as hidden, so a choice made for an earlier card cannot
        ' carry over unseen.
        WartungAlleAufzuege.Checked = False
        NurRENVATORWartungspersonal.Visible = False
        WartungAlleAufzuege.Visible = False
        AufzugNummer.Visible = False
        AufzgHinweis.Visible = False
        KarteBeschreiben.Visible = False
        Achtung.Visible = False
        Label6.Visible = False
        ModusLang.Visible = False
        ModusKurz.Visible = False
        Modus.Visible = False
        Label44.Visible = False
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False
        KarteBeschreiben.Visible = False
        fuenf.Visible = False
        Fertig.Visible = False
        sechs.Visible = False
        WriteNein.Visible = False
        WriteJA.Visible = False
        Label17.Visible = False

        ' Values from a previous card are cleared so none of them is shown or reused.
        ' FabrikationsNr gets "-" instead of an empty string.
        FabrikationsNr.Text = "-"
        FirmaName.Text = ""
        BedienerName.Text = ""
        Modus.Text = ""
        GueltigMonat.Text = ""
        Bis_Tag.Text = ""
        Bis_Std.Text = ""
        uP_Read.Text = ""
        KarteSchreiben.Left = 86
        KarteSchreiben.Top = 140
        KarteSchreiben.Visible = True
        einsAbbruch.Text = "Abbruch bei 0"
        If Sprache.Text = "E" Then
            einsAbbruch.Text = "Abort at 0"
        End If
        Funktion.Text = Fkt
        ' The repaint happens before the file read and the port probing, so the reset form shows
        ' while those steps run.
        Refresh()

        ' This placeholder stays as the port name if the file is missing or cannot be read, and it
        ' is what OeffneComPort would receive if probing still returns 10.
        USB_ComPort.Text = "Keine USB-Kommunikation definiert."
        If Sprache.Text = "E" Then
            USB_ComPort.Text = "No USB communication port defined."
        End If
        ' Only the file read is inside the Try. Exceptions from probing, opening or sending are
        ' not caught in this handler.
        Try
            Dim Dateipfad As String = "C:\RENVATOR\bin\COM_Port.txt"
            If (File.Exists(Dateipfad)) Then
                ' Only the first line of the file is used as the port name. An empty file makes
                ' Zeilen(0) throw, and that error ends up in the ERROR 08 message below.
                Dim Zeilen() As String = System.IO.File.ReadAllLines(Dateipfad)
                USB_ComPort.Text = Zeilen(0)
            Else
                ' A missing file only shows a message, and execution still continues to the port
                ' probing.
                If Sprache.Text = "E" Then
                    MessageBox.Show("There is no USB communication port configured." & vbCrLf & vbCrLf & _
                                    "Please configure a COM port via   Help / Configure USB communication port", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Es wurde noch kein COM Port festgelegt." & vbCrLf & vbCrLf & _
                                    "Bitte über" & vbCrLf & _
                                    "   Hilfe / USB Verbindung einrichten" & vbCrLf & _
                                    "einen COM Port festlegen." & vbCrLf & vbCrLf & _
                                    "Bitte dazu auch die Dokumentation nachschlagen, Kapitel:" & vbCrLf & _
                                    "   USB-Verbindung für den Kartenschreiber einrichten", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ERROR 08", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        '                                                            Den COM-Port öffnen
        PortErgebnis = UntersucheComPorts(1)
        ' Any result other than 10 leaves the handler at once, so einsAbbruch2 stays visible and
        ' no command is sent.
        If PortErgebnis = 10 Then
            einsOK.Visible = True
            Call OeffneComPort(USB_ComPort.Text)
            ' The reply display is emptied before sending, so it shows only text that arrives for
            ' this command.
            VonESP32gesendet.Text = ""
            zwei.Visible = True
            VonESP32gesendet.Visible = True
            Refresh()
            ' Each command is nine characters long, padded with underscores: "OOS" plus six "_"
            ' gives 9. This is the same length as "ISFrg____" (5 + 4).
            Call Send(bef)
            ' The timer flag is reset to "0" before the timer is enabled. An interval of 100 ms
            ' gives ten ticks per second.
            Timer1IstBereitsAktiv.Text = "0"
            Timer1.Interval = 100
            Timer1.Enabled = True
        Else
            Exit Sub
        End If
        ' Reached only after a successful send, so einsAbbruch2 is hidden only in that case.
        einsAbbruch2.Visible = False
    End Sub

    ''' <summary>
    ''' The in-service handler handles only its own menu item. It runs the same steps as the handler
    ''' above, with SetOOSorISFrg "2", Funktion "2" and the command "ISFrg____".
    ''' </summary>
    Private Sub KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem.Click
        SetOOSorISFrg.Text = "2"
        Funktion.Text = "2"
        VerlorenBox.Visible = False
        Label44.Visible = False        ' Label Modus einstellen
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False
        KurzZt.Visible = False

        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        Dim PortErgebnis As Integer = -10

        If Sprache.Text = "E" Then
            TitelEnglish.Text = "Write Card         "
            TitelEnglish.Top = 0
            TitelEnglish.Visible = True
        End If
        KarteSchreiben.Text = "Karte beschreiben"
        sechs.Text = "Soll ein nächster Chip beschrieben werden?"
        If Sprache.Text = "E" Then
            KarteSchreiben.Text = "Write chip"
            sechs.Text = "Do you want to write a next chip?"
        End If

        AusleseBefehl.Visible = False

        Funktion.Text = "2"
        Abbruch.Visible = True
        einsAbbruch.Visible = True
        einsAbbruch2.Visible = True
        einsOK.Visible = False
        zwei.Visible = False
        zweiOK.Visible = False
        VonESP32gesendet.Visible = False
        Baust1.Visible = False
        Baustellen.Visible = False
        Leerkarte.Visible = False
        RALNONO_Mieter.Visible = False
        Label17.Visible = False
        Miet_Ende.Visible = False
        Label10.Visible = False : Label11.Visible = False
        Firma1.Visible = False : FirmaName.Visible = False
        Firma1.Visible = False : Firma2.Visible = False
        FirmaLoeschen.Visible = False
        BedienerName1.Visible = False
        BedienerName2.Visible = False
        BedienerName.Visible = False
        Aufzuege.Visible = False
        FabrikationsNr.Visible = False
        Label9.Visible = False
        WartungAlleAufzuege.Checked = False
        NurRENVATORWartungspersonal.Visible = False
        WartungAlleAufzuege.Visible = False
        AufzugNummer.Visible = False
        AufzgHinweis.Visible = False
        KarteBeschreiben.Visible = False
        Achtung.Visible = False
        Label6.Visible = False
        ModusLang.Visible = False
        ModusKurz.Visible = False
        Modus.Visible = False
        Label44.Visible = False
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False
        KarteBeschreiben.Visible = False
        fuenf.Visible = False
        Fertig.Visible = False
        sechs.Visible = False
        WriteNein.Visible = False
        WriteJA.Visible = False
        Label17.Visible = False

        FabrikationsNr.Text = "-"
        FirmaName.Text = ""
        BedienerName.Text = ""
        Modus.Text = ""
        GueltigMonat.Text = ""
        Bis_Tag.Text = ""
        Bis_Std.Text = ""
        uP_Read.Text = ""
        KarteSchreiben.Left = 86
        KarteSchreiben.Top = 140
        KarteSchreiben.Visible = True
        einsAbbruch.Text = "Abbruch bei 0"
        If Sprache.Text = "E" Then
            einsAbbruch.Text = "Abort at 0"
        End If
        Funktion.Text = "2"
        Refresh()

        USB_ComPort.Text = "Keine USB-Kommunikation definiert."
        If Sprache.Text = "E" Then
            USB_ComPort.Text = "No USB communication port defined."
        End If
        Try
            Dim Dateipfad As String = "C:\RENVATOR\bin\COM_Port.txt"
            If (File.Exists(Dateipfad)) Then
                Dim Zeilen() As String = System.IO.File.ReadAllLines(Dateipfad)
                USB_ComPort.Text = Zeilen(0)
            Else
                If Sprache.Text = "E" Then
                    MessageBox.Show("There is no USB communication port configured." & vbCrLf & vbCrLf & _
                                    "Please configure a COM port via   Help / Configure USB communication port", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Es wurde noch kein COM Port festgelegt." & vbCrLf & vbCrLf & _
                                    "Bitte über" & vbCrLf & _
                                    "   Hilfe / USB Verbindung einrichten" & vbCrLf & _
                                    "einen COM Port festlegen." & vbCrLf & vbCrLf & _
                                    "Bitte dazu auch die Dokumentation nachschlagen, Kapitel:" & vbCrLf & _
                                    "   USB-Verbindung für den Kartenschreiber einrichten", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ERROR 08", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        '                                                            Den COM-Port öffnen
        PortErgebnis = UntersucheComPorts(1)
        If PortErgebnis = 10 Then
            einsOK.Visible = True
            Call OeffneComPort(USB_ComPort.Text)
            VonESP32gesendet.Text = ""
            zwei.Visible = True
            VonESP32gesendet.Visible = True
            Refresh()
            ' The command is declared here inside the success branch, while the shared handler
            ' picks its command before any port work.
            Dim bef As String = "ISFrg____" ' InServicefreigeben
            Call Send(bef)
            Timer1IstBereitsAktiv.Text = "0"
            Timer1.Interval = 100
            Timer1.Enabled = True
        Else
            Exit Sub
        End If
        einsAbbruch2.Visible = False
    End Sub
#End Region

#Region "Baustellen-Auswahl springen"
    ''' <summary>
    ''' The list is rebuilt from scratch on each call. The base folder must exist, because otherwise
    ''' GetDirectories throws DirectoryNotFoundException and nothing here catches it.
    ''' </summary>
    Private Sub BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.Click
        LicBaustellen.Items.Clear()
        '''''''' Lizenzen der Baustellen suchen und markieren
        Dim hauptpfad As String
        Dim di As New IO.DirectoryInfo("C:\RENVATOR\Lic\Baustellen")
        Dim Unterordner As IO.DirectoryInfo
        Dim Unterordnerdat As String
        Dim aryFi As IO.FileSystemInfo() = di.GetDirectories("*")
        Dim fiUnt As IO.FileSystemInfo
        Dim baust As String
        Dim Datei As String
        Dim Pfad() As String
        For Each fiUnt In aryFi
            Unterordner = CType(fiUnt, System.IO.DirectoryInfo)
            Console.WriteLine("Directory: " + Unterordner.FullName)
            hauptpfad = Unterordner.FullName
            baust = Unterordner.Name
            ' GetFiles with "*" returns only files directly inside the site folder, not files in
            ' deeper folders.
            Pfad = Directory.GetFiles(Unterordner.FullName, "*")
            For Each Unterordnerdat In Pfad
                Datei = "Datei: " + Unterordnerdat
                ' String.Contains is case-sensitive, so "license.lic" would not match. A folder is
                ' added once per matching file, so two license files make it appear twice, and a
                ' folder with none is left out.
                If Datei.Contains("License") Then
                    LicBaustellen.Items.Add(baust)
                End If
            Next Unterordnerdat
        Next
        ' The panel opens aligned with the top of MMenu at a fixed left offset of 92 pixels.
        LizensierteBaustellen.Top = MMenu.Top
        LizensierteBaustellen.Left = 92
        LizensierteBaustellen.Visible = True
        Refresh()
    End Sub

    ''' <summary>
    ''' OK only hides the panel, because the switch already happened when an entry was selected.
    ''' </summary>
    Private Sub BaustellenauswahlOK_Click(sender As Object, e As EventArgs) Handles BaustellenauswahlOK.Click
        LizensierteBaustellen.Visible = False
    End Sub

    Private Sub LicBaustellen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LicBaustellen.SelectedIndexChanged
        ' The old active license is deleted first because File.Copy without the overwrite flag
        ' throws if the target exists. File.Delete does not throw when the file is absent.
        If File.Exists("C:\RENVATOR\Lic\Baustellen\" & LicBaustellen.Text & "\License.lic") Then
            File.Delete("C:\RENVATOR\Lic\License.lic")
            File.Copy("C:\RENVATOR\Lic\Baustellen\" & LicBaustellen.Text & "\License.lic", "C:\RENVATOR\Lic\License.lic")
        Else
            MessageBox.Show("Die Baustelle:" & vbCrLf & LicBaustellen.Text & vbCrLf & _
                            "hat noch keine Lizenz.", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Both lists are emptied before LizenzLesen runs. These steps and the confirmation message
        ' run whether or not a license was copied.
        Baustellen.Items.Clear()
        AufzugNummer.Items.Clear()
        LizenzLesen()
        MessageBox.Show("Es wurde auf die Baustelle:" & vbCrLf & LicBaustellen.Text & vbCrLf & _
                        "umgeschaltet.", "Umschaltung erfolgt", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

End Class
