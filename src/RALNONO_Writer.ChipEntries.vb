' Drives the first steps of the chip write and read screen and checks the operator's entries
' before a chip is written. The menu handler hides the later inputs, clears the entries, loads the
' COM port name and the company list from text files, runs the port check, opens the port, sends
' the start command and then starts Timer1. The company and operator box handlers keep typed
' company names in the pick list and reveal the next inputs as the operator goes on. CheckEntries
' validates the building site, the hoist selection, the mode's own validity fields and the chip
' end date against a month read from the first line of RichTextBox1, and reports each failure
' through Fehler and Fehlertext. Text fields such as Sprache, Modus, Aufruf and Funktion carry
' shared state between these handlers.
Imports System.IO
Imports System.Threading
Imports System.Security.Permissions

Imports System.Management
Imports System.Net.NetworkInformation



Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the write screen to its first step: hide all later inputs, clear the entries, read
    ''' the port and company files, check the port, then send the read-and-write command. Karte lesen
    ''' takes the same steps in read mode and sends the read command.
    ''' </summary>
    Private Sub KarteBeschreibenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KarteBeschreibenToolStripMenuItem.Click, KarteLesenToolStripMenuItem.Click
        ' Both menu items share this handler; the sender is compared by reference, so only the
        ' Karte lesen item selects read mode and any other sender runs the write path.
        Dim Lesen As Boolean = sender Is KarteLesenToolStripMenuItem

        VerlorenBox.Visible = False
        Label44.Visible = False
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False

        KurzZt.Visible = False      ' press "Karte beschreiben"
        Label25.Visible = True

        ' Closing an open port first lets OeffneComPort below open the name read from COM_Port.txt
        ' afresh, even if that name changed since the last pass.
        If SerialPort1.IsOpen Then SerialPort1.Close()

        ' -10 is only a starting value; the port check further down replaces it, and only a result
        ' of 10 lets the handler go on.
        Dim PortErgebnis As Integer = -10
        ' Sprache holds "E" for English; any other value keeps the German texts, the same rule
        ' used for every text in this file.
        If Sprache.Text = "E" Then
            TitelEnglish.Text = "Write Chip         "
            If Lesen Then TitelEnglish.Text = "Read Chip         "
            TitelEnglish.Top = 0
            TitelEnglish.Visible = True
        End If

        ' Aufruf starts at "0" on each pass; CheckEntries sets it to "1" once it gets past its
        ' VerlorenBox test.
        Aufruf.Text = "0"

        KarteSchreiben.Text = "Karte beschreiben"
        sechs.Text = "Soll ein nächster Chip beschrieben werden?"
        If Sprache.Text = "E" Then
            KarteSchreiben.Text = "Write Chip"
            sechs.Text = "Do you want to write a next Chip?"
        End If
        ' Read mode overwrites the write texts set just above, so the language test has to be
        ' repeated inside this branch.
        If Lesen Then
            KarteSchreiben.Text = "Karte Lesen"
            sechs.Text = "Soll ein nächster Chip gelesen werden?"
            If Sprache.Text = "E" Then
                KarteSchreiben.Text = "Read chip"
                sechs.Text = "Do you want to read a next Chip?"
            End If
        End If

        AusleseBefehl.Visible = False

        Funktion.Text = "0"

        Label9.Visible = False

        ' WartungAlleAufzuege is unchecked on every pass, so CheckEntries runs its date comparison
        ' unless the operator ticks the box again.
        WartungAlleAufzuege.Checked = False
        NurRENVATORWartungspersonal.Visible = False    ' nur RENVATOR Wartungspersonal zeigen
        WartungAlleAufzuege.Visible = False     ' "Wartung an allen Aufzügen in der Firma durchführen"

        ' einsAbbruch2 stays visible while the port is prepared and is hidden only at the very
        ' end, so on an early exit it remains on screen.
        einsAbbruch.Visible = True
        einsAbbruch2.Visible = True
        einsOK.Visible = False
        NurRENVATOR.Visible = False

        KurzZt.Visible = False      ' press "Karte beschreiben"
        Label25.Visible = True

        zwei.Visible = False
        zweiOK.Visible = False

        VonESP32gesendet.Visible = False

        Baust1.Visible = False
        Baustellen.Visible = False
        Leerkarte.Visible = False           ' press "Karte beschreiben"
        RALNONO_Mieter.Visible = False
        Label17.Visible = False

        Miet_Ende.Visible = False
        Label10.Visible = False

        Label11.Visible = False
        Firma1.Visible = False
        FirmaName.Visible = False
        Firma1.Visible = False
        Firma2.Visible = False
        FirmaLoeschen.Visible = False

        BedienerName1.Visible = False
        BedienerName2.Visible = False
        BedienerName.Visible = False
        Aufzuege.Visible = False
        FabrikationsNr.Visible = False

        Label9.Visible = False

        WartungAlleAufzuege.Checked = False
        NurRENVATORWartungspersonal.Visible = False    ' nur RENVATOR Wartungspersonal zeigen
        WartungAlleAufzuege.Visible = False     ' "Wartung an allen Aufzügen in der Firma durchführen"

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
        Fertig.Visible = False
        fuenf.Visible = False
        Fertig.Visible = False

        sechs.Visible = False
        WriteNein.Visible = False
        WriteJA.Visible = False

        Abbruch.Visible = True
        Label17.Visible = False

        ' The ten start and end date parts are enabled on every pass, so each pass begins with all
        ' of them editable.
        Ab_Jahr.Enabled = True
        Ab_Monat.Enabled = True
        AB_Tag.Enabled = True
        AB_Std.Enabled = True
        Ab_Min.Enabled = True

        Bis_Jahr.Enabled = True
        Bis_Monat.Enabled = True
        Bis_Tag.Enabled = True
        Bis_Std.Enabled = True
        Bis_Min.Enabled = True

        '---------------------------------------------
        FabrikationsNr.Text = "-"
        ' The entries are reset to empty strings here; CheckEntries reports an empty Bis_Tag,
        ' Bis_Std or GueltigMonat as not selected.
        FirmaName.Text = ""
        BedienerName.Text = ""
        Modus.Text = ""

        GueltigMonat.Text = ""
        Bis_Tag.Text = ""
        Bis_Std.Text = ""
        uP_Read.Text = ""

        ' The caption is put at a fixed position so it appears in the same place whichever screen
        ' was shown before.
        KarteSchreiben.Left = 86
        KarteSchreiben.Top = 140
        KarteSchreiben.Visible = True
        einsAbbruch.Text = "Abbruch bei 0"
        If Sprache.Text = "E" Then
            einsAbbruch.Text = "Abort at 0"
        End If

        Funktion.Text = "0"
        ' Refresh repaints at once, so the cleared screen is visible while the files are read and
        ' the ports examined.
        Refresh()

        Dim Dateipfad As String
        Dim Zeilen() As String
        Dim Zeile As String

        '#### COM Port aus Datei einlesen
        USB_ComPort.Text = "Keine USB-Kommunikation definiert."
        ' USB_ComPort keeps this notice unless COM_Port.txt exists and yields a first line.
        If Sprache.Text = "E" Then
            USB_ComPort.Text = "There is no USB communication port configured."
        End If
        Try
            ' Only the first line of the file is used as the port name; an empty file makes
            ' Zeilen(0) throw, which the Catch below shows as ERROR 01 with the notice still in
            ' place.
            Dateipfad = "C:\RENVATOR\bin\COM_Port.txt"
            If File.Exists(Dateipfad) Then
                Zeilen = File.ReadAllLines(Dateipfad)
                USB_ComPort.Text = Zeilen(0)
            Else
                ' A missing file is only reported; the handler still goes on to the company list
                ' and the port check.
                If Sprache.Text = "E" Then
                    MessageBox.Show("There is no USB communication port configured." & vbNewLine & vbNewLine & "Please configurae a COM port via   Help / Configure USB communication port", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Es wurde noch kein COM Port festgelegt." & vbNewLine & vbNewLine & "Bitte über" & vbNewLine & "   Hilfe / USB Verbindung einrichten" & vbNewLine & "einen COM Port festlegen." & vbNewLine & vbNewLine & "Bitte dazu auch die Dokumentation nachschlagen, Kapitel:" & vbNewLine & "   USB-Verbindung für den Kartenschreiber einrichten", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ERROR 01", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        '#### Firmenliste laden
        Try
            ' The pick list is rebuilt from Firmen.txt on every pass, one company per line; a
            ' missing file leaves it empty, and names added by the FirmaName handlers are dropped
            ' here by Items.Clear.
            Dateipfad = "C:\RENVATOR\bin\Firmen.txt"
            FirmaName.Items.Clear()         ' die Firmenliste kann aufbereitet werden
            If File.Exists(Dateipfad) Then
                Zeilen = File.ReadAllLines(Dateipfad)
                For Each Zeile In Zeilen
                    FirmaName.Items.Add(Zeile)
                Next
                ' Setting Sorted after the adds sorts the items already present, and later Add
                ' calls, such as names the operator types, are inserted in order too.
                FirmaName.Sorted = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ERROR 02", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        '#######################################################################################
        '#### Liste der COM Ports ausgeben
        PortErgebnis = UntersucheComPorts(1)

        ' Any result other than 10 ends the handler before the port is opened, so no command is
        ' sent and Timer1 is not started.
        If PortErgebnis <> 10 Then
            '### COM-Port falsch, Programm abbrechen
            Exit Sub
        End If

        ' einsOK appears only after the port check passed; the port is then opened with whatever
        ' USB_ComPort now holds.
        einsOK.Visible = True
        OeffneComPort(USB_ComPort.Text)

        ' The read or read-and-write command is sent only after the port check returned 10 and the
        ' port was opened.
        SendeStartbefehl(Lesen)

        ' The reply field is cleared and shown before the timer starts, so no text from an earlier
        ' pass remains.
        VonESP32gesendet.Text = ""
        zwei.Visible = True
        VonESP32gesendet.Visible = True
        Refresh()
        ' Timer1IstBereitsAktiv is reset to "0" before Timer1 is enabled; the 100 ms interval sets
        ' how often the tick handler runs after the command went out.
        Timer1IstBereitsAktiv.Text = "0"
        Timer1.Interval = 100
        Timer1.Enabled = True

        ' This is the last step, so einsAbbruch2 is hidden only on the path where the start
        ' command was actually sent.
        einsAbbruch2.Visible = False
    End Sub

    ''' <summary>
    ''' Sends the read command or the read-and-write command and says so in einsAbbruch. Both
    ''' commands are 9 characters long, with the read command padded by underscores.
    ''' </summary>
    Private Sub SendeStartbefehl(Lesen As Boolean)
        ' einsAbbruch is overwritten with the confirmation, replacing the "Abbruch bei 0" text the
        ' caller set.
        If Lesen Then
            Send("Lesen____")
            einsAbbruch.Text = "Befehl zum Lesen gesendet"
            If Sprache.Text = "E" Then
                einsAbbruch.Text = "Read command sent"
            End If
        Else
            Send("LeseSchrb")
            einsAbbruch.Text = "Befehl zum Lesen und Schreiben gesendet"
            If Sprache.Text = "E" Then
                einsAbbruch.Text = "Read and write command sent"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box keeps a typed company in the pick list: FindStringExact returns -1 when no
    ''' item matches the text exactly, ignoring case, and only then is the text added, so a name
    ''' already listed is not added twice.
    ''' </summary>
    Private Sub FirmaName_LostFocus(sender As Object, e As EventArgs) Handles FirmaName.LostFocus
        If FirmaName.FindStringExact(FirmaName.Text) < 0 Then
            FirmaName.Items.Add(FirmaName.Text)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the company box reveals the serial number input and its label, the step after
    ''' choosing a company.
    ''' </summary>
    Private Sub FirmaName_Click(sender As Object, e As EventArgs) Handles FirmaName.Click
        Label9.Visible = True
        FabrikationsNr.Visible = True
    End Sub


    ''' <summary>
    ''' Any key, not only Enter, reveals the serial number input; Enter also stores a new company
    ''' name by the same exact-match test as leaving the box, then moves focus to BedienerName.
    ''' </summary>
    Private Sub FirmaName_KeyDown(sender As Object, e As KeyEventArgs) Handles FirmaName.KeyDown
        Label9.Visible = True
        FabrikationsNr.Visible = True

        If e.KeyCode = Keys.Enter Then
            If FirmaName.FindStringExact(FirmaName.Text) < 0 Then
                FirmaName.Items.Add(FirmaName.Text)
            End If

            BedienerName.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Removes the selected company from the pick list only, then clears the text and drops the
    ''' list open so another name can be picked at once.
    ''' </summary>
    Private Sub FirmaLoeschen_Click(sender As Object, e As EventArgs) Handles FirmaLoeschen.Click
        FirmaName.Items.Remove(FirmaName.SelectedItem)
        FirmaName.Text = ""
        FirmaName.DroppedDown = True                    ' Show picklist
    End Sub

    ''' <summary>
    ''' Enter repeats the company-name test, then reveals the mode choice with its label and puts
    ''' focus on ModusLang.
    ''' </summary>
    Private Sub BedienerName_KeyDown(sender As Object, e As KeyEventArgs) Handles BedienerName.KeyDown
        Label9.Visible = True
        FabrikationsNr.Visible = True

        If e.KeyCode = Keys.Enter Then
            If FirmaName.FindStringExact(FirmaName.Text) < 0 Then
                FirmaName.Items.Add(FirmaName.Text)
            End If

            Label6.Visible = True
            ModusLang.Visible = True
            ModusKurz.Visible = True
            Modus.Visible = True
            ModusLang.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Choosing a month moves focus straight to the year, the next validity field.
    ''' </summary>
    Private Sub GueltigMonat_SelectedIndexChanged(sender As Object, e As EventArgs)
        GueltigJahr.Focus()
    End Sub

    ''' <summary>
    ''' Returns -1 as soon as one check fails, after writing the message to Fehlertext, showing
    ''' Fehler at a fixed position and hiding KarteBeschreiben; otherwise returns 1. The checks run
    ''' in order: building site, hoist selection, the mode's own fields, then the end-date
    ''' comparison. When VerlorenBox is visible, every check is skipped and 1 is returned.
    ''' </summary>
    Function CheckEntries() As Integer

        Dim aufzug As Boolean = True
        Dim GueltigBis As Boolean = False
        Dim n As Integer
        Dim Baustell As String
        Dim obj As Object
        Dim yearMonth() As String

        ' These locals share names with form controls; inside this function the plain names mean
        ' the strings, so the controls are reached through Me, as in Me.Bis_Monat.Text.
        Dim Ab_Datum As Date    ' Ab Datum Aufzugsdaten
        Dim Ab_Monat As String
        Dim Ab_Jahr As String

        Dim Bis_Datum As Date     ' Enddatum des Chip
        Dim Bis_Monat As String
        Dim Bis_Jahr As String

        Dim eineZahl As Integer
        Dim vgl As Integer

        ' Unter "Baustellen" kann die selektierte Baustelle dem Bediener angezeigt werden
        ' oder aber der Fall eintreten, dass die Baustelle unbekannt ist, wenn der Benutzer die Liste manuell selbst bearbeitet hat.

        If VerlorenBox.Visible = False Then
            '====================== Programm geht weiter
            Aufruf.Text = "1"
            ' The site text must match a list item exactly; FindStringExact gives -1 for text that
            ' is not in the list, and that case is rejected.
            Baustell = Me.Baustellen.Text
            n = Baustellen.FindStringExact(Baustell)
            If n >= 0 Then
            Else
                '==================== Baustelle nicht gefunden
                Fehler.Text = "FEHLER"
                Fehlertext.Text = "FEHLER" & vbNewLine & "Baustelle: " & Baustell & vbNewLine & "ist unbekannt." & vbNewLine & "Bitte aus der Liste selektieren." & vbNewLine & "NICHT manuell eintragen."
                If Sprache.Text = "E" Then
                    Fehler.Text = "ERROR"
                    Fehlertext.Text = "ERROR" & vbNewLine & "Building site: " & Baustell & vbNewLine & "is unknown." & vbNewLine & "Please SELECT one from the list." & vbNewLine & "Do NOT type a manual entry."
                End If
                ' Site and hoist errors place Fehler at left 510, the date and time errors further
                ' down at 410.
                Fehler.Left = 510
                Fehler.Top = 380
                Fehler.Visible = True
                Fehler.BringToFront()
                Refresh()
                GueltigBis = True
                KarteBeschreiben.Visible = False
                CheckEntries = -1
                Exit Function
            End If

            '===================Aufzugsnummer checken =================================
            For Each obj In Me.AufzugNummer.SelectedItems
                ' The loop body runs once per selected hoist; any selection clears aufzug, so it
                ' stays True only for an empty selection.
                aufzug = False
            Next
            If aufzug = True Then
                Fehler.Text = "FEHLER"
                Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "mindestens einen Aufzug"
                If Sprache.Text = "E" Then
                    Fehler.Text = "ERROR"
                    Fehlertext.Text = "ERROR" & vbNewLine & "Please select at least one hoist."
                End If
                Fehler.Left = 510
                Fehler.Top = 380
                Fehler.Visible = True
                Fehler.BringToFront()
                Refresh()
                GueltigBis = True
                KarteBeschreiben.Visible = False
                CheckEntries = -1
                Exit Function
            End If

            ' Modus holds the German or the English mode name; either "Kurzzeit" or "Short term"
            ' selects the day, hour and minute checks, and any other value, empty included, falls
            ' to the month and year checks.
            If Modus.Text = "Kurzzeit" Or Modus.Text = "Short term" Then
                ' Bis Datum abprüfen
                If Bis_Tag.Text.Trim = "" Then
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "einen TAG"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select a day"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    GueltigBis = True
                    KarteBeschreiben.Visible = False
                    CheckEntries = -1
                    Exit Function
                End If

                '==============================================================================
                ' alle Zeiten an denen der Aufzug freigeschaltet werden könnte
                '==============================================================================
                If Bis_Std.Text.Trim = "" Then
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "eine STUNDE"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select an hour"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    GueltigBis = True
                    KarteBeschreiben.Visible = False
                    CheckEntries = -1
                    Exit Function
                End If

                If Bis_Min.Text.Trim = "" Then
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "eine MINUTE"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select a minute"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    KarteBeschreiben.Visible = False
                    GueltigBis = True
                    CheckEntries = -1
                    Exit Function
                End If

                ' Each part is first tested for emptiness, with Trim so blanks count as empty, and
                ' then for conversion; CType throws on text such as "abc" and the Catch turns that
                ' into the matching error. The value left in eineZahl is not used further; only
                ' whether the conversion succeeds matters.
                Try
                    eineZahl = CType(Me.Bis_Tag.Text, Integer)
                Catch ex As Exception
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "den Tag als Zahl"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select the day as a number"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    KarteBeschreiben.Visible = False
                    GueltigBis = True
                    CheckEntries = -1
                    Exit Function
                End Try

                Try
                    eineZahl = CType(Me.Bis_Std.Text, Integer)
                Catch ex As Exception
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "die Stunde als Zahl"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select the hour as a number"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    KarteBeschreiben.Visible = False
                    GueltigBis = True
                    CheckEntries = -1
                    Exit Function
                End Try

                Try
                    eineZahl = CType(Me.Bis_Min.Text, Integer)
                Catch ex As Exception
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "die Minute als Zahl"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select the minute as a number"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    KarteBeschreiben.Visible = False
                    GueltigBis = True
                    CheckEntries = -1
                    Exit Function
                End Try

            Else
                ' Long-term mode needs both month and year; an empty month is reported before an
                ' empty year is looked at.
                If GueltigMonat.Text = "" Then
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "einen MONAT"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select a month"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    GueltigBis = True
                    KarteBeschreiben.Visible = False
                    CheckEntries = -1
                    Exit Function
                End If
                If GueltigJahr.Text = "" Then
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "ein JAHR"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select a year"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    GueltigBis = True
                    KarteBeschreiben.Visible = False
                    CheckEntries = -1
                    Exit Function
                End If

                ' Only the month is tested as a number here. The year only has to be non-empty; a
                ' non-numeric year is reported where DaysInMonth is called.
                Try
                    eineZahl = CType(Me.GueltigMonat.Text, Integer)
                Catch ex As Exception
                    Fehler.Text = "FEHLER"
                    Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "den Monat als Zahl"
                    If Sprache.Text = "E" Then
                        Fehler.Text = "ERROR"
                        Fehlertext.Text = "ERROR" & vbNewLine & "Please select the month as a number"
                    End If
                    Fehler.Left = 410
                    Fehler.Top = 380
                    Fehler.Visible = True
                    Fehler.BringToFront()
                    Refresh()
                    KarteBeschreiben.Visible = False
                    GueltigBis = True
                    CheckEntries = -1
                    Exit Function
                End Try
            End If

            KarteSchreiben.Text = "Karte beschreiben"
            If Sprache.Text = "E" Then
                KarteSchreiben.Text = "Write chip"
            End If

            ' With maintenance on all hoists checked, the end-date comparison below is skipped and
            ' the entries are accepted at once.
            If WartungAlleAufzuege.Checked = True Then
                Fehler.Visible = False
                KarteBeschreiben.Visible = True
                CheckEntries = 1
                Exit Function
            End If

            '======== Ablaufdatum berechnen
            Dim Line1, LastLine As String

            ' The first line of RichTextBox1 must hold at least four fields separated by |, the
            ' fourth as year.month; with fewer, the indexing throws and this function does not
            ' catch it.
            Line1 = RichTextBox1.Lines(0)
            Dim aufz() As String
            aufz = Line1.Split("|")
            Ab_Jahr = aufz(0)
            LastLine = aufz(3)
            yearMonth = LastLine.Split(".")
            Ab_Jahr = yearMonth(0)
            Ab_Monat = yearMonth(1)
            ' Ab_Datum becomes the last day of that month: for month 02 of a non-leap year
            ' DaysInMonth gives 28, so LastLine reads 28.02.<year>, which is then converted to a
            ' Date with the current culture's date format.
            Dim days As String = DateTime.DaysInMonth(CType(Ab_Jahr, Integer), CType(Ab_Monat, Integer))
            LastLine = days & "." & Ab_Monat & "." & Ab_Jahr
            Ab_Datum = LastLine

            ' Short-term mode takes the end month and year from the Bis controls, long-term mode
            ' from the validity fields.
            If Modus.Text = "Kurzzeit" Or Modus.Text = "Short term" Then
                '
                ' Ablaufdatum aus der "BIS"-Zeile
                '
                Bis_Monat = Me.Bis_Monat.Text
                Bis_Jahr = Me.Bis_Jahr.Text
            Else
                '
                ' Ablaufdatum aus der Lizenz
                '
                Bis_Monat = Me.GueltigMonat.Text           ' Typing Personnel must type in the month 
                Bis_Jahr = Me.GueltigJahr.Text
            End If

            ' The same last-day rule applies to the chip's end. In short-term mode the month and
            ' year come from Bis_Monat and Bis_Jahr, which the checks above never tested for
            ' numbers, so an empty or non-numeric month or year is reported here.
            Try
                days = DateTime.DaysInMonth(CType(Bis_Jahr, Integer), CType(Bis_Monat, Integer))       ' Calculate last day in month
            Catch ex As Exception
                Fehler.Text = "FEHLER"
                Fehlertext.Text = "FEHLER" & vbNewLine & "Bitte selektieren sie" & vbNewLine & "Monat und Jahr als Zahl"
                If Sprache.Text = "E" Then
                    Fehler.Text = "ERROR"
                    Fehlertext.Text = "ERROR" & vbNewLine & "Please select month and year as numbers"
                End If
                Fehler.Left = 410
                Fehler.Top = 380
                Fehler.Visible = True
                Fehler.BringToFront()
                Refresh()
                KarteBeschreiben.Visible = False
                GueltigBis = True
                CheckEntries = -1
                Exit Function
            End Try
            ' Bis_Datum is built the same way as Ab_Datum, as the last day of the chosen month, so
            ' Bis_Tag, Bis_Std and Bis_Min play no part in this comparison.
            Bis_Datum = days & "." & Bis_Monat & "." & Bis_Jahr

            '
            ' Vergleichen
            '
            KarteBeschreiben.Visible = False
            ' DateTime.Compare is negative when Ab_Datum is earlier, meaning the chip would stay
            ' valid past the month from the first line; only that case is refused, unless
            ' KartenLicLaengerAlsWriterLic is True. An equal or earlier chip end enables
            ' KarteBeschreiben.
            vgl = DateTime.Compare(Ab_Datum, Bis_Datum)
            If vgl < 0 Then
                '
                ' Aufzugdatum ist kleiner als Gueltigkeitsdatum
                '
                If KartenLicLaengerAlsWriterLic = True Then
                    Fehler.Visible = False                              ' RENVATOR can override
                    KarteBeschreiben.Visible = True
                Else
                    ' Refusing the period clears GueltigJahr so the year must be chosen again; the
                    ' function still goes on to return 1, with KarteBeschreiben left hidden.
                    MessageBox.Show("Die Lizenz ist gültig bis " & Ab_Datum & vbNewLine & "Der selektierte Zeitraum für die Karte ist daher ungültig." & vbNewLine & "Bitte selektieren sie einen kürzeren Zeitraum," & vbNewLine & "oder klicken sie auf die Taste Abbruch.")
                    KarteBeschreiben.Visible = False
                    GueltigJahr.Text = ""
                End If
            ElseIf vgl = 0 Then
                Fehler.Visible = False
                KarteBeschreiben.Visible = True
            Else
                Fehler.Visible = False
                KarteBeschreiben.Visible = True
            End If

        End If
        ' Reached after every comparison outcome and directly when VerlorenBox is visible, so 1
        ' alone does not mean KarteBeschreiben was enabled.
        CheckEntries = 1
    End Function


End Class
