' Writes one card, or chip, over the serial port as a chain of form timers. Each timer polls the
' reply text in uP_Antworten every 100 ms until it finds the acknowledgement of the previous step,
' sends the next field with Send, starts the next timer and stops itself. The order is: end date,
' company name in two parts, operator name in two parts, Baustellen, Mieter_Name, FabrikationsNr
' in four parts, start date, then the "Schreiben" command; when VerlorenBox is visible the chain
' sends UID instead and jumps to completion. Timer12 shows the result and saves the company list,
' and Timer13 waits for the card to be removed and resets. WriteJA_Click opens the port and starts
' the chain, and all steps share state only through the form's controls.
Imports System.IO
Imports System.IO.Ports
Imports System.Management
Imports System.Threading.Thread
Imports System.IO.File


Partial Public Class RALNONO_Writer
    Inherits Form


#Region " Routinen und Code: START INITIALISIEREN im Modus 1, GO & WRITE "

    ''' <summary>
    ''' First step after the mode is acknowledged: it builds the validity end date as
    ''' comma-separated text and sends it, then picks the next timer depending on whether the
    ''' lost-card path (VerlorenBox) is active.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Dim Wochentag As String = ""
        Dim Datum As DateTime
        Dim TagEnde As String
        Dim MonatEnde As String
        Dim StdEnde As String
        Dim MinEnde As String
        Dim JahrEnde As String
        Dim MonatZahl As Integer
        Dim SchreibDat As String
        Dim LaengeLoS As Integer
        Dim LaengeKurz As Integer

        ' Until the reply contains ModusOK, each tick does nothing here, so the timer keeps
        ' polling every interval.
        If uP_Antworten.Text.Contains("ModusOK") = True Then
            ' The weekday is coded with Monday as "0" through Sunday as "6", unlike .NET's
            ' DayOfWeek, where Sunday is 0. In long-term mode this is today's weekday, not the
            ' weekday of the end date.
            Select Case DateTime.Now.DayOfWeek
                Case DayOfWeek.Monday
                    Wochentag = "0"
                Case DayOfWeek.Tuesday
                    Wochentag = "1"
                Case DayOfWeek.Wednesday
                    Wochentag = "2"
                Case DayOfWeek.Thursday
                    Wochentag = "3"
                Case DayOfWeek.Friday
                    Wochentag = "4"
                Case DayOfWeek.Saturday
                    Wochentag = "5"
                Case DayOfWeek.Sunday
                    Wochentag = "6"
            End Select

            ' Long-term mode ends the validity at 23:00 on the day in LetzterTagImMonat of the
            ' chosen month and year. If Modus matches neither mode, nothing is sent, but the chain
            ' still moves on below.
            If Modus.Text = "Langzeit" Or Modus.Text = "Long term" Then
                MonatEnde = GueltigMonat.Text.Trim()
                ' CInt throws on text that is not numeric, so the month box must hold a number
                ' before this tick runs.
                MonatZahl = CInt(GueltigMonat.Text.Trim())
                TagEnde = LetzterTagImMonat.Text
                StdEnde = "23"
                MinEnde = "00"
                ' Format is year,month,day,weekday,hour,minute,0. With a four-digit year,
                ' two-digit month and day, a one-digit weekday and two-digit hour and minute, the
                ' text is 20 characters long.
                SchreibDat = GueltigJahr.Text.Trim() & "," & MonatEnde & "," & TagEnde & "," & Wochentag & "," & StdEnde & "," & MinEnde & ",0"
                ' Appends one underscore for each value from the current length up to 16. A string
                ' of length L ≤ 16 ends at 17 characters; the 20-character date above gets none,
                ' because the loop runs zero times.
                For LaengeLoS = SchreibDat.Length To 16
                    SchreibDat = SchreibDat & "_"
                Next
                Send(SchreibDat)
                BusyW.Refresh()
            End If

            ' Short-term mode takes every end field from the Bis_ boxes and computes the weekday
            ' of that end date.
            If Modus.Text = "Kurzzeit" Or Modus.Text = "Short term" Then
                MonatEnde = Bis_Monat.Text.Trim()
                MonatZahl = CInt(Bis_Monat.Text.Trim())
                TagEnde = Bis_Tag.Text.Trim()
                StdEnde = Bis_Std.Text.Trim()
                MinEnde = Bis_Min.Text
                JahrEnde = Bis_Jahr.Text.Trim()
                ' The string parts are converted implicitly to integers. A non-numeric part or an
                ' impossible date, such as day 31 in a 30-day month, throws here.
                Datum = New DateTime(JahrEnde, MonatEnde, TagEnde)
                Select Case Datum.DayOfWeek
                    Case DayOfWeek.Monday
                        Wochentag = "0"
                    Case DayOfWeek.Tuesday
                        Wochentag = "1"
                    Case DayOfWeek.Wednesday
                        Wochentag = "2"
                    Case DayOfWeek.Thursday
                        Wochentag = "3"
                    Case DayOfWeek.Friday
                        Wochentag = "4"
                    Case DayOfWeek.Saturday
                        Wochentag = "5"
                    Case DayOfWeek.Sunday
                        Wochentag = "6"
                End Select
                SchreibDat = JahrEnde & "," & MonatEnde & "," & TagEnde & "," & Wochentag & "," & StdEnde & "," & MinEnde & ",0"
                For LaengeKurz = SchreibDat.Length To 16
                    SchreibDat = SchreibDat & "_"
                Next
                Send(SchreibDat)
                BusyW.Refresh()
            End If

            ' With VerlorenBox visible the company and name fields are skipped, and Timer20 sends
            ' the UID instead.
            If VerlorenBox.Visible = True Then
                Timer20.Interval = 100
                Timer20.Enabled = True
                Timer2.Enabled = False
                Timer2.Stop()
            Else
                Timer3.Interval = 100
                Timer3.Enabled = True
                Timer2.Enabled = False
                Timer2.Stop()
            End If
        End If

        ' On the lost-card path the card-detected reply alone starts Timer20, without waiting for
        ' ModusOK.
        If uP_Antworten.Text.Contains("KarteAuflegenKarteErkannt") = True And VerlorenBox.Visible = True Then
            Timer20.Interval = 100
            Timer20.Enabled = True
            Timer2.Enabled = False
            Timer2.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After GueltigOK, sends the first 16 characters of the company name.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Dim Firma1 As String
        If uP_Antworten.Text.Contains("GueltigOK") = True Then
            ' A name longer than 16 characters is cut to exactly 16 untrimmed characters with no
            ' padding; Timer4 sends the rest.
            If FirmaName.Text.Length > 16 Then
                Firma1 = FirmaName.Text.Substring(0, 16)
            Else
                Firma1 = FirmaName.Text.Trim()
                Dim i As Integer
                Dim Laenge As Integer
                Laenge = Firma1.Length
                ' Shorter names are trimmed and filled with underscores to 17 characters, so "ABC"
                ' gets 14 underscores.
                For i = Laenge To 16
                    Firma1 = Firma1 & "_"
                Next
            End If

            Send(Firma1)
            BusyW.Refresh()
            Timer4.Interval = 100
            Timer4.Enabled = True
            Timer3.Enabled = False
            Timer3.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Lost-card step: sends the UID text instead of the company, name and serial fields, then goes
    ''' straight to the completion check in Timer12.
    ''' </summary>
    Private Sub Timer20_Tick(sender As Object, e As EventArgs) Handles Timer20.Tick
        Dim UID_Nr As String
        ' VB's And binds tighter than Or, so this is ModusOK, or the card-detected reply while
        ' VerlorenBox is visible.
        If uP_Antworten.Text.Contains("ModusOK") = True Or VerlorenBox.Visible = True And uP_Antworten.Text.Contains("KarteAuflegenKarteErkannt") = True Then
            If UID.Text.Length > 16 Then
                UID_Nr = UID.Text.Substring(0, 16)
            Else
                UID_Nr = UID.Text.Trim()
                Dim i As Integer
                Dim Laenge As Integer
                Laenge = UID_Nr.Length
                For i = Laenge To 16
                    UID_Nr = UID_Nr & "_"
                Next
            End If
            Send(UID_Nr)
            BusyW.Refresh()
        End If
        ' Timer12 is armed and this timer stopped on the first tick, whether or not the condition
        ' above held, so this step never waits for its reply.
        Timer12.Interval = 100
        Timer12.Enabled = True
        Timer20.Enabled = False
        Timer20.Stop()
    End Sub
    ''' <summary>
    ''' After Firma1OK, sends the second part of the company name.
    ''' </summary>
    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        Dim Firma2 As String
        If uP_Antworten.Text.Contains("Firma1OK") = True Then
            If FirmaName.Text.Length > 16 Then
                ' The remainder from index 16 is trimmed and padded. If it is still longer than
                ' 16, the loop runs zero times and it is sent whole: a 40-character name sends 24
                ' characters here.
                Firma2 = FirmaName.Text.Substring(16)
                Firma2 = Firma2.Trim()
                Dim i As Integer
                Dim Laenge As Integer
                Laenge = Firma2.Length
                For i = Laenge To 16
                    Firma2 = Firma2 & "_"
                Next
            Else
                ' Names of 16 characters or fewer send only the underscore literal as the second
                ' part.
                Firma2 = "________________"
            End If
            Send(Firma2)
            BusyW.Refresh()
            Timer5.Interval = 100
            Timer5.Enabled = True
            Timer4.Enabled = False
            Timer4.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After Firma2OK, sends the first part of BedienerName, cut or padded by the same rule as the
    ''' first company part.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick
        Dim Bediener1 As String
        If uP_Antworten.Text.Contains("Firma2OK") = True Then
            If BedienerName.Text.Length > 16 Then
                Bediener1 = BedienerName.Text.Substring(0, 16)
            Else
                Bediener1 = BedienerName.Text.Trim()
                Dim i As Integer
                Dim Laenge As Integer
                Laenge = Bediener1.Length
                For i = Laenge To 16
                    Bediener1 = Bediener1 & "_"
                Next
            End If
            Send(Bediener1)
            BusyW.Refresh()
            Timer6.Interval = 100
            Timer6.Enabled = True
            Timer5.Enabled = False
            Timer5.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After Bediener1OK, sends the operator name from index 16 on, trimmed and padded, or the
    ''' underscore literal for short names.
    ''' </summary>
    Private Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        Dim Bediener2 As String
        Dim i As Integer
        Dim Laenge As Integer
        If uP_Antworten.Text.Contains("Bediener1OK") = True Then
            Bediener2 = ""
            If BedienerName.Text.Length > 16 Then
                Bediener2 = BedienerName.Text.Substring(16)
                Bediener2 = Bediener2.Trim()
                Laenge = Bediener2.Length
                For i = Laenge To 16
                    Bediener2 = Bediener2 & "_"
                Next
            Else
                Bediener2 = "________________"
            End If
            Send(Bediener2)
            BusyW.Refresh()
            Timer7.Interval = 100
            Timer7.Enabled = True
            Timer6.Enabled = False
            Timer6.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After Bediener2OK, sends Baustellen, cut to 16 characters if longer.
    ''' </summary>
    Private Sub Timer7_Tick(sender As Object, e As EventArgs) Handles Timer7.Tick
        Dim Baustelle As String
        Dim i As Integer
        Dim Laenge As Integer
        Dim Laenge1 As Integer
        If uP_Antworten.Text.Contains("Bediener2OK") = True Then
            ' Unlike the company and operator parts, the cut 16 characters are trimmed and then
            ' padded, so trailing spaces become underscores and the result is 17 characters.
            If Baustellen.Text.Length > 16 Then
                Baustelle = Baustellen.Text.Substring(0, 16)
                Baustelle = Baustelle.Trim()
                Laenge = Baustelle.Length
                For i = Laenge To 16
                    Baustelle = Baustelle & "_"
                Next
            Else
                Baustelle = Baustellen.Text.Trim()
                Laenge1 = Baustelle.Length
                For i = Laenge1 To 16
                    Baustelle = Baustelle & "_"
                Next
            End If
            Send(Baustelle)
            BusyW.Refresh()
            Timer8.Interval = 100
            Timer8.Enabled = True
            Timer7.Enabled = False
            Timer7.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After BaustelleOK, sends Mieter_Name, cut to 16 characters, trimmed and padded like
    ''' Baustellen; the next step waits for MieterOK.
    ''' </summary>
    Private Sub Timer8_Tick(sender As Object, e As EventArgs) Handles Timer8.Tick
        Dim Baustelle1 As String
        Dim i As Integer
        Dim Laenge As Integer
        Dim Laenge1 As Integer
        If uP_Antworten.Text.Contains("BaustelleOK") = True Then
            If Mieter_Name.Text.Length > 16 Then
                Baustelle1 = Mieter_Name.Text.Substring(0, 16)
                Baustelle1 = Baustelle1.Trim()
                Laenge = Baustelle1.Length
                For i = Laenge To 16
                    Baustelle1 = Baustelle1 & "_"
                Next
            Else
                Baustelle1 = Mieter_Name.Text.Trim()
                Laenge1 = Baustelle1.Length
                For i = Laenge1 To 16
                    Baustelle1 = Baustelle1 & "_"
                Next
            End If

            Send(Baustelle1)
            BusyW.Refresh()
            Timer9.Interval = 100
            Timer9.Enabled = True
            Timer8.Enabled = False
            Timer8.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After MieterOK, sends the first 16 characters of FabrikationsNr. WriteJA_Click sets that box
    ''' to "-", so unless it is edited, "-" plus 16 underscores goes out.
    ''' </summary>
    Private Sub Timer9_Tick(sender As Object, e As EventArgs) Handles Timer9.Tick
        Dim Nummer As String
        If uP_Antworten.Text.Contains("MieterOK") = True Then
            If FabrikationsNr.Text.Length > 16 Then
                Nummer = FabrikationsNr.Text.Substring(0, 16)
            Else
                Nummer = FabrikationsNr.Text.Trim()
                Dim i As Integer
                Dim Laenge As Integer
                Laenge = Nummer.Length
                For i = Laenge To 16
                    Nummer = Nummer & "_"
                Next
            End If
            Send(Nummer)
            BusyW.Refresh()
            Timer10.Interval = 100
            Timer10.Enabled = True
            Timer9.Enabled = False
            Timer9.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After Nummer1OK, sends the second 16-character block of FabrikationsNr.
    ''' </summary>
    Private Sub Timer10_Tick(sender As Object, e As EventArgs) Handles Timer10.Tick
        Dim Nummer As String
        Dim i As Integer
        Dim Laenge As Integer
        If uP_Antworten.Text.Contains("Nummer1OK") = True Then
            ' Above 32 characters, the text from index 16 is always longer than 16, so characters
            ' 17 to 32 are sent as a 16-character block without padding.
            If FabrikationsNr.Text.Length > 32 Then
                Nummer = FabrikationsNr.Text.Substring(16)
                If Nummer.Length > 16 Then
                    Nummer = FabrikationsNr.Text.Substring(16, 16)
                Else
                    Nummer = Nummer.Trim()
                    Laenge = Nummer.Length
                    For i = Laenge To 16
                        Nummer = Nummer & "_"
                    Next
                End If
            Else
                ' For 17 to 32 characters, the remainder from index 16 is padded without trimming;
                ' a 20-character number sends 4 characters plus 13 underscores.
                If FabrikationsNr.Text.Length > 16 And FabrikationsNr.Text.Length <= 32 Then
                    Nummer = FabrikationsNr.Text.Substring(16)
                    Nummer = Nummer
                    Laenge = Nummer.Length
                    For i = Laenge To 16
                        Nummer = Nummer & "_"
                    Next
                Else
                    ' A number of 16 characters or fewer has no second block, so only underscores
                    ' are sent.
                    Nummer = "________________"
                End If
            End If
            Send(Nummer)
            BusyW.Refresh()
            Timer17.Interval = 100
            Timer17.Enabled = True
            Timer10.Enabled = False
            Timer10.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After Nummer2OK, sends the third block, characters 33 to 48, by the same cases with limits
    ''' 32 and 48.
    ''' </summary>
    Private Sub Timer17_Tick(sender As Object, e As EventArgs) Handles Timer17.Tick
        Dim Nummer As String
        Dim i As Integer
        Dim Laenge As Integer
        If uP_Antworten.Text.Contains("Nummer2OK") = True Then
            If FabrikationsNr.Text.Length > 48 Then
                Nummer = FabrikationsNr.Text.Substring(32)
                If Nummer.Length > 16 Then
                    Nummer = FabrikationsNr.Text.Substring(32, 16)
                Else
                    Nummer = Nummer.Trim()
                    Laenge = Nummer.Length
                    For i = Laenge To 16
                        Nummer = Nummer & "_"
                    Next
                End If
            Else
                If FabrikationsNr.Text.Length > 32 And FabrikationsNr.Text.Length <= 48 Then
                    Nummer = FabrikationsNr.Text.Substring(32)
                    Nummer = Nummer
                    Laenge = Nummer.Length
                    For i = Laenge To 16
                        Nummer = Nummer & "_"
                    Next
                Else
                    Nummer = "________________"
                End If
            End If

            Send(Nummer)
            BusyW.Refresh()
            Timer18.Interval = 100
            Timer18.Enabled = True
            Timer17.Enabled = False
            Timer17.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After Nummer3OK, sends the fourth block, characters 49 to 64, with limits 48 and 64.
    ''' </summary>
    Private Sub Timer18_Tick(sender As Object, e As EventArgs) Handles Timer18.Tick
        Dim Nummer As String
        Dim i As Integer
        Dim Laenge As Integer
        If uP_Antworten.Text.Contains("Nummer3OK") = True Then
            ' Above 64 characters, the text from index 16 is longer than 16, so the branch always
            ' takes Substring(48, 16).
            If FabrikationsNr.Text.Length > 64 Then
                Nummer = FabrikationsNr.Text.Substring(16)
                If Nummer.Length > 16 Then
                    Nummer = FabrikationsNr.Text.Substring(48, 16)
                Else
                    Nummer = Nummer.Trim()
                    Laenge = Nummer.Length
                    For i = Laenge To 16
                        Nummer = Nummer & "_"
                    Next
                End If
            Else
                If FabrikationsNr.Text.Length > 48 And FabrikationsNr.Text.Length <= 64 Then
                    Nummer = FabrikationsNr.Text.Substring(48)
                    Nummer = Nummer
                    Laenge = Nummer.Length
                    For i = Laenge To 16
                        Nummer = Nummer & "_"
                    Next
                Else
                    Nummer = "________________"
                End If
            End If
            Send(Nummer)
            BusyW.Refresh()
            Timer19.Interval = 100
            Timer19.Enabled = True
            Timer18.Enabled = False
            Timer18.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After Nummer4OK, sends the validity start date, built from the Ab_ boxes in the same format
    ''' as the short-term end date.
    ''' </summary>
    Private Sub Timer19_Tick(sender As Object, e As EventArgs) Handles Timer19.Tick
        Dim Wochentag As String = ""
        Dim Datum As DateTime
        Dim TagAb As String
        Dim MonatAb As String
        Dim StdAb As String
        Dim MinAb As String
        Dim JahrAb As String
        Dim MonatZahl As Integer
        Dim SchreibDat As String
        Dim LaengeLoS As Integer
        If uP_Antworten.Text.Contains("Nummer4OK") = True Then
            TagAb = "30"
            SchreibDat = ""
            ' Long-term mode has no start date. SchreibDat stays empty, and the loop below turns
            ' it into 17 underscores, since it runs from 0 to 16.
            If Modus.Text = "Langzeit" Or Modus.Text = "Long term" Then
            Else
                MonatAb = Ab_Monat.Text.Trim()
                MonatZahl = CInt(Ab_Monat.Text.Trim())
                TagAb = AB_Tag.Text.Trim()
                StdAb = AB_Std.Text.Trim()
                MinAb = Ab_Min.Text
                JahrAb = Ab_Jahr.Text.Trim()
                Datum = New DateTime(JahrAb, MonatAb, TagAb)
                Select Case Datum.DayOfWeek
                    Case DayOfWeek.Monday
                        Wochentag = "0"
                    Case DayOfWeek.Tuesday
                        Wochentag = "1"
                    Case DayOfWeek.Wednesday
                        Wochentag = "2"
                    Case DayOfWeek.Thursday
                        Wochentag = "3"
                    Case DayOfWeek.Friday
                        Wochentag = "4"
                    Case DayOfWeek.Saturday
                        Wochentag = "5"
                    Case DayOfWeek.Sunday
                        Wochentag = "6"
                End Select
                SchreibDat = JahrAb & "," & MonatAb & "," & TagAb & "," & Wochentag & "," & StdAb & "," & MinAb & ",0"
            End If

            For LaengeLoS = SchreibDat.Length To 16
                SchreibDat = SchreibDat & "_"
            Next
            Send(SchreibDat)
            BusyW.Refresh()
            Timer11.Interval = 100
            Timer11.Enabled = True
            Timer19.Enabled = False
            Timer19.Stop()
        End If
    End Sub
    ''' <summary>
    ''' After GueltAbOK, sends the write command, then samples the reply once for an error flag read
    ''' by Timer12.
    ''' </summary>
    Private Sub Timer11_Tick(sender As Object, e As EventArgs) Handles Timer11.Tick
        If uP_Antworten.Text.Contains("GueltAbOK") = True Then
            Send("Schreiben")
            ' Blocks the UI thread for one second before the single check for FehlerAnPC. A later
            ' error reply is still seen by Timer12's condition, but does not set the flag.
            Sleep(1000)
            RFID_Schreibfehler.Text = "0"
            ' RFID_Schreibfehler is "1" only if FehlerAnPC is already in the reply text at this
            ' moment; Timer12 uses it to choose the error panel.
            If uP_Antworten.Text.Contains("FehlerAnPC") = True Then
                RFID_Schreibfehler.Text = "1"
            End If
            Timer12.Interval = 100
            Timer12.Enabled = True
            Timer11.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Completion step, reached from Timer11 after a write, or from Timer20 on the lost-card path.
    ''' It hides the busy indicator, saves the company list, shows the done controls and, on a
    ''' flagged error, the enlarged error panel.
    ''' </summary>
    Private Sub Timer12_Tick(sender As Object, e As EventArgs) Handles Timer12.Tick
        ' A write ends with the writer's Fertig or FehlerAnPC. A read has no such answer.
        If uP_Antworten.Text.Contains("Fertig") = True Or uP_Antworten.Text.Contains("FehlerAnPC") = True Or KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
            Dim FirmenDatei As String
            BusyW.Visible = False

            ' The success text is set in every case, including when the error flag is "1".
            uP_Antworten.Text = "Alles geschrieben"
            If Sprache.Text = "E" Then
                uP_Antworten.Text = "Chip is written"
            End If

            ' The company list is saved only outside the lost-card path and only if it has items;
            ' the file is deleted and rewritten with one item per CRLF-ended line.
            If VerlorenBox.Visible = False Then
                FirmenDatei = "C:\RENVATOR\bin\Firmen.txt"
                If Me.FirmaName.Items.Count > 0 Then
                    If Exists(FirmenDatei) Then
                        System.IO.File.Delete(FirmenDatei)
                    End If
                    For Each _item As Object In Me.FirmaName.Items
                        AppendAllText(FirmenDatei, CStr(_item))
                        AppendAllText(FirmenDatei, vbCrLf)
                    Next

                End If
            End If

            fuenf.Visible = True
            Fertig.Visible = True
            Abbruch.Visible = False
            ' The flag is only set by Timer11, so on the lost-card or read path it keeps whatever
            ' value it had before.
            If RFID_Schreibfehler.Text = "1" Then
                Fehlertext.Text = "FEHLER BEIM SCHREIBEN DES RFID-CHIP'S" & vbCrLf & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Die Daten konnten NICHT auf den RFID-Chip geschrieben werden." & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Bitte beachten Sie die Spezifikation der RFID-Chip's." & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Es sind nur Chips beschreibbar, welche " & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "1 Kbyte Speicherplatz zur Verfügung stellen." & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Bitte beachten Sie die Dokumentation Kapitel:" & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "RFID-Karten: WELCHE CHIP’s und Karten benötigt das RALNONO" & vbCrLf & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Sollten die richtigen Chip's/Karten verwendet werden," & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "so könnte der Chip außerhalb, oder im Grenzbereich" & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "der Markierung zum Auflegen positioniert sein." & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Bitte positionieren Sie den Chip mittig, innerhalb der Markierung" & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "und achten Sie darauf, dass der Chip nicht verrutscht." & vbCrLf & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Sollte alles in Ordnung sein, so versuchen Sie bitte" & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "ein erneutes Beschreiben des Chip's." & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Schlägt auch dieses fehl, so kontaktieren Sie bitte" & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Ihren Ansprechpartner bei RENVATOR-Süß GmbH, um ein" & vbCrLf
                Fehlertext.Text = Fehlertext.Text & "Ersatzgerät anzufordern." & vbCrLf

                ' Enlarges and moves the error panel to fit the long text; Button1_Click restores
                ' these exact sizes when the panel is closed.
                Fehler.Left = 150
                Fehler.Width = 750
                Fehler.Height = 500
                Fehlertext.Width = 740
                Fehlertext.Height = 420
                Button1.Top = 460
                Fehler.Visible = True
                Fehler.BringToFront()
            End If
            Me.Refresh()
            ' Timer13 then polls for the card to be removed.
            Timer13.Interval = 100
            Timer13.Enabled = True
            Timer12.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Shows the finished controls in read mode, and once the reply reports the card removed,
    ''' resets the screen and stops the write chain.
    ''' </summary>
    Private Sub Timer13_Tick(sender As Object, e As EventArgs) Handles Timer13.Tick
        If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
            fuenf.Visible = True
            Fertig.Visible = True
            Abbruch.Visible = False
            AufzgHinweis.Visible = False
            If NurRENVATORWartungspersonal.Visible = True Then
                NurRENVATOR.Left = Leerkarte.Left
                NurRENVATOR.Visible = True
                Me.Refresh()
            End If
        End If

        ' Until KarteEntfernt appears, this timer keeps ticking, and in read mode it re-applies
        ' the visibility settings above on each tick.
        If uP_Antworten.Text.Contains("KarteEntfernt") = True Then
            ' With Funktion "0" the Yes/No buttons for writing another card are shown; otherwise
            ' the done controls and the write button are hidden.
            If Funktion.Text = "0" Then
                sechs.Visible = True
                WriteJA.Visible = True
                WriteNein.Visible = True
            Else
                fuenf.Visible = False
                Fertig.Visible = False
                KarteSchreiben.Visible = False
            End If
            RFIDSchreibenToolStripMenuItem.Enabled = True

            ' Stops Timer1 to Timer13, itself included, so no pending step can send after the card
            ' has gone.
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer3.Enabled = False
            Timer4.Enabled = False
            Timer5.Enabled = False
            Timer6.Enabled = False
            Timer7.Enabled = False
            Timer8.Enabled = False
            Timer9.Enabled = False
            Timer10.Enabled = False
            Timer11.Enabled = False
            Timer12.Enabled = False
            Timer13.Enabled = False
            Timer1.Stop()
            Timer2.Stop()
            Timer3.Stop()
            Timer4.Stop()
            Timer5.Stop()
            Timer6.Stop()
            Timer7.Stop()
            Timer8.Stop()
            Timer9.Stop()
            Timer10.Stop()
            Timer11.Stop()
            Timer12.Stop()
            Timer13.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Started by Timer1 once a function chip is written. When the chip is taken away it ends the run
    ''' as Timer13 does for a chip that is not a user-data chip, and stops itself.
    ''' </summary>
    Private Sub Timer14_Tick(sender As Object, e As EventArgs) Handles Timer14.Tick
        If uP_Antworten.Text.Contains("KarteEntfernt") = True Then
            ' Reuses Timer13's reset. That reset does not stop Timer14, hence the Stop after it.
            Timer13_Tick(sender, e)
            Timer14.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Starts a new card: it hides and clears the form, checks the COM ports, opens the port, sends
    ''' the start command for read or write and starts Timer1.
    ''' </summary>
    Private Sub WriteJA_Click(sender As Object, e As EventArgs) Handles WriteJA.Click
        Dim PortErgebnis As Integer
        Dim i As Integer

        Label44.Visible = False
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False
        Pruefe1.Visible = False

        ' An index of -1 clears the hour and minute selections, so old times are not reused for
        ' the next card.
        AB_Std.SelectedIndex = -1
        Ab_Min.SelectedIndex = -1
        Bis_Std.SelectedIndex = -1
        Bis_Min.SelectedIndex = -1


        Label9.Visible = False
        WartungAlleAufzuege.Checked = False
        NurRENVATORWartungspersonal.Visible = False
        WartungAlleAufzuege.Visible = False
        FabrikationsNr.Visible = False
        Aufruf.Text = "0"
        KarteBeschreiben.Visible = False
        fuenf.Visible = False
        Fertig.Visible = False
        sechs.Visible = False
        WriteNein.Visible = False
        WriteJA.Visible = False
        Achtung.Visible = False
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
        NurRENVATORWartungspersonal.Visible = False
        WartungAlleAufzuege.Visible = False

        AufzugNummer.Visible = False
        AufzgHinweis.Visible = False
        KarteBeschreiben.Visible = False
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
        Leerkarte.Visible = False
        Abbruch.Visible = True
        KurzZt.Visible = False
        Label25.Visible = False

        ' The serial number field restarts as "-", which is what Timer9 sends unless the user
        ' enters a number.
        FabrikationsNr.Text = "-"
        FirmaName.Text = ""
        BedienerName.Text = ""
        Modus.Text = ""
        uP_Read.Text = ""


        ' Only a result of 10 opens the port and continues. Any other result leaves the form
        ' hidden with the cancel controls visible and keeps the list selections.
        PortErgebnis = UntersucheComPorts(1)

        If PortErgebnis = 10 Then
            einsOK.Visible = True
            OeffneComPort(USB_ComPort.Text)
            ' The button's caption, in German or English, chooses between a read start (True) and
            ' a write start (False). Any other caption opens the port but sends no start command.
            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                SendeStartbefehl(True)
            Else
                If KarteSchreiben.Text = "Karte beschreiben" Or KarteSchreiben.Text = "Write chip" Then
                    SendeStartbefehl(False)
                End If
            End If

            VonESP32gesendet.Text = ""
            zwei.Visible = True
            VonESP32gesendet.Visible = True
            Me.Refresh()
            ' Resets the marker read under that name before Timer1 is started.
            Timer1IstBereitsAktiv.Text = "0"
            Timer1.Interval = 100
            Timer1.Enabled = True
        Else
            Exit Sub
        End If

        einsAbbruch2.Visible = False

        ' Clears every selection in AufzugNummer, one item at a time.
        For i = 0 To AufzugNummer.Items.Count() - 1
            AufzugNummer.SetSelected(i, False)
        Next
    End Sub
    ''' <summary>
    ''' Declines writing another card: it hides the input controls, clears the time selections and
    ''' the AufzugNummer selections, and closes the port.
    ''' </summary>
    Private Sub WriteNein_Click(sender As Object, e As EventArgs) Handles WriteNein.Click
        Dim i As Integer

        Label44.Visible = False
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False
        Pruefe1.Visible = False

        AB_Std.SelectedIndex = -1
        Ab_Min.SelectedIndex = -1
        Bis_Std.SelectedIndex = -1
        Bis_Min.SelectedIndex = -1


        KarteSchreiben.Visible = False
        Leerkarte.Visible = False
        Aufruf.Text = "0"
        Label9.Visible = False
        WartungAlleAufzuege.Checked = False
        NurRENVATORWartungspersonal.Visible = False
        FabrikationsNr.Visible = False
        WartungAlleAufzuege.Visible = False
        KurzZt.Visible = False
        Label25.Visible = True
        ' Closing only when open avoids the exception that Close on a closed port would not raise,
        ' and frees the port for the next run's UntersucheComPorts check.
        If SerialPort1.IsOpen Then SerialPort1.Close()

        For i = 0 To AufzugNummer.Items.Count() - 1
            AufzugNummer.SetSelected(i, False)
        Next
    End Sub
    ''' <summary>
    ''' Closes the error panel and restores the small size and position that Timer12 changed when it
    ''' showed a write error.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Fehler.Left = 728
        Fehler.Width = 401
        Fehler.Height = 233
        Fehlertext.Width = 389
        Fehlertext.Height = 157
        Button1.Top = 190

        Fehlertext.Text = ""
        Fehler.Visible = False
    End Sub
#End Region

End Class
