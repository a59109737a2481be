' Polls the card reader's answers on each Timer1 tick and turns them into form state. The status
' words in uP_Antworten choose the path. "KarteErkannt" confirms a written command card and hands
' over to Timer14, or opens VerlorenBox for Funktion 4. "KarteFehler" resets the display, and
' "LesenEnde" parses the numbered "n|value" lines in uP_Read into locals that fill the dates,
' mode, names, site and serials and are matched against the form's lists. The KarteSchreiben
' caption switches every path between read-only display and editable fields, while Funktion,
' KeinAchtungZeigen and Timer1IstBereitsAktiv carry state between ticks and other handlers. Each
' finished path either stops Timer1 or clears uP_Antworten, so an answer is handled once.
Imports System.ComponentModel
Imports Microsoft
Imports System.IO
Imports System.Math

Imports System.Management

Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every tick while Timer1 is enabled and looks at whatever answer text has arrived so
    ''' far. If none of the three status words is present, the tick only does the caption and notice
    ''' handling at its start. The work for one card answer can therefore spread over several ticks
    ''' until the matching word appears.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick   '========================================================================================================================
        Dim Zeile As Integer = 0 'Zeile im Array mit den empfangenen Zeilen
        ' Holds the current line of uP_Read in the parse loop, and is reused later as the loop
        ' variable when the company list is read from the text file.
        Dim Zeile1 As String

        ' Hidden at the start of every tick; the serial-number checks further down show it again
        ' only when the chip's serial begins with or equals "*".
        NurRENVATOR.Visible = False

        ' Any caption other than the two read captions is replaced by "Init". For the rest of this
        ' tick KarteSchreiben therefore holds "Karte Lesen", "Read chip" or "Init". In read mode
        ' the all-elevators maintenance option is hidden instead; the read evaluation after the
        ' loop may show it again.
        If KarteSchreiben.Text <> "Karte Lesen" And KarteSchreiben.Text <> "Read chip" Then
            KarteSchreiben.Text = "Init" '13.12.2018
        Else
            WartungAlleAufzuege.Visible = False
        End If
        ' The reader reports a finished write. uP_Antworten is cleared inside this branch, so the
        ' "LesenEnde" test below cannot match the same answer and later ticks find nothing to
        ' repeat. Timer1 itself keeps running for Funktion 1 to 3.
        If uP_Antworten.Text.Contains("KarteErkannt") Then
            zweiOK.Visible = True
            VonESP32gesendet.Visible = True
            LicBusy2.Visible = True
            uP_Antworten.Text = ""
            ' Funktion tells which kind of command card was just written. Cases 1, 2 (with its
            ' three sub-cases) and 3 all show a confirmation text at the same fixed position, hide
            ' the write and cancel buttons and start Timer14 after 500 ms. German is the default
            ' text and Sprache "E" switches to English.
            If Funktion.Text = "1" Then  'Daten zum Upload auf den ESP-Server
                AusleseBefehl.Top = 215
                AusleseBefehl.Left = 18
                AusleseBefehl.Text = "Karte mit Befehl zum Auslesen des RFID Lesers ist geschrieben"
                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for data transfer to mobile is written."
                AusleseBefehl.Visible = True
                KarteBeschreiben.Visible = False
                Abbruch.Visible = False
                ' Timer14 takes over after half a second; Timer1 is not stopped on this path.
                Timer14.Interval = 500
                Timer14.Enabled = True
            ElseIf Funktion.Text = "2" Then
                ' SetOOSorISFrg picks the message: "0" reader configuration, "1" out of service,
                ' "2" in service. Any other value leaves Funktion 2 with no message and without
                ' starting Timer14.
                If SetOOSorISFrg.Text = "0" Then  'Befehl in die Karte schreiben für Einstellung von Ab- Bis-Flag und Ab-Datum
                    AusleseBefehl.Top = 215
                    AusleseBefehl.Left = 18
                    AusleseBefehl.Text = "Karte mit Befehl zu Betriebsdateneinstellung des RFID Lesers ist geschrieben"
                    If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for reader configuration is written."
                    AusleseBefehl.Visible = True
                    KarteBeschreiben.Visible = False
                    Abbruch.Visible = False
                    Timer14.Interval = 500
                    Timer14.Enabled = True
                ElseIf SetOOSorISFrg.Text = "1" Then  'Befehl zur Außerbetriebsetzung des Aufzugs
                    AusleseBefehl.Top = 215
                    AusleseBefehl.Left = 18
                    AusleseBefehl.Text = "Karte mit Befehl zur Außerbetriebsetzung des Aufzugs ist geschrieben"
                    If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for Out Of Service configuration is written."
                    AusleseBefehl.Visible = True
                    KarteBeschreiben.Visible = False
                    Abbruch.Visible = False
                    Timer14.Interval = 500
                    Timer14.Enabled = True
                ElseIf SetOOSorISFrg.Text = "2" Then  'Befehl zur Inbetriebsetzung des Aufzugs
                    AusleseBefehl.Top = 215
                    AusleseBefehl.Left = 18
                    AusleseBefehl.Text = "Karte mit Befehl zur Inbetriebsetzung des Aufzugs ist geschrieben"
                    If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for In Service configuration is written."
                    AusleseBefehl.Visible = True
                    KarteBeschreiben.Visible = False
                    Abbruch.Visible = False
                    Timer14.Interval = 500
                    Timer14.Enabled = True
                End If
            ElseIf Funktion.Text = "3" Then 'Befehl zur Datenübertragung auf's Handy
                AusleseBefehl.Top = 215
                AusleseBefehl.Left = 18
                AusleseBefehl.Text = "Karte mit Befehl Transfer zum Handy ist geschrieben"
                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for data transfer to mobile is written."
                AusleseBefehl.Visible = True
                KarteBeschreiben.Visible = False
                Abbruch.Visible = False
                Timer14.Interval = 500
                Timer14.Enabled = True
            ElseIf Funktion.Text = "4" Then 'Befehl zum Lead setzen
                ' Funktion 4 does not start Timer14. It places VerlorenBox at a fixed spot, fills
                ' it through Fill_AlleFahrer and stops Timer1, so polling resumes only when
                ' another handler enables it again.
                VerlorenBox.Left = 6
                VerlorenBox.Top = 19
                VerlorenBox.Visible = True
                Fill_AlleFahrer()
                Timer1.Enabled = False : Timer1.Stop()
            End If
            ' Repaints at once so the confirmation is visible before the next tick.
            Me.Refresh()
        ElseIf uP_Antworten.Text.Contains("KarteFehler") Then
            zweiOK.Visible = True
            Baust1.Visible = True
            Baustellen.Visible = True
            RALNONO_Mieter.Visible = True
            Label17.Visible = True
            Miet_Ende.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Firma1.Visible = True
            FirmaName.Visible = True
            Firma1.Visible = True
            Firma2.Visible = True
            ' In read mode the delete button and the elevator hint stay hidden; in the other modes
            ' both are shown.
            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                FirmaLoeschen.Visible = False
                AufzgHinweis.Visible = False
            Else
                FirmaLoeschen.Visible = True
                AufzgHinweis.Visible = True
            End If
            BedienerName1.Visible = True
            BedienerName2.Visible = True
            BedienerName.Visible = True

            Aufzuege.Visible = True
            AufzugNummer.Visible = True
            AufzgHinweis.Visible = True

            ' Dashes mark that no elevator and no serial number are known after the error.
            AufzugNummer.Text = "-"
            FabrikationsNr.Text = "-"
            VonESP32gesendet.Text = "OK"

            ' Polling stops on the error path and no follow-up timer is started.
            Timer1.Enabled = False : Timer1.Stop()
        End If
        ' A complete read has arrived in uP_Read. This is a separate If rather than part of the
        ' chain above, so it runs after either earlier branch has finished. After "KarteErkannt"
        ' it cannot match, because uP_Antworten was already cleared.
        If uP_Antworten.Text.Contains("LesenEnde") Then
            Baust1.Visible = True
            Baustellen.Visible = True
            RALNONO_Mieter.Visible = True
            Label17.Visible = True
            Miet_Ende.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Firma1.Visible = True
            FirmaName.Visible = True
            Firma1.Visible = True
            Firma2.Visible = True
            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                FirmaLoeschen.Visible = False
                AufzgHinweis.Visible = False
            Else
                FirmaLoeschen.Visible = True
                AufzgHinweis.Visible = True
            End If
            BedienerName1.Visible = True
            BedienerName2.Visible = True
            BedienerName.Visible = True

            Aufzuege.Visible = True
            AufzugNummer.Visible = True
            AufzgHinweis.Visible = True

            AufzugNummer.Text = "-"
            FabrikationsNr.Text = "-"
            VonESP32gesendet.Text = "OK"

            AchtungText.Text = ""

            ' ChipFlag chooses the display branch after the loop: 3 shows a cleared form, 2 shows
            ' the chip's data matched against the lists. Whenever Funktion is "0", every value set
            ' inside the loop is replaced after it: an ESP32 chip ends with 3 or 2, any other chip
            ' with 3.
            Dim ChipFlag As Integer = 0
            ' Becomes True only when a line containing "0|" also holds the marker string
            ' "**47##11". Without it the chip is shown as empty after the loop.
            Dim isESP32 As Boolean = False
            Dim A1 As String = "" 'Modus
            Dim A2 As String = "" 'Firma bzw. Befehl
            Dim A3 As String = ""
            Dim A4 As String = ""
            Dim A5 As String = ""
            Dim A6 As String = ""
            Dim F1 As String = ""
            Dim F2 As String = ""
            Dim F3 As String = ""
            Dim F4 As String = ""
            Dim F5 As String = ""
            ' Date parts of the most recently decoded timestamp, kept as zero-padded strings. A
            ' "12|" line first copies the parts left by the "1|" line into the end fields and then
            ' overwrites them with the start time, so the "1|" line must come before it.
            Dim ChipJahr As String = ""
            Dim ChipMonat As String = ""
            Dim ChipTag As String = ""
            Dim ChipStunde As String = ""
            Dim ChipMinute As String = ""
            ' Set on the first "12|" line. Until then, each parsed line of a flagged chip
            ' re-applies long-term mode.
            Dim StartGelesen As Boolean = False
            ' Timer1IstBereitsAktiv survives between ticks. While it is "0" the locals are reset,
            ' though they are already empty at this point, and the flag becomes "1". No code in
            ' this handler sets it back.
            If Timer1IstBereitsAktiv.Text = "0" Then
                A1 = ""
                A2 = ""
                A3 = ""
                A4 = ""
                A5 = ""
                A6 = ""
                F1 = ""
                F2 = ""
                F3 = ""
                Timer1IstBereitsAktiv.Text = "1"
            End If
            ' Reset on every parse. It becomes "1" only when a command card is read under the
            ' write caption; after the loop it skips the list matching and, in the cleared
            ' display, empties the names and reloads the company list.
            KeinAchtungZeigen.Text = "0"
            ' MeldungenVon_uP collects a trace: each raw line as "index=text", followed by the
            ' current site, renter and serial values.
            MeldungenVon_uP.Text = "Start" & vbNewLine
            ' Lines are handled in order. A recognised command word, or a "0|" line without the
            ' marker, ends the loop early with Exit For.
            For Zeile = 0 To uP_Read.Lines.Length - 1  'Zeile = Zeilenzahl 
                Zeile1 = uP_Read.Lines(Zeile)
                MeldungenVon_uP.Text = MeldungenVon_uP.Text & Zeile & "=" & Zeile1 & vbNewLine
                ' A "Leer" line marks a blank chip: the form is reset, the blank-chip label is
                ' shown, Timer13 starts at 500 ms and Timer1 is stopped. The loop still goes on
                ' with the remaining lines, and the flag set here is replaced after the loop.
                If Zeile1.Contains("Leer") Then 'Dieser Chip ist leer
                    ChipFlag = 3
                    BedienerName.Text = ""
                    FirmaName.Text = ""
                    Modus.Text = ""
                    BedienerName.Text = ""
                    FirmaName.Text = ""
                    Modus.Text = ""
                    Label17.Visible = True
                    Baust1.Visible = True
                    Baustellen.Visible = True
                    RALNONO_Mieter.Visible = True
                    Label17.Visible = True
                    Miet_Ende.Visible = True
                    Label10.Visible = True
                    Label11.Visible = True
                    Aufzuege.Visible = True
                    ' A blank chip shows "0" as its serial, unlike the "-" of the error path.
                    FabrikationsNr.Text = "0"
                    AufzugNummer.Visible = True
                    AufzgHinweis.Visible = True
                    AufzugNummer.Text = "-"
                    Firma1.Visible = True
                    FirmaName.Visible = True
                    Firma2.Visible = True
                    If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                        FirmaLoeschen.Visible = False
                        AufzgHinweis.Visible = False
                    Else
                        FirmaLoeschen.Visible = True
                        AufzgHinweis.Visible = True
                    End If
                    BedienerName1.Visible = True
                    BedienerName.Visible = True
                    BedienerName2.Visible = True

                    Label6.Visible = True
                    ModusLang.Visible = True
                    ModusKurz.Visible = True
                    Modus.Visible = False
                    Achtung.Visible = False
                    Label44.Visible = False
                    Label25.Visible = False
                    Label26.Visible = False
                    DateTimePickerLang.Visible = False
                    GueltigMonat.Visible = False
                    DateTimePickerLang.Visible = False
                    GueltigJahr.Visible = False
                    AusleseBefehl.Visible = False
                    Leerkarte.Visible = True
                    Timer13.Interval = 500
                    Timer13.Enabled = True
                    Timer1.Enabled = False : Timer1.Stop()
                End If

                ' The text after the first two characters is stored in U_Id. Contains matches "#|"
                ' anywhere in the line, but Substring(2) assumes it opens the line.
                If Zeile1.Contains("#|") Then  'Api-Key Info vom Server
                    U_Id.Text = Zeile1.Substring(2)
                End If
                ' This is the header line test. "10|" also contains "0|", so it is excluded
                ' explicitly. With the marker present, A1 takes the character at index 2; for
                ' example, a header beginning "0|2" gives A1 = "2". Without the marker the loop
                ' ends at once.
                If Zeile1.Contains("0|") Then
                    If Not Zeile1.Contains("10|") Then
                        If Zeile1.Contains("**47##11") Then
                            isESP32 = True
                            A1 = Zeile1.Substring(2, 1)
                        Else
                            Exit For
                        End If
                    End If
                End If

                ' Numbered values are read only after the header has flagged the chip; lines
                ' before it are only logged.
                If isESP32 Then

                    ' End of validity, stored as a count of seconds added to the fixed base built
                    ' below. Sixteen underscores mean there is no end date, and so do the OOS and
                    ' ISFrg placeholders. StartsWith keeps "1|" from matching "10|", "11|" or
                    ' "12|", because their second character is a digit.
                    If Zeile1.StartsWith("1|") Then 'Lesen
                        If Zeile1 = "1|________________" Or Zeile1 = "1|OOS_____________" Or Zeile1 = "1|ISFrg___________" Then  'ist beim OOS und ISFrg lesen leer
                        Else
                            ' CDbl throws on text that is not a number. Nothing in this handler
                            ' catches that, so any other padding ends the tick with an exception.
                            Dim Sekunden As Double = CDbl(Zeile1.Substring(2).Trim)
                            Dim Zeit1 As New DateTime(2000, 1, 1, 0, 0, 0, 0, DateTimeKind.Local)
                            ' The base is created with kind Local, so ToLocalTime returns it
                            ' unchanged. For example, 86400 seconds lands exactly one day after
                            ' the base, at midnight.
                            Zeit1 = Zeit1.AddSeconds(Sekunden).ToLocalTime

                            ChipJahr = Zeit1.ToString("yyyy")
                            ChipMonat = Zeit1.ToString("MM")
                            ChipTag = Zeit1.ToString("dd")
                            ChipStunde = Zeit1.ToString("HH")
                            ChipMinute = Zeit1.ToString("mm")
                            ' Rebuilding the value from its formatted parts drops the seconds, so
                            ' the expiry test below works at minute precision.
                            Zeit1 = Date.ParseExact(ChipJahr & "-" & ChipMonat & "-" & ChipTag & " " & ChipStunde & ":" & ChipMinute, "yyyy-MM-dd HH:mm", Nothing)
                            ' Date only, read from the yyyy-MM-dd string as midnight, and used for
                            ' both end pickers.
                            Dim EndeDatum As Date = Date.Parse(ChipJahr & "-" & ChipMonat & "-" & ChipTag)
                            DateTimePickerBIS.Value = EndeDatum
                            DateTimePickerLang.Value = EndeDatum
                            Bis_Monat.Text = ChipMonat
                            Bis_Jahr.Text = ChipJahr
                            Bis_Tag.Text = ChipTag

                            AchtungText.Text = ""
                            Achtung.Visible = False
                            ' A negative difference means the end time is already past. For
                            ' example, an end ten minutes ago gives about -600, and the warning
                            ' box is shown.
                            Dim Differenz As Double = Zeit1.Subtract(Now).TotalSeconds
                            If Differenz < 0 Then
                                AchtungText.Text = "Die Karte ist abgelaufen." & vbNewLine & "Bitte verlängern sie die Gültigkeit."
                                If Sprache.Text = "E" Then AchtungText.Text = "Chip license has expired." & vbNewLine & "Rewrite the chip to renewal the license."
                                Achtung.Visible = True
                            End If ' 15.12.2018 bis hier Grauer Kasten

                        End If

                    ElseIf Zeile1.StartsWith("2|") Then  'Modus Kurzzeit oder Langzeit
                        ' A2 holds the 16-character second field. Command cards store a padded
                        ' command word here instead of the first half of a company name, and each
                        ' command compared below is padded with underscores to exactly 16
                        ' characters.
                        A2 = Zeile1.Substring(2)
                        ' For a transfer card in read mode, the chip's normal fields are hidden,
                        ' the command text is shown and Funktion becomes "1". Exit For then stops
                        ' the parse, and because Funktion is no longer "0", the evaluation after
                        ' the loop is skipped.
                        If A2 = "Transfer" & "________" Then  'Datenübertragung zum Handy
                            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                Pruefe2.Visible = False
                                Pruefe1.Visible = False
                                AusleseBefehl.Top = 215
                                AusleseBefehl.Left = 18
                                AusleseBefehl.Text = "Karte mit Befehl zum Datentransfer"
                                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for data transfer to mobile is written."
                                AusleseBefehl.Visible = True
                                AufzgHinweis.Visible = False
                                Funktion.Text = "1"
                                Baust1.Visible = False
                                Baustellen.Visible = False
                                Leerkarte.Visible = False
                                RALNONO_Mieter.Visible = False
                                Label17.Visible = False
                                Miet_Ende.Visible = False
                                Label10.Visible = False
                                Label11.Visible = False
                                Aufzuege.Visible = False
                                FabrikationsNr.Visible = False
                                Label9.Visible = False
                                WartungAlleAufzuege.Checked = False
                                NurRENVATORWartungspersonal.Visible = False
                                WartungAlleAufzuege.Visible = False
                                AufzugNummer.Visible = False
                                AufzgHinweis.Visible = False
                                Firma1.Visible = False
                                FirmaName.Visible = False
                                BedienerName1.Visible = False
                                BedienerName.Visible = False
                                Firma2.Visible = False
                                FirmaLoeschen.Visible = False
                                BedienerName2.Visible = False
                            ElseIf KarteSchreiben.Text = "Karte beschreiben" Or KarteSchreiben.Text = "Write chip" Then
                                KeinAchtungZeigen.Text = "1"
                            End If
                            Exit For

                        ElseIf A2 = "Betriebs" & "________" Then  'Betriebseinstellungen Ab-Bis-Flags sowie Ab-Datum ändern
                            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                Pruefe2.Visible = False
                                Pruefe1.Visible = False
                                AusleseBefehl.Top = 215
                                AusleseBefehl.Left = 18
                                AusleseBefehl.Text = "Karte mit Befehl zu Betriebsdateneinstellung des RFID Lesers"
                                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for reader configuration."
                                AusleseBefehl.Visible = True
                                KarteBeschreiben.Visible = False
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then Funktion.Text = "2"
                                Baust1.Visible = False
                                Baustellen.Visible = False
                                Leerkarte.Visible = False
                                RALNONO_Mieter.Visible = False
                                Label17.Visible = False
                                Miet_Ende.Visible = False
                                Label10.Visible = False
                                Label11.Visible = False
                                Aufzuege.Visible = False
                                FabrikationsNr.Visible = False
                                Label9.Visible = False
                                WartungAlleAufzuege.Checked = False
                                NurRENVATORWartungspersonal.Visible = False
                                WartungAlleAufzuege.Visible = False
                                AufzugNummer.Visible = False
                                AufzgHinweis.Visible = False
                                Firma1.Visible = False
                                FirmaName.Visible = False
                                BedienerName1.Visible = False
                                BedienerName.Visible = False
                                Firma2.Visible = False
                                FirmaLoeschen.Visible = False
                                BedienerName2.Visible = False
                            ElseIf KarteSchreiben.Text = "Karte beschreiben" Or KarteSchreiben.Text = "Write chip" Then
                                KeinAchtungZeigen.Text = "1"
                            End If
                            Exit For

                        ElseIf A2 = "OOS_____________" Then 'OOS = Out Of Service  Buchstabe 'X'
                            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                Pruefe2.Visible = False
                                Pruefe1.Visible = False
                                AusleseBefehl.Top = 215
                                AusleseBefehl.Left = 18
                                AusleseBefehl.Text = "Karte mit Befehl zur Außerbetriebsetzung des Aufzugs"
                                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command to set Out Of Service."
                                AusleseBefehl.Visible = True
                                KarteBeschreiben.Visible = False
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then Funktion.Text = "2"
                                Baust1.Visible = False
                                Baustellen.Visible = False
                                Leerkarte.Visible = False
                                RALNONO_Mieter.Visible = False
                                Label17.Visible = False
                                Miet_Ende.Visible = False
                                Label10.Visible = False
                                Label11.Visible = False
                                Aufzuege.Visible = False
                                FabrikationsNr.Visible = False
                                Label9.Visible = False
                                WartungAlleAufzuege.Checked = False
                                NurRENVATORWartungspersonal.Visible = False
                                WartungAlleAufzuege.Visible = False
                                AufzugNummer.Visible = False
                                AufzgHinweis.Visible = False
                                Firma1.Visible = False
                                FirmaName.Visible = False
                                BedienerName1.Visible = False
                                BedienerName.Visible = False
                                Firma2.Visible = False
                                FirmaLoeschen.Visible = False
                                BedienerName2.Visible = False
                            ElseIf KarteSchreiben.Text = "Karte beschreiben" Or KarteSchreiben.Text = "Write chip" Then
                                KeinAchtungZeigen.Text = "1"
                            End If
                            Exit For
                        ElseIf A2 = "ISFrg___________" Then  'Außerbetriebsetzung aufheben  Buchstabe 'Y'  =  ISFrg
                            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                Pruefe2.Visible = False
                                Pruefe1.Visible = False
                                AusleseBefehl.Top = 215
                                AusleseBefehl.Left = 18
                                AusleseBefehl.Text = "Karte mit Befehl zur Inbetriebsetzung eines Aufzugs"
                                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command to Set In Service."
                                AusleseBefehl.Visible = True
                                KarteBeschreiben.Visible = False
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then Funktion.Text = "2"
                                Baust1.Visible = False
                                Baustellen.Visible = False
                                Leerkarte.Visible = False
                                RALNONO_Mieter.Visible = False
                                Label17.Visible = False
                                Miet_Ende.Visible = False
                                Label10.Visible = False
                                Label11.Visible = False
                                Aufzuege.Visible = False
                                FabrikationsNr.Visible = False
                                Label9.Visible = False
                                WartungAlleAufzuege.Checked = False
                                NurRENVATORWartungspersonal.Visible = False
                                WartungAlleAufzuege.Visible = False
                                AufzugNummer.Visible = False
                                AufzgHinweis.Visible = False
                                Firma1.Visible = False
                                FirmaName.Visible = False
                                BedienerName1.Visible = False
                                BedienerName.Visible = False
                                Firma2.Visible = False
                                FirmaLoeschen.Visible = False
                                BedienerName2.Visible = False
                            ElseIf KarteSchreiben.Text = "Karte beschreiben" Or KarteSchreiben.Text = "Write chip" Then
                                KeinAchtungZeigen.Text = "1"
                            End If
                            Exit For
                        ElseIf A2 = "Verloren" & "________" Then  'Der Chip ist als verloren gemeldet (Half Life)
                            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                Pruefe2.Visible = False
                                Pruefe1.Visible = False
                                AusleseBefehl.Top = 215
                                AusleseBefehl.Left = 18
                                AusleseBefehl.Text = "Karte zum Blocken eines verloren gegangenen RFID-Chips"
                                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command to block a lost RFID-Chip."
                                AusleseBefehl.Visible = True
                                KarteBeschreiben.Visible = False
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then Funktion.Text = "2"
                                Baust1.Visible = False
                                Baustellen.Visible = False
                                Leerkarte.Visible = False
                                RALNONO_Mieter.Visible = False
                                Label17.Visible = False
                                Miet_Ende.Visible = False
                                Label10.Visible = False
                                Label11.Visible = False
                                Aufzuege.Visible = False
                                FabrikationsNr.Visible = False
                                Label9.Visible = False
                                WartungAlleAufzuege.Checked = False
                                NurRENVATORWartungspersonal.Visible = False
                                WartungAlleAufzuege.Visible = False
                                AufzugNummer.Visible = False
                                AufzgHinweis.Visible = False
                                Firma1.Visible = False
                                FirmaName.Visible = False
                                BedienerName1.Visible = False
                                BedienerName.Visible = False
                                Firma2.Visible = False
                                FirmaLoeschen.Visible = False
                                BedienerName2.Visible = False
                            ElseIf KarteSchreiben.Text = "Karte beschreiben" Or KarteSchreiben.Text = "Write chip" Then
                                KeinAchtungZeigen.Text = "1"
                            End If
                            Exit For
                        ElseIf A2 = "FTP2Handy" & "_______" Then  'Datenübertragung auf ein Handy
                            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                Pruefe2.Visible = False
                                Pruefe1.Visible = False
                                AusleseBefehl.Top = 215
                                AusleseBefehl.Left = 18
                                AusleseBefehl.Text = "Karte mit Befehl zur Datenübertragung auf ein Handy (IOS, oder Android) ist geschrieben"
                                If Sprache.Text = "E" Then AusleseBefehl.Text = "Card with command for data transfer to mobile."
                                AusleseBefehl.Visible = True
                                KarteBeschreiben.Visible = False
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then Funktion.Text = "2"
                                Baust1.Visible = False
                                Baustellen.Visible = False
                                Leerkarte.Visible = False
                                RALNONO_Mieter.Visible = False
                                Label17.Visible = False
                                Miet_Ende.Visible = False
                                Label10.Visible = False
                                Label11.Visible = False
                                Aufzuege.Visible = False
                                FabrikationsNr.Visible = False
                                Label9.Visible = False
                                WartungAlleAufzuege.Checked = False
                                NurRENVATORWartungspersonal.Visible = False
                                WartungAlleAufzuege.Visible = False
                                AufzugNummer.Visible = False
                                AufzgHinweis.Visible = False
                                Firma1.Visible = False
                                FirmaName.Visible = False
                                BedienerName1.Visible = False
                                BedienerName.Visible = False
                                Firma2.Visible = False
                                FirmaLoeschen.Visible = False
                                BedienerName2.Visible = False
                            ElseIf KarteSchreiben.Text = "Karte beschreiben" Or KarteSchreiben.Text = "Write chip" Then
                                KeinAchtungZeigen.Text = "1"
                            End If
                            Exit For
                        End If

                    ElseIf Zeile1.StartsWith("3|") Then  'Firma
                        A3 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("4|") Then  'Bediener
                        A4 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("5|") Then  'Bediener
                        A5 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("6|") Then  'Baustelle
                        A6 = Zeile1.Substring(2)

                    ElseIf Zeile1.StartsWith("7|") Then  'Mieter
                        F1 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("8|") Then  'Fabrikationsnummer
                        F2 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("9|") Then
                        F3 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("10|") Then
                        F4 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("11|") Then
                        F5 = Zeile1.Substring(2)
                    ElseIf Zeile1.StartsWith("12|") Then  'Start der Gültigkeit
                        StartGelesen = True
                        ' Sixteen underscores mean no start time. The flag is still set, so the
                        ' long-term default below stops running from this line on.
                        If Zeile1 = "12|________________" Then 'wird nicht ausgeführt

                        Else
                            Dim ModusNr As Integer = 0
                            Try
                                ' CInt on the single character at index 3 serves only as the test
                                ' that the value starts with a digit.
                                ModusNr = CInt(Zeile1.Substring(3, 1))
                                If Sprache.Text = "E" Then
                                    Modus.Text = "Short term"
                                Else
                                    Modus.Text = "Kurzzeit"
                                End If
                                ' Copies the end time decoded from the "1|" line into the end
                                ' fields before the Chip parts are overwritten with the start
                                ' time.
                                Bis_Monat.Text = ChipMonat
                                Bis_Jahr.Text = ChipJahr
                                Bis_Tag.Text = ChipTag
                                Bis_Std.Text = ChipStunde
                                Bis_Min.Text = ChipMinute
                                ' The value starts after the three-character prefix "12|", hence
                                ' index 3.
                                Dim Sekunden As Double = CDbl(Zeile1.Substring(3))
                                Dim Zeit1 As New DateTime(2000, 1, 1, 0, 0, 0, 0, DateTimeKind.Local)
                                Zeit1 = Zeit1.AddSeconds(Sekunden).ToLocalTime

                                ChipJahr = Zeit1.ToString("yyyy")
                                ChipMonat = Zeit1.ToString("MM")
                                ChipTag = Zeit1.ToString("dd")
                                ChipStunde = Zeit1.ToString("HH")
                                ChipMinute = Zeit1.ToString("mm")
                            Catch ex As Exception
                                ModusLang.ForeColor = Color.Yellow
                                ModusKurz.ForeColor = Color.White
                                Modus.Text = "Langzeit"
                                DateTimePickerLang.Value = Date.Parse(ChipJahr & "-" & ChipMonat & "-01")
                                GueltigMonat.Text = ChipMonat
                                GueltigJahr.Text = ChipJahr
                            End Try
                            ' After the Try/Catch, Modus.Text holds either the short-term text or
                            ' "Langzeit", so this test selects the Catch path.
                            If Modus.Text = "Langzeit" Or Modus.Text = "Long term" Then
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                    Pruefe2.Visible = False
                                    Pruefe1.Visible = False
                                Else
                                    Pruefe1.Visible = True
                                End If
                            Else '-- Datum für ab Kurzzeit
                                ' Decodes the same start value again, this time to fill the start
                                ' fields.
                                Dim Sekunden2 As Double = CDbl(Zeile1.Substring(3))
                                Dim Zeit2 As New DateTime(2000, 1, 1, 0, 0, 0, 0, DateTimeKind.Local)
                                Zeit2 = Zeit2.AddSeconds(Sekunden2).ToLocalTime

                                ChipJahr = Zeit2.ToString("yyyy")
                                ChipMonat = Zeit2.ToString("MM")
                                ChipTag = Zeit2.ToString("dd")
                                ChipStunde = Zeit2.ToString("HH")
                                ChipMinute = Zeit2.ToString("mm")
                                ' The minutes keep only their tens digit and get a "0" appended;
                                ' for example "37" becomes "30", so 14:37 is shown as 14:30.
                                ChipMinute = ChipMinute.Substring(0, 1)
                                ChipMinute &= "0"
                                ' The start fields get the rounded time, while DateTimePickerAB
                                ' gets the start date at midnight.
                                Ab_Monat.Text = ChipMonat
                                Ab_Jahr.Text = ChipJahr
                                AB_Tag.Text = ChipTag
                                DateTimePickerAB.Value = Date.Parse(ChipJahr & "-" & ChipMonat & "-" & ChipTag)
                                AB_Std.Text = ChipStunde
                                Ab_Min.Text = ChipMinute

                                ' Now minus start is negative when the start lies in the future.
                                ' The text is appended to any expiry warning from the "1|" line
                                ' rather than replacing it.
                                Dim Differenz2 As Double = Now.Subtract(Zeit2).TotalSeconds
                                If Differenz2 < 0 Then
                                    AchtungText.Text &= vbNewLine & "Die Karte ist NOCH nicht freigegeben." & vbNewLine & "Der früheste Startzeitpunkt liegt in der Zukunft."
                                    If Sprache.Text = "E" Then AchtungText.Text &= vbNewLine & "Chip is NOT YET ready for driving." & vbNewLine & "Earliest startingtime is in the future."
                                    Achtung.Visible = True
                                End If
                                If Modus.Text = "Langzeit" Or Modus.Text = "Long term" Then

                                    KurzZt.Visible = False
                                    If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                        Pruefe2.Visible = False
                                        Pruefe1.Visible = False
                                    Else
                                        Pruefe1.Visible = True
                                    End If
                                Else '-- Datum für bis Kurzzeit
                                    ' Short-term display: the long-term picker and its labels are
                                    ' hidden. In read mode both date pickers are locked; in the
                                    ' other modes they are unlocked and the start picker gets
                                    ' focus.
                                    KurzZt.Visible = True
                                    Label25.Visible = False
                                    Label26.Visible = False
                                    DateTimePickerLang.Visible = False
                                    Pruefe1.Visible = False
                                    DateTimePickerLang.Visible = False
                                    If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                        Pruefe2.Visible = False
                                        Pruefe1.Visible = False
                                        DateTimePickerAB.Enabled = False
                                        DateTimePickerBIS.Enabled = False
                                    Else
                                        DateTimePickerAB.Enabled = True
                                        DateTimePickerBIS.Enabled = True
                                        DateTimePickerAB.Focus() 'wichtig, da sonst beim ersten einschalten von langzeit kurzzeit nicht erkannt wird
                                        ' F4 on the focused DateTimePicker opens its drop-down
                                        ' calendar.
                                        SendKeys.Send("{F4}")
                                    End If
                                End If
                                ' The start and end fields are editable only outside read mode,
                                ' where Pruefe2 is shown as well.
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                    Ab_Monat.Enabled = False
                                    Ab_Jahr.Enabled = False
                                    AB_Tag.Enabled = False
                                    AB_Std.Enabled = False
                                    Ab_Min.Enabled = False
                                    Bis_Monat.Enabled = False
                                    Bis_Jahr.Enabled = False
                                    Bis_Tag.Enabled = False
                                    Bis_Std.Enabled = False
                                    Bis_Min.Enabled = False
                                Else
                                    Pruefe2.Visible = True
                                    Ab_Monat.Enabled = True
                                    Ab_Jahr.Enabled = True
                                    AB_Tag.Enabled = True
                                    AB_Std.Enabled = True
                                    Ab_Min.Enabled = True
                                    Bis_Monat.Enabled = True
                                    Bis_Jahr.Enabled = True
                                    Bis_Tag.Enabled = True
                                    Bis_Std.Enabled = True
                                    Bis_Min.Enabled = True
                                End If
                            End If
                        End If
                    End If
                    ' Runs for every parsed line of a flagged chip until a "12|" line has been
                    ' seen. A chip without a start line therefore ends in long-term mode, while a
                    ' later "12|" line overrides it.
                    If StartGelesen = False Then  'Langzeitmodus wenn Start/Ende kein Datum
                        If Sprache.Text = "E" Then
                            ModusLang.ForeColor = Color.Yellow
                            ModusKurz.ForeColor = Color.White
                            Modus.Text = "Long term"
                        Else
                            ModusLang.ForeColor = Color.Yellow
                            ModusKurz.ForeColor = Color.White
                            Modus.Text = "Langzeit"
                        End If
                        If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                            Pruefe2.Visible = False
                            Pruefe1.Visible = False
                        Else
                            Pruefe1.Visible = True
                        End If
                    End If
                End If
                ' Appends the current site, renter and first serial part after each line, so the
                ' trace shows when each value arrived.
                MeldungenVon_uP.Text = MeldungenVon_uP.Text & A6 & " " & F1 & " " & F2 & vbNewLine

            Next Zeile


            '26.12.2018
            If Funktion.Text = "0" Then 'Lesen
                ' This block runs only when Funktion is "0"; a command card read above set it to
                ' "1" or "2" and skips it. The all-elevators maintenance option follows the
                ' visibility of the maintenance menu item.
                If WartungToolStripMenuItem.Visible = True Then
                    WartungAlleAufzuege.Visible = True
                Else
                    WartungAlleAufzuege.Visible = False
                End If
                ' The values span two or four 16-character fields and are joined before the
                ' padding is removed: company from A2 and A3, operator from A4 and A5, serial from
                ' F2 to F5.
                Dim ChipFirma As String = A2 & A3 'Firma
                Dim ChipBediener As String = A4 & A5 'Bediener
                Dim ChipFabNr As String = F2 & F3 & F4 & F5 'Fabrikationsnummer
                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                    AufzgHinweis.Visible = False
                    ' A serial starting with "*" marks a chip for maintenance staff only, and in
                    ' read mode shows the notice beside the blank-chip label with an immediate
                    ' repaint. Length > 1 leaves a bare "*" to the list check further down.
                    If ChipFabNr.Length > 1 Then
                        If ChipFabNr.Substring(0, 1) = "*" Then
                            NurRENVATORWartungspersonal.Visible = True
                            NurRENVATOR.Left = Leerkarte.Left
                            NurRENVATOR.Visible = True
                            Me.Refresh()
                        End If
                    End If
                End If
                ' The "10|" and "11|" lines have three-character prefixes, so Substring(2) left a
                ' "|" at the front of F4 and F5; Replace removes those before the split.
                ChipFabNr = ChipFabNr.Replace("|", "")
                Dim Teile() As String
                ' Everything from the first underscore on is padding and is dropped; for example
                ' "ABC_____________" becomes "ABC". An underscore inside a real value would cut it
                ' short as well. Split always returns at least one element, so Teile(0) exists
                ' even for an empty string.
                Teile = ChipFirma.Split("_"c)
                ChipFirma = Teile(0)
                Teile = ChipBediener.Split("_"c)
                ChipBediener = Teile(0)
                Teile = ChipFabNr.Split("_"c)
                ChipFabNr = Teile(0)
                Teile = A6.Split("_"c)
                A6 = Teile(0)
                Teile = F1.Split("_"c)
                F1 = Teile(0)
                ' Marks that the form was reset to an empty display.
                Dim Geleert As Boolean = False

                If isESP32 Then

                    ' These cards hold a command word instead of a company name, so the form is
                    ' reset as for a blank chip. "Transfer" is not in this list and goes through
                    ' the match path instead.
                    If ChipFirma = "FTP2Handy" Or ChipFirma = "Betriebs" Or ChipFirma = "Verloren" Or ChipFirma = "OOS" Or ChipFirma = "ISFrg" Then
                        ChipFlag = 3
                        BedienerName.Text = ""
                        FirmaName.Text = ""
                        Modus.Text = ""
                        Label17.Visible = True
                        Baust1.Visible = True
                        Baustellen.Visible = True
                        RALNONO_Mieter.Visible = True
                        Label17.Visible = True
                        Miet_Ende.Visible = True
                        Label10.Visible = True
                        Label11.Visible = True
                        Aufzuege.Visible = True
                        FabrikationsNr.Text = "0"
                        AufzugNummer.Visible = True
                        AufzgHinweis.Visible = True
                        AufzugNummer.Text = "-"
                        Firma1.Visible = True
                        FirmaName.Visible = True
                        Firma2.Visible = True
                        If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                            FirmaLoeschen.Visible = False
                            AufzgHinweis.Visible = False
                        Else
                            FirmaLoeschen.Visible = True
                            AufzgHinweis.Visible = True
                        End If
                        BedienerName1.Visible = True
                        BedienerName.Visible = True
                        BedienerName2.Visible = True

                        Label6.Visible = True
                        ModusLang.Visible = True
                        ModusKurz.Visible = True
                        Modus.Visible = False
                        Achtung.Visible = False
                        Label44.Visible = False
                        Label25.Visible = False
                        Label26.Visible = False
                        DateTimePickerLang.Visible = False
                        GueltigMonat.Visible = False
                        DateTimePickerLang.Visible = False
                        GueltigJahr.Visible = False
                        AusleseBefehl.Visible = False
                        Geleert = True
                    Else
                        ' Otherwise the chip data are matched against the lists: site in
                        ' Baustellen, serial in FabNr or the "*" wildcard, renter in Mietername.
                        ' Each hit adds one, and a matching site is also selected.
                        ChipFlag = 0
                        If KeinAchtungZeigen.Text = "1" Then
                            ChipFlag = 3 '1 = keine Meldung
                        Else

                            Dim gefunden As Integer = Baustellen.FindStringExact(A6)
                            If gefunden >= 0 Then  'Wenn die Baustelle vorhanden ist
                                Baustellen.Text = A6
                                ChipFlag += 1
                            End If
                            gefunden = FabNr.FindStringExact(ChipFabNr)
                            ' Under the caption "Init" the serial is neither checked nor copied.
                            If KarteSchreiben.Text <> "Init" Then
                                If gefunden >= 0 Or FabrikationsNr.Text = "*" Or ChipFabNr = "*" Then
                                    '28.12.2018 Ins Feld Aufzug die Fabrikationsnummer schreiben, wenn der Text = '*' entspricht
                                    If FabrikationsNr.Text = "*" Or ChipFabNr = "*" Then   'Wartung von Fabrikationsnummer 0
                                        NurRENVATORWartungspersonal.Visible = True
                                        NurRENVATOR.Left = Leerkarte.Left
                                        NurRENVATOR.Visible = True
                                        Me.Refresh()
                                    Else
                                        NurRENVATORWartungspersonal.Visible = False
                                        NurRENVATOR.Visible = False
                                    End If
                                    ' Only a serial that is known, or a wildcard, is copied into
                                    ' the field here.
                                    FabrikationsNr.Text = ChipFabNr
                                    ChipFlag += 1
                                End If
                            End If

                            ' FindStringExact returns -1 when the renter is not in the list, which
                            ' leaves the count unchanged.
                            gefunden = Mietername.FindStringExact(F1)
                            If gefunden < 0 Then  'Mieter nicht vorhanden
                            Else
                                ChipFlag += 1
                            End If
                        End If

                        ' Whatever the checks above counted, this path ends with ChipFlag 2, so
                        ' the chip's data are always shown through the ChipFlag 2 branch.
                        ChipFlag = 2
                    End If
                Else
                    ' A chip without the header marker is shown as empty with ChipFlag 3.
                    ChipFlag = 3
                    BedienerName.Text = ""
                    FirmaName.Text = ""
                    Modus.Text = ""
                    BedienerName.Text = ""
                    FirmaName.Text = ""
                    Modus.Text = ""
                    Label17.Visible = True
                    Baust1.Visible = True
                    Baustellen.Visible = True
                    RALNONO_Mieter.Visible = True
                    Label17.Visible = True
                    Miet_Ende.Visible = True
                    Label10.Visible = True
                    Label11.Visible = True
                    Aufzuege.Visible = True
                    FabrikationsNr.Text = "0"
                    AufzugNummer.Visible = True
                    AufzgHinweis.Visible = True
                    AufzugNummer.Text = "-"
                    Firma1.Visible = True
                    FirmaName.Visible = True
                    Firma2.Visible = True
                    If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                        FirmaLoeschen.Visible = False
                        AufzgHinweis.Visible = False
                    Else
                        FirmaLoeschen.Visible = True
                        AufzgHinweis.Visible = True
                    End If
                    BedienerName1.Visible = True
                    BedienerName.Visible = True
                    BedienerName2.Visible = True

                    Label6.Visible = True
                    ModusLang.Visible = True
                    ModusKurz.Visible = True
                    Modus.Visible = False
                    Achtung.Visible = False
                    Label44.Visible = False
                    Label25.Visible = False
                    Label26.Visible = False
                    DateTimePickerLang.Visible = False
                    GueltigMonat.Visible = False
                    DateTimePickerLang.Visible = False
                    GueltigJahr.Visible = False
                    AusleseBefehl.Visible = False
                    Geleert = True
                End If
                ' ChipFlag 3 is a cleared display, with the mode buttons set from the header
                ' character A1 if one was read. A1 is set only on the header line, so for a chip
                ' without the marker this mode block is skipped.
                If ChipFlag = 3 Then

                    If A1.Length >= 1 Then 'Modus
                        A1 = A1.Substring(0, 1)
                        ' CInt needs a digit here and throws on any other character. 1 means
                        ' long-term and 2 short-term; any other number leaves the mode texts
                        ' unchanged but still shows the mode controls.
                        Select Case CInt(A1)
                            Case 1
                                ModusLang.ForeColor = Color.Yellow
                                ModusKurz.ForeColor = Color.White
                                Modus.Text = "Langzeit"
                                Label44.Visible = True
                                Pruefe1.Visible = True
                                Label25.Visible = True
                                Label26.Visible = True
                                DateTimePickerLang.Visible = True
                                GueltigMonat.Visible = True
                                DateTimePickerLang.Visible = True
                                GueltigJahr.Visible = True
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                    AufzgHinweis.Visible = False
                                Else
                                    AufzgHinweis.Visible = True
                                End If
                            Case 2
                                ModusLang.ForeColor = Color.White
                                ModusKurz.ForeColor = Color.Yellow
                                Modus.Text = "Kurzzeit"

                                Label44.Visible = True
                                Label25.Visible = True
                                Label26.Visible = True

                                DateTimePickerLang.Visible = True
                                GueltigMonat.Visible = True
                                DateTimePickerLang.Visible = False '13.12.2018  Stand vorher True
                                GueltigJahr.Visible = True
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                    AufzgHinweis.Visible = False
                                Else
                                    AufzgHinweis.Visible = True
                                End If
                        End Select
                        Label6.Visible = True
                        ModusLang.Visible = True
                        ModusKurz.Visible = True
                        Modus.Visible = True
                    End If
                    If Geleert = False Then
                        FabrikationsNr.Text = ChipFabNr
                        BedienerName.Text = ChipBediener
                        FirmaName.Text = ChipFirma
                    End If
                    ' Set by a command card read under the write caption. The names are emptied
                    ' and the company drop-down is refilled from the text file, one entry per
                    ' line, sorted. A missing file leaves the list empty, and a read error shows
                    ' "ERROR 03" in the error box brought to the front.
                    If KeinAchtungZeigen.Text = "1" Then
                        BedienerName.Text = ""
                        FabrikationsNr.Text = ""
                        FirmaName.Text = ""
                        Try
                            Dim myFile As String = "C:\RENVATOR\bin\Firmen.txt"
                            FirmaName.Items.Clear()

                            If System.IO.File.Exists(myFile) = True Then
                                Dim myFileLines As String() = System.IO.File.ReadAllLines(myFile)
                                For Each Zeile1 In myFileLines
                                    FirmaName.Items.Add(Zeile1)
                                Next
                                FirmaName.Sorted = True
                            End If

                        Catch ex As Exception
                            Fehlertext.Text = "ERROR 03" & vbNewLine & ex.Message
                            Fehler.Visible = True
                            Fehler.BringToFront()
                        End Try
                    End If
                ElseIf ChipFlag = 2 Then '2
                    BedienerName.Text = ""
                    FirmaName.Text = ""
                    Modus.Text = ""
                    BedienerName.Text = ""
                    FirmaName.Text = ""
                    Modus.Text = ""
                    Label17.Visible = True
                    Baust1.Visible = True
                    Baustellen.Visible = True
                    RALNONO_Mieter.Visible = True
                    Label17.Visible = True
                    Miet_Ende.Visible = True
                    Label10.Visible = True
                    Label11.Visible = True
                    Aufzuege.Visible = True
                    FabrikationsNr.Text = "0"
                    AufzugNummer.Visible = True
                    AufzgHinweis.Visible = True
                    AufzugNummer.Text = "-"
                    Firma1.Visible = True
                    FirmaName.Visible = True
                    Firma2.Visible = True

                    If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                        FirmaLoeschen.Visible = False
                        AufzgHinweis.Visible = False
                    Else
                        FirmaLoeschen.Visible = True
                        AufzgHinweis.Visible = True
                    End If
                    BedienerName1.Visible = True
                    BedienerName.Visible = True
                    BedienerName2.Visible = True

                    Label6.Visible = True
                    ModusLang.Visible = True
                    ModusKurz.Visible = True
                    Modus.Visible = False
                    Label44.Visible = False
                    Label25.Visible = False
                    Label26.Visible = False
                    DateTimePickerLang.Visible = False
                    GueltigMonat.Visible = False
                    DateTimePickerLang.Visible = False
                    GueltigJahr.Visible = False
                    AusleseBefehl.Visible = False
                    Geleert = True
                    ' Same mode handling as in the cleared display, except that short-term hides
                    ' the long-term picker and, outside read mode, shows Pruefe2 instead of
                    ' Pruefe1.
                    If A1.Length >= 1 Then 'Modus
                        A1 = A1.Substring(0, 1)
                        Select Case CInt(A1)
                            Case 1
                                ModusLang.ForeColor = Color.Yellow
                                ModusKurz.ForeColor = Color.White
                                Modus.Text = "Langzeit"
                                Label44.Visible = True
                                Label25.Visible = True
                                Label26.Visible = True
                                DateTimePickerLang.Visible = True
                                GueltigMonat.Visible = True
                                GueltigJahr.Visible = True
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                    Pruefe2.Visible = False
                                    Pruefe1.Visible = False
                                    AufzgHinweis.Visible = False
                                Else
                                    AufzgHinweis.Visible = True
                                    Pruefe1.Visible = True
                                End If
                            Case 2
                                Modus.Text = "Kurzzeit"
                                ModusLang.ForeColor = Color.White
                                ModusKurz.ForeColor = Color.Yellow
                                Label44.Visible = True
                                Label25.Visible = False
                                Label26.Visible = True
                                DateTimePickerLang.Visible = False
                                GueltigMonat.Visible = True
                                GueltigJahr.Visible = True
                                If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                                    Pruefe2.Visible = False
                                    Pruefe1.Visible = False
                                    AufzgHinweis.Visible = False
                                Else
                                    AufzgHinweis.Visible = True
                                    Pruefe2.Visible = True
                                End If
                        End Select
                        Label6.Visible = True
                        ModusLang.Visible = True
                        ModusKurz.Visible = True
                        Modus.Visible = True
                        ' PerformClick raises ModusLang's Click handler as if the button were
                        ' pressed, whatever the mode character was.
                        ModusLang.PerformClick()
                    End If
                    ' Shows the serial string read from the chip, which may list several numbers
                    ' separated by commas.
                    Label9.Visible = True
                    FabrikationsNr.Visible = True
                    FabrikationsNr.Text = ChipFabNr

                    '---
                    Dim idx As Integer
                    ' Clears every selection first, so that only the elevators matched below end
                    ' up selected.
                    For idx = 0 To AufzugNummer.Items.Count - 1
                        AufzugNummer.SetSelected(idx, False)
                    Next
                    ' FabrikationsNr was set to ChipFabNr just above, so the search uses the
                    ' serials read from the chip.
                    Dim FabNrText As String = FabrikationsNr.Text.Trim
                    ' Each comma-separated serial is looked up in FabListe, and BaustellenListe
                    ' and AufzListe are read at the same index, so the three lists must stay
                    ' aligned. An elevator is selected only if its site equals the chip's site A6;
                    ' for example "111,222" can select up to two entries.
                    Dim FabNummern() As String = FabNrText.Split(","c)
                    For idx = 0 To FabNummern.Length - 1
                        Dim FabNrEintrag As String = FabNummern(idx)

                        ' FindStringExact returns -1 when nothing matches, which skips the entry.
                        ' Parts are not trimmed, so " 222" after a comma does not match "222".
                        Dim FabIndex As Integer = FabListe.FindStringExact(FabNrEintrag)

                        If FabIndex >= 0 Then  'Wenn jetzt an der Stelle der Fabrikationsnummer eine Baustelle übereinstimmt
                            ' The item at FabIndex is read directly, so BaustellenListe and
                            ' AufzListe need at least as many items as FabListe.
                            Dim FabNrBaustelle As String = CStr(BaustellenListe.Items(FabIndex))
                            If FabNrBaustelle = A6 Then
                                Dim FabNrAufzug As String = CStr(AufzListe.Items(FabIndex))
                                Dim AufzugIndex As Integer = AufzugNummer.FindStringExact(FabNrAufzug)
                                If AufzugIndex >= 0 Then
                                    AufzugNummer.SetSelected(AufzugIndex, True)
                                End If
                            End If
                        End If
                    Next
                    '---'Nov 2018
                    BedienerName.Text = ChipBediener
                    ' The names are written before the company list is reloaded; a read error
                    ' shows "ERROR 04" in the error box.
                    FirmaName.Text = ChipFirma
                    Try
                        Dim myFile As String = "C:\RENVATOR\bin\Firmen.txt"
                        FirmaName.Items.Clear()

                        If System.IO.File.Exists(myFile) = True Then
                            Dim myFileLines As String() = System.IO.File.ReadAllLines(myFile)
                            For Each Zeile1 In myFileLines
                                FirmaName.Items.Add(Zeile1)
                            Next
                            FirmaName.Sorted = True
                        End If

                    Catch ex As Exception
                        Fehlertext.Text = "ERROR 04" & vbNewLine & ex.Message
                        Fehler.Visible = True
                        Fehler.BringToFront()
                    End Try
                End If
            End If 'If Funktion.Text = "0" Then

            ' Clearing the answer text keeps later ticks from parsing the same read again.
            uP_Antworten.Text = ""

            LicBusy2.Visible = False
            Me.Refresh()
            ' Read mode locks the entry fields, leaves the elevator list usable and hands over to
            ' Timer12 after 500 ms. The other modes unlock all fields and show the elevator hint.
            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then '  1 Sekunde  

                GueltigMonat.Enabled = False
                Bis_Tag.Enabled = False
                Bis_Std.Enabled = False
                Bis_Min.Enabled = False
                GueltigJahr.Enabled = False
                Baustellen.Enabled = False
                AufzugNummer.Enabled = True
                FirmaName.Enabled = False
                Label17.Visible = False
                BedienerName.Enabled = False
                Modus.Enabled = False
                DateTimePickerLang.Enabled = False
                AufzgHinweis.Visible = False
                Timer12.Interval = 500
                Timer12.Enabled = True
            Else
                GueltigMonat.Enabled = True
                Bis_Tag.Enabled = True
                Bis_Std.Enabled = True
                Bis_Min.Enabled = True
                GueltigJahr.Enabled = True
                Baustellen.Enabled = True
                AufzugNummer.Enabled = True
                FirmaName.Enabled = True
                BedienerName.Enabled = True
                Modus.Enabled = True
                DateTimePickerLang.Enabled = True
                AufzgHinweis.Visible = True
            End If
            ' Polling ends after every complete read, so another handler has to enable Timer1 for
            ' the next answer.
            Timer1.Enabled = False : Timer1.Stop()

        End If

    End Sub
End Class
