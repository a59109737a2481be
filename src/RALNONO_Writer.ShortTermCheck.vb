' Checks a start and end period entered on the form before a chip may be written, and keeps the
' date combo boxes in step with the date pickers. Pruefe2_Click runs its checks in a fixed order
' and leaves at the first failure. Most failures show the Fehler panel with text in German, or in
' English when Sprache.Text is "E"; date parse failures use a message box instead.
' KarteBeschreiben is shown only when every check passes, and every picker or combo change handler
' hides it again, so any edit forces a new check before writing. ModusLang_Click switches to the
' long-term layout and seeds DateTimePickerLang, whose handler fills the start fields and the
' validity fields.
Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks run in this order: building site, hoist selection, each start field, each end field,
    ''' the real start and end timestamps, start before end, end in the future, reuse of the card
    ''' id, and finally the license end read from RichTextBox1. Each check exits on failure, so a
    ''' later check can assume every earlier one passed.
    ''' </summary>
    Private Sub Pruefe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pruefe2.Click
        '--- Prueft die übergebenen werte.

        Label9.Visible = True
        FabrikationsNr.Visible = True

        Achtung.Visible = False
        Fehler.Visible = False

        Dim AKTUELL, AB_DatumZeit, BIS_DatumZeit As DateTime
        Dim AB_Datum, BIS_Datum As DateTime
        Dim DifBIS_AKTUELL, DifBIS_AB As Double
        Dim Pruef_UID, FirmaBediener As String

        Dim RALNONO_Aut_Jahr, RALNONO_Aut_Mon, RALNONO_Aut_Tag As String
        Dim RALNONO_Aut_Std, RALNONO_Aut_Min As String

        Dim SAP_Nr2 As String

        Dim pflicht As Boolean = True

        Dim Error1 As Boolean = False
        Dim Sicher As DialogResult

        Dim Frage1 As String

        Dim B As Object

        Dim ex1 As Exception
        Dim ex2 As Exception

        Dim ab_Datum_Zeit_String As String
        Dim bis_Datum_Zeit_String As String

        Dim Bis_Monat_Wert, Bis_Jahr_Wert As String

        Dim ex4 As Exception
        Dim ex5 As Exception

        Dim diff As TimeSpan

        Dim SplPReVA() As String


        Dim BaustellenIDString As String = Baustellen.Text

        ' FindStringExact returns -1 when the typed text matches no list entry as a whole, so a
        ' site typed by hand fails here even when it is the start of a real entry.
        Dim Baust_Offset As Integer = Baustellen.FindStringExact(BaustellenIDString)

        If Baust_Offset < 0 Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Baustelle: " & BaustellenIDString & System.Environment.NewLine _
            & "ist unbekannt." & System.Environment.NewLine _
            & "Bitte aus der Liste selektieren." & System.Environment.NewLine _
            & "NICHT manuell eintragen."

            ' The German text is set first and replaced only when Sprache.Text is exactly "E"; any
            ' other value keeps German. Every message below follows this pattern.
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
                & "Building site: " & BaustellenIDString & System.Environment.NewLine _
                & "is unknown." & System.Environment.NewLine _
                & "Please SELECT one from the list." & System.Environment.NewLine _
                & "Do NOT type a manual entry."
            End If

            ' Each error path places the Fehler panel, brings it in front of other controls and
            ' refreshes the form so it paints at once, then hides KarteBeschreiben so no chip can
            ' be written after a failed check.
            Fehler.Left = 510
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        'Prüfung ob Aufzug angewählt wurde
        For Each B In AufzugNummer.SelectedItems

            ' pflicht starts True and any selected entry in AufzugNummer clears it; with nothing
            ' selected the loop body never runs and the error below fires.
            pflicht = False
        Next

        If pflicht = True Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "mindestens einen Aufzug"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select at least one hoist."

            End If
            Fehler.Left = 510
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        'Pflichteinga überprüfen .
        '-------------------------------------------------------------------------
        'AB MONAT, JAHR, ETC.....

        If Ab_Monat.Text = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "einen AB MONAT"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a month"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        ' Year and month are compared untrimmed, while day, hour and minute use Trim, so a day of
        ' only blanks counts as empty. Year, month and day are overwritten from the date pickers
        ' once all fields pass.
        If Ab_Jahr.Text = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "das AB JAHR"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a year"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        If AB_Tag.Text.Trim = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "einen AB TAG"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a day"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        ' Hour and minute are the only timestamp parts not taken from the date pickers further
        ' down, so this check, the one for minutes and the exact parse below are what guard them.
        If AB_Std.Text.Trim = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "eine AB STUNDE"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select an hour"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        If Ab_Min.Text.Trim = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "eine AB MINUTE"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a minute"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If
        '-------------------------------------------------------------------------
        'BIS MONAT, JAHR, ETC......

        If Bis_Monat.Text = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "einen BIS MONAT"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a month"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        If Bis_Jahr.Text = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "das BIS JAHR"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a year"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        ' The end fields repeat the start checks in the same order, so a missing start field is
        ' reported before any missing end field.
        If Bis_Tag.Text.Trim = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "einen BIS TAG"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a day"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        If Bis_Std.Text.Trim = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "eine BIS STUNDE"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select an hour"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If

        If Bis_Min.Text.Trim = "" Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Bitte selektieren sie" & System.Environment.NewLine _
            & "eine BIS MINUTE"
            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
           & "Please select a minute"

            End If
            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If


        '-------------------------------------------------------------------
        'AB und BIS Zeitstemel prüfen ----------------------------------------
        '-------------------------------------------------------------------

        'Datum in AB_ .. . liegt im Kalender (keine illegalen Eingaben als Datum)
        AB_Datum = DateTimePickerAB.Value

        ' Both picker values are read before the combos are overwritten, so the timestamps built
        ' below use the picker dates and any day typed into the combos is discarded here.
        BIS_Datum = DateTimePickerBIS.Value

        'Die AB Zeit und der Bis Zeit Cobo's werden aktualisisert.

        Ab_Jahr.Text = AB_Datum.ToString("yyyy")
        ' "MM" and "dd" pad to two digits, for example month 3 becomes "03", which the exact parse
        ' pattern further down needs.
        Ab_Monat.Text = AB_Datum.ToString("MM")
        AB_Tag.Text = AB_Datum.ToString("dd")

        Bis_Jahr.Text = BIS_Datum.ToString("yyyy")
        Bis_Monat.Text = BIS_Datum.ToString("MM")
        Bis_Tag.Text = BIS_Datum.ToString("dd")


        'RICHTIG Prüfung 1

        RALNONO_Aut_Mon = Ab_Monat.Text.Trim
        RALNONO_Aut_Tag = AB_Tag.Text.Trim

        RALNONO_Aut_Std = AB_Std.Text.Trim
        RALNONO_Aut_Min = Ab_Min.Text

        RALNONO_Aut_Jahr = Ab_Jahr.Text.Trim

        Try
            ' The string parts are converted implicitly to the Integer arguments; a non-numeric
            ' part, or an impossible date such as day 31 in month 4, throws and is caught below.
            AKTUELL = New System.DateTime(RALNONO_Aut_Jahr, RALNONO_Aut_Mon, RALNONO_Aut_Tag)
        Catch ex1
            ' A failed date is reported by a modal message box rather than the Fehler panel, and
            ' the method returns.
            If Sprache.Text = "E" Then
                MessageBox.Show("Start-Date is not valid." & System.Environment.NewLine _
                           & "Please correct your entries", "INVALID DATE",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else

                MessageBox.Show("Es wurde ein ungültiges Start-Datum eingegeben." & System.Environment.NewLine _
                      & "Bitte korrigieren sie", "UNGÜLTIGES DATUM",
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Exit Sub

        End Try



        'RICHTIG Prüfung 2

        ab_Datum_Zeit_String = RALNONO_Aut_Jahr + "-" + RALNONO_Aut_Mon + "-" + RALNONO_Aut_Tag + " " + RALNONO_Aut_Std + ":" + RALNONO_Aut_Min


        Try
            ' The string is joined as year-month-day hour:minute, for example "03", "05", "07" and
            ' "30" give "<year>-03-05 07:30". HH and mm take exactly two digits each, so an hour
            ' given as 7 instead of 07 throws here.
            AB_DatumZeit = DateTime.ParseExact(ab_Datum_Zeit_String,
                              "yyyy-MM-dd HH:mm",
                              Nothing)

        Catch ex2
            If Sprache.Text = "E" Then
                MessageBox.Show("Start-Date or Start-Time is not valid." & System.Environment.NewLine _
                           & "Please correct your entries", "INVALID TIMESTAMP",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else

                MessageBox.Show("Ungültiges Start-Datum, oder Start-Uhrzeit eingegeben." & System.Environment.NewLine _
                        & "Bitte korrigieren sie", "UNGÜLTIGES ZEITSTEMPEL",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            KarteBeschreiben.Visible = False
            Exit Sub

        End Try


        'RICHTIG Prüfung 3
        RALNONO_Aut_Mon = Bis_Monat.Text.Trim
        RALNONO_Aut_Tag = Bis_Tag.Text.Trim
        RALNONO_Aut_Std = Bis_Std.Text.Trim
        RALNONO_Aut_Min = Bis_Min.Text
        ' The same variables are reused for the end values; the start values have already been
        ' turned into AB_DatumZeit.
        RALNONO_Aut_Jahr = Bis_Jahr.Text.Trim


        Try
            ' Same calendar check as for the start, now on the end date.
            AKTUELL = New System.DateTime(RALNONO_Aut_Jahr, RALNONO_Aut_Mon, RALNONO_Aut_Tag)

        Catch ex4
            If Sprache.Text = "E" Then
                MessageBox.Show("End-Date is not valid." & System.Environment.NewLine _
                           & "Please correct your entries", "INVALID DATE",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else

                MessageBox.Show("Es wurde ein ungültiges End-Datum eingegeben." & System.Environment.NewLine _
                      & "Bitte korrigieren sie", "UNGÜLTIGES DATUM",
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


            Exit Sub

        End Try



        'RICHTIG Prüfung 4
        bis_Datum_Zeit_String = RALNONO_Aut_Jahr + "-" + RALNONO_Aut_Mon + "-" + RALNONO_Aut_Tag + " " + RALNONO_Aut_Std + ":" + RALNONO_Aut_Min



        Try
            ' Same exact pattern as for the start; a one-digit end hour or minute fails here as
            ' well.
            BIS_DatumZeit = DateTime.ParseExact(bis_Datum_Zeit_String,
                              "yyyy-MM-dd HH:mm",
                              Nothing)

        Catch ex5
            If Sprache.Text = "E" Then
                MessageBox.Show("End-Date or End-Time is not valid." & System.Environment.NewLine _
                           & "Please correct your entries", "INVALID TIMESTAMP",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else

                MessageBox.Show("Ungültiges Ende-Datum, oder Ende-Uhrzeit eingegeben." & System.Environment.NewLine _
                         & "Bitte korrigieren sie", "UNGÜLTIGES ZEITSTEMPEL",
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            KarteBeschreiben.Visible = False
            Exit Sub

        End Try

        'Prüfung auf liegt BIS nach AB 
        'Zwischen AB und BIS liegt mindestens eine sekunde

        diff = BIS_DatumZeit.Subtract(AB_DatumZeit)
        ' End minus start in seconds: a start of 10:00 and an end of 09:30 give -1800 and are
        ' rejected. Since both timestamps are whole minutes, the smallest period that passes both
        ' checks is one minute.
        DifBIS_AB = diff.TotalSeconds
        If DifBIS_AB < 0 Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Die Startzeit liegt hinter der Endezeit" & System.Environment.NewLine _
            & "Bitte korrigieren sie die Eingaben."

            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
      & "Starttime is laying behind End timestamp" & System.Environment.NewLine _
      & "Please correct your input."
            End If

            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If
        ' Zero is split from the negative case only to show its own message; both paths end the
        ' same way.
        If DifBIS_AB = 0 Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Die Startzeit ist gleich der Endezeit" & System.Environment.NewLine _
            & "Bitte selektieren sie eine Zeitdiffernz."

            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
      & "Starttime is equal End timestamp" & System.Environment.NewLine _
      & "Please select a time difference."
            End If

            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub

        End If


        '----- Prüfung auf Ende in der FUTURE mind 1 Sec  ----

        diff = BIS_DatumZeit.Subtract(DateAndTime.Now)
        ' Compared with the current time including seconds: at 10:15:20 an end of 10:15 gives -20
        ' and is rejected, while an end of 10:16 passes. A result of exactly zero passes, because
        ' only values below zero are rejected.
        DifBIS_AKTUELL = diff.TotalSeconds

        If DifBIS_AKTUELL < 0 Then
            Fehler.Text = "FEHLER"
            Fehlertext.Text = "FEHLER" & System.Environment.NewLine _
            & "Die Ende-Zeit liegt NICHT in der Zukunft" & System.Environment.NewLine _
            & "Bitte korrigieren sie die Eingaben."

            If Sprache.Text = "E" Then
                Fehler.Text = "ERROR"
                Fehlertext.Text = "ERROR" & System.Environment.NewLine _
            & "End timestamp is not laying in the future" & System.Environment.NewLine _
            & "Please correct your input."
            End If


            Fehler.Left = 410
            Fehler.Top = 380
            Fehler.Visible = True
            Fehler.BringToFront()
            Me.Refresh()
            Error1 = True
            KarteBeschreiben.Visible = False
            Exit Sub
        End If


        '----------------------------------------------------------------------
        Dim UID_Index As Integer

        Pruef_UID = U_Id.Text.Trim

        ' The trimmed id is matched exactly against UID_Liste; the found index is then used in
        ' FahrerListe, so both lists must hold matching entries at the same positions.
        UID_Index = UID_Liste.FindStringExact(Pruef_UID)

        If UID_Index >= 0 Then


            ' Der uid String wurde in der liste gefunden
            FirmaBediener = FahrerListe.Items(UID_Index)

            If Sprache.Text = "E" Then
                Frage1 = "This card was already in use for Company, User:" + System.Environment.NewLine
                Frage1 = Frage1 + FirmaBediener + System.Environment.NewLine
                Frage1 = Frage1 + "Do you want to overwrite this card with new data?"
                ' No leaves without enabling writing; Yes falls through to the steps below.
                Sicher = MessageBox.Show(Frage1, "This card was already in use", MessageBoxButtons.YesNo)
            Else
                Frage1 = "Diese Karte wurde bereits für folgende Firma, Bediener geschrieben:" + System.Environment.NewLine
                Frage1 = Frage1 + FirmaBediener + System.Environment.NewLine
                Frage1 = Frage1 + "Möchen sie diese Karte mit den neuen Daten überschreiben?"
                Sicher = MessageBox.Show(Frage1, "Soll diese Karte überschrieben werden?", MessageBoxButtons.YesNo)
            End If


            Select Case Sicher
                Case DialogResult.No
                    ' Beende (abbrechen_klick)
                    Exit Sub
                Case DialogResult.Yes
            End Select

        End If

        '----------------------------------------------------------------------------------
        'Ein paar Buttons an und ausknipsen
        '----------------------------------------------------------------------------------

        If Error1 = False Then
            ' Every failing check above has already returned, so Error1 is still False here. The
            ' text set on KarteSchreiben is what ModusLang_Click compares against its read-mode
            ' texts.
            KarteSchreiben.Text = "Karte beschreiben"
            If Sprache.Text = "E" Then
                KarteSchreiben.Text = "Write chip"
            End If

            ' With WartungAlleAufzuege checked, the license comparison below is skipped and
            ' writing is enabled at once.
            If WartungAlleAufzuege.Checked = True Then

                Fehler.Visible = False
                KarteBeschreiben.Visible = True

                Exit Sub

            End If

            ' The first line of RichTextBox1 is split on "|". Field 3 must hold two dot-separated
            ' numbers: the first is used as the year and the second as the month of the license
            ' end.
            SplPReVA = RichTextBox1.Lines(0).Split("|")
            SAP_Nr2 = SplPReVA(0)

            Dim SAPNr As String = SplPReVA(3)

            Dim SPL_Version() As String = SAPNr.Split(".")

            Dim LaenderVers = SPL_Version(0)
            Dim VersNummr = SPL_Version(1)

            ' DaysInMonth gets the two parts converted implicitly; for a second part of 4 it
            ' returns 30, so SAPNr becomes "30.4." followed by the first part, the last day of
            ' that month.
            Dim Letzter_Tag_in_Monat As String = DateTime.DaysInMonth(LaenderVers, VersNummr)

            SAPNr = Letzter_Tag_in_Monat + "." + VersNummr + "." + LaenderVers

            ' Assigning the string to a Date converts it with the current culture's date rules;
            ' the day.month.year layout built above depends on that order.
            Dim Date1 As Date = SAPNr

            Bis_Monat_Wert = Bis_Monat.Text
            Bis_Jahr_Wert = Bis_Jahr.Text

            ' Date2 is the last day of the end month, so the card and the license are compared by
            ' month only: a card ending anywhere in the license's final month gives Date1 = Date2.
            Letzter_Tag_in_Monat = DateTime.DaysInMonth(Bis_Jahr_Wert, Bis_Monat_Wert)

            Dim Date2 As Date = Letzter_Tag_in_Monat + "." + Bis_Monat_Wert + "." + Bis_Jahr_Wert

            ' Hidden before the decision, so only the branches below can show it again.
            KarteBeschreiben.Visible = False

            If Date1 < Date2 Then
                ' When the license ends before the card's month, writing is allowed only if
                ' KartenLicLaengerAlsWriterLic is True. Otherwise the message names the license
                ' end and GueltigJahr is cleared.
                If KartenLicLaengerAlsWriterLic = True Then
                    Fehler.Visible = False
                    KarteBeschreiben.Visible = True
                Else
                    MessageBox.Show("Die Lizenz ist gültig bis " & Date1 _
                                    & System.Environment.NewLine _
                                    & "Der selektierte Zeitraum für die Karte ist daher ungültig." _
                                    & System.Environment.NewLine _
                                    & "Bitte selektieren sie einen kürzeren Zeitraum," _
                                    & System.Environment.NewLine _
                                    & "oder klicken sie auf die Taste Abbruch.")
                    KarteBeschreiben.Visible = False
                    GueltigJahr.Text = ""
                End If

            ElseIf Date1 = Date2 Then
                ' A license ending in the same month as the card, or later, enables writing.
                Fehler.Visible = False
                KarteBeschreiben.Visible = True

            Else

                Fehler.Visible = False
                KarteBeschreiben.Visible = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' A new start year clears month and day so they are chosen again for that year, and hides the
    ''' write button until the next check.
    ''' </summary>
    Private Sub Ab_Jahr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Ab_Monat.Text = ""
        AB_Tag.Text = ""
        KarteBeschreiben.Visible = False
    End Sub
    ''' <summary>
    ''' Same as for the start year, applied to the end fields.
    ''' </summary>
    Private Sub Bis_Jahr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Bis_Monat.Text = ""
        Bis_Tag.Text = ""
        KarteBeschreiben.Visible = False
    End Sub
    ''' <summary>
    ''' This handler and those below only hide KarteBeschreiben, so changing any part of the period
    ''' requires a new run of Pruefe2_Click.
    ''' </summary>
    Private Sub AB_Tag_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        KarteBeschreiben.Visible = False
    End Sub

    Private Sub AB_Std_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AB_Std.SelectedIndexChanged
        KarteBeschreiben.Visible = False
    End Sub

    Private Sub Ab_Min_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ab_Min.SelectedIndexChanged
        KarteBeschreiben.Visible = False
    End Sub
    Private Sub Bis_Tag_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        KarteBeschreiben.Visible = False
    End Sub

    Private Sub Bis_Std_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bis_Std.SelectedIndexChanged
        KarteBeschreiben.Visible = False
    End Sub

    Private Sub Bis_Min_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bis_Min.SelectedIndexChanged
        KarteBeschreiben.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps the end from lying before the start by moving DateTimePickerBIS forward. The
    ''' comparison uses the full picker values including time of day. Setting that picker's Value
    ''' raises its own ValueChanged when the value differs, which refreshes the end combos.
    ''' </summary>
    Private Sub DateTimePickerAB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerAB.ValueChanged

        'Damit die Anfangszeit hinter der Endezeit ist (verhindern)
        Dim AB_Datum As DateTime = DateTimePickerAB.Value
        Dim AB_Datum2 As DateTime = DateTimePickerAB.Value
        Dim BIS_Datum As DateTime = DateTimePickerBIS.Value

        If BIS_Datum < AB_Datum2 Then
            DateTimePickerBIS.Value = DateTimePickerAB.Value
        End If

        ' Copies the zero-padded parts into the start combos, for example day 5 becomes "05".
        Dim AB_JahrStr As String = AB_Datum.ToString("yyyy")
        Dim AB_MonatStr As String = AB_Datum.ToString("MM")
        Dim AB_TagStr As String = AB_Datum.ToString("dd")

        Ab_Jahr.Text = AB_JahrStr
        Ab_Monat.Text = AB_MonatStr
        AB_Tag.Text = AB_TagStr
        KarteBeschreiben.Visible = False
    End Sub

    ''' <summary>
    ''' Mirrors the start picker handler for the end fields; it does not touch the start picker.
    ''' </summary>
    Private Sub DateTimePickerBIS_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerBIS.ValueChanged

        Dim BIS_Datum As DateTime = DateTimePickerBIS.Value
        Dim BIS_JahrStr As String = BIS_Datum.ToString("yyyy")
        Dim BIS_MonatStr As String = BIS_Datum.ToString("MM")
        Dim BIS_TagStr As String = BIS_Datum.ToString("dd")

        Bis_Jahr.Text = BIS_JahrStr
        Bis_Monat.Text = BIS_MonatStr
        Bis_Tag.Text = BIS_TagStr
        KarteBeschreiben.Visible = False
    End Sub

    ''' <summary>
    ''' The long-term picker sets the start combos and the validity year and month from the same
    ''' date, and fills LetzterTagImMonat with the last day of that month.
    ''' </summary>
    Private Sub DateTimePickerLang_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerLang.ValueChanged

        ' Fabrikations- und gültig ab Datum
        Dim Datum As DateTime = DateTimePickerLang.Value
        Dim Jahr As String = Datum.ToString("yyyy")
        Dim Monat As String = Datum.ToString("MM")
        Dim Tag As String = Datum.ToString("dd")

        Ab_Jahr.Text = Jahr
        Ab_Monat.Text = Monat
        AB_Tag.Text = Tag

        ' gültig bis Datum
        Dim gueltigBIS As DateTime = DateTimePickerLang.Value
        Jahr = gueltigBIS.ToString("yyyy")
        Monat = gueltigBIS.ToString("MM")

        GueltigJahr.Text = Jahr
        GueltigMonat.Text = Monat


        Dim Datum1 = New DateTime(DateTimePickerLang.Value.Year, DateTimePickerLang.Value.Month, 1)
        ' Going to the first of the month, adding one month and subtracting a day gives the
        ' month's last day: month 2 in a leap year gives 29, and month 12 rolls into the next year
        ' and back to 31.
        Dim LetzterTagIM As DateTime = Datum1.AddMonths(1).AddDays(-1)
        LetzterTagImMonat.Text = LetzterTagIM.ToString("dd")

        KarteBeschreiben.Visible = False


    End Sub


    Private Sub ModusLang_Click(sender As Object, e As EventArgs) Handles ModusLang.Click
        ' Changes nothing while KarteSchreiben shows the German or English read-mode text.
        If (KarteSchreiben.Text <> "Karte Lesen") And (KarteSchreiben.Text <> "Read chip") Then
            ModusKurz.ForeColor = Color.White
            ModusLang.ForeColor = Color.Yellow
            Modus.Text = "Langzeit"

            Label44.Visible = True
            Label25.Visible = True
            Label26.Visible = True


            '--- Toggelt zwischen Kurzzeit- und Langskarten beschreiben.

            DateTimePickerLang.Visible = True
            GueltigMonat.Visible = True
            DateTimePickerLang.Visible = True
            GueltigJahr.Visible = True

            ' Shows the long-term check button and hides KurzZt.
            Pruefe1.Visible = True

            KurzZt.Visible = False


            ' Seeds the validity fields only when they are empty. Setting the picker to the first
            ' of the current month raises DateTimePickerLang_ValueChanged if the value changes,
            ' which also fills the start combos and LetzterTagImMonat; if the picker already holds
            ' that value, no event fires.
            If GueltigMonat.Text = "" Then
                GueltigJahr.Text = Now.ToString("yyyy")
                GueltigMonat.Text = Now.ToString("MM")
                Dim heute As String = Now.ToString("yyyy") & "-" & Now.ToString("MM") & "-01"
                DateTimePickerLang.Value = Date.Parse(heute)
            End If
        End If

    End Sub


End Class
