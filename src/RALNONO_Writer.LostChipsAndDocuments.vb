' Event handlers of the main form cover four areas: short-term date entry, the lost-chip flow, the
' driver list read from a CSV file, and the licence and compliance views. Several controls' Text
' values act as shared state between handlers: KarteSchreiben's caption tells read mode from write
' mode, Sprache.Text "E" selects English, and Funktion and Timer1IstBereitsAktiv hold flags as
' strings. The lost-chip menu resets the mask, reads a port name from a text file, probes ports
' through UntersucheComPorts, then opens the port, sends "Verloren_" and starts Timer1.
' Fill_AlleFahrer and TimerLeseUID both read UID.csv, expecting four comma fields per line:
' company, driver, chip ID and a new/lost marker. Selecting a row splits the company and driver
' back apart.
Option Explicit On
Imports System.IO

Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the mask to short-term mode, but only while KarteSchreiben shows neither of the two
    ''' read-mode captions; in read mode a click changes nothing. The yellow foreground marks the
    ''' selected mode button against the white long-term button.
    ''' </summary>
    Private Sub ModusKurz_Click(sender As Object, e As EventArgs) Handles ModusKurz.Click
        '  auf Kurzzeit umschalten
        If KarteSchreiben.Text <> "Karte Lesen" And KarteSchreiben.Text <> "Read chip" Then
            ModusKurz.ForeColor = Color.Yellow
            ModusLang.ForeColor = Color.White

            ' Modus holds the chosen mode as text, and Pruefe2 replaces Pruefe1 while the
            ' long-term date controls are hidden.
            Modus.Text = "Kurzzeit"
            Label44.Visible = False
            Label25.Visible = False
            Label26.Visible = False
            DateTimePickerLang.Visible = False
            GueltigMonat.Visible = False
            DateTimePickerLang.Visible = False
            GueltigJahr.Visible = False
            Pruefe1.Visible = False
            Pruefe2.Visible = True

            ' Pre- PROGRAMM ====================================================================
            ' Setze diese Controle in der Groesse auf "0" nach Schreibtest 30.Nov.2019
            Bis_Tag.Width = 0
            ' All eight start/end combo boxes stay at width 0 while their text is set below, and
            ' are set back to 51 once the defaults are in place.
            AB_Tag.Width = 0
            AB_Std.Width = 0
            Bis_Std.Width = 0
            Ab_Monat.Width = 0
            Bis_Monat.Width = 0
            Ab_Min.Width = 0
            Bis_Min.Width = 0
            ' Defaults are written only when Ab_Monat is empty, so values chosen earlier survive a
            ' second click. Start and end both get the current day, 24-hour hour, month and year,
            ' with minutes "00". For example, at 14:37 on the 5th, both sides read day "05", hour
            ' "14" and minute "00" until the user changes the end.
            If Ab_Monat.Text = "" Then
                Bis_Tag.Text = Now.ToString("dd")
                AB_Tag.Text = Now.ToString("dd")
                AB_Std.Text = Now.ToString("HH")
                ' Closing the drop-down after setting the text keeps the list from staying open
                ' over the form.
                AB_Std.DroppedDown = False
                Bis_Std.Text = Now.ToString("HH")
                Bis_Std.DroppedDown = False
                Ab_Min.Text = "00"
                Ab_Min.DroppedDown = False
                Bis_Min.Text = "00"
                Bis_Min.DroppedDown = False
                Ab_Monat.Text = Now.ToString("MM")
                Bis_Monat.Text = Now.ToString("MM")
                Bis_Jahr.Text = Now.ToString("yyyy")
                Ab_Jahr.Text = Now.ToString("yyyy")
            End If
            Bis_Tag.Width = 51
            AB_Tag.Width = 51
            AB_Std.Width = 51
            Bis_Std.Width = 51
            Ab_Monat.Width = 51
            Bis_Monat.Width = 51
            Ab_Min.Width = 51
            Bis_Min.Width = 51
            '==================================================================================

            DateTimePickerLang.Visible = False
            ' KurzZt is the only date panel left visible; the long-term controls are hidden again
            ' here as well.
            KurzZt.Visible = True
            Label25.Visible = False
            Label26.Visible = False
            DateTimePickerLang.Visible = False
            Pruefe1.Visible = False

            ' The pickers are enabled only outside read mode. Focus has to move to
            ' DateTimePickerAB before SendKeys, because the F4 key goes to the focused control and
            ' opens its drop-down calendar.
            If KarteSchreiben.Text = "Karte Lesen" Or KarteSchreiben.Text = "Read chip" Then
                DateTimePickerAB.Enabled = False
                DateTimePickerBIS.Enabled = False
            Else
                DateTimePickerAB.Enabled = True
                DateTimePickerBIS.Enabled = True
                DateTimePickerAB.Focus()
                SendKeys.Send("{F4}")
            End If

        End If

    End Sub
    ''' <summary>
    ''' Starts reading a lost chip: it resets the mask to write mode, finds the USB port, and on
    ''' success sends the lost command and hands over to Timer1.
    ''' </summary>
    Private Sub VerloreneKarteSperrenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerloreneKarteSperrenToolStripMenuItem.Click


        Dim pfad As String
        Dim PortErgebnis As Integer
        Dim Zeilen() As String

        'Maske zurücksetzen
        VerlorenBox.Visible = False
        Label44.Visible = False
        Label25.Visible = False
        Label26.Visible = False
        DateTimePickerLang.Visible = False
        GueltigMonat.Visible = False
        DateTimePickerLang.Visible = False
        GueltigJahr.Visible = False
        KurzZt.Visible = False
        Label25.Visible = True


        ' The port is closed before probing, and it stays closed on every path where
        ' UntersucheComPorts does not return 10.
        If SerialPort1.IsOpen Then SerialPort1.Close()
        PortErgebnis = -10

        ' German texts are set first and are overwritten only when Sprache.Text is exactly "E";
        ' any other value keeps German.
        If Sprache.Text = "E" Then
            TitelEnglish.Text = "Write Card         "
            TitelEnglish.Top = 0
            TitelEnglish.Visible = True
        End If

        ' Setting a write caption here is what lets ModusKurz_Click act again, since that handler
        ' ignores clicks while a read caption is shown.
        KarteSchreiben.Text = "Karte beschreiben"
        sechs.Text = "Soll ein nächster Chip beschrieben werden?"
        If Sprache.Text = "E" Then
            KarteSchreiben.Text = "Write chip"
            sechs.Text = "Do you want to write a next chip?"
        End If

        AusleseBefehl.Visible = False
        ' Funktion is set to "2" here and to "4" further down, before this handler reads it, so
        ' "4" is the value left when the handler ends.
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

        ' Previous card data is cleared, but Ab_Monat keeps its text, so ModusKurz_Click only
        ' refills its defaults if Ab_Monat was already empty.
        FabrikationsNr.Text = "-"
        FirmaName.Text = ""
        BedienerName.Text = ""
        Modus.Text = ""
        GueltigMonat.Text = ""
        Bis_Tag.Text = ""
        Bis_Std.Text = ""
        uP_Read.Text = ""

        ' KarteSchreiben is placed at a fixed position of 86, 140 whatever its earlier position
        ' was.
        KarteSchreiben.Left = 86
        KarteSchreiben.Top = 140
        KarteSchreiben.Visible = True
        einsAbbruch.Text = "Abbruch bei 0"
        If Sprache.Text = "E" Then einsAbbruch.Text = "Abort at 0"

        Funktion.Text = "4"
        ' Repainting now shows the reset mask before the file read, a possible message box and the
        ' port probe block the UI thread.
        Me.Refresh()
        ' This "no port" text stays whenever the file is missing or reading it fails.
        USB_ComPort.Text = "Keine USB-Kommunikation definiert."
        If Sprache.Text = "E" Then USB_ComPort.Text = "No USB communication port defined."
        Try
            ' The port name is read from this fixed absolute path; no other location is tried.
            pfad = "C:\RENVATOR\bin\COM_Port.txt"
            If System.IO.File.Exists(pfad) Then
                Zeilen = File.ReadAllLines(pfad)
                ' Only the first line of the file is used as the port name. An empty file makes
                ' Zeilen(0) throw, which lands in the Catch as "ERROR 08" and keeps the "no port"
                ' text. A missing file shows the message but still continues to the port check.
                USB_ComPort.Text = Zeilen(0)
            Else
                ' A missing file only produces a language-dependent error box; execution still
                ' goes on to the port probe.
                If Sprache.Text = "E" Then

                    MessageBox.Show("There is no USB communication port configured." & vbNewLine & vbNewLine &
                      "Please configure a COM port via   Help / Configure USB communication port", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Es wurde noch kein COM Port festgelegt." & vbNewLine & vbNewLine &
                      "Bitte über" & vbNewLine &
                      "   Hilfe / USB Verbindung einrichten" & vbNewLine &
                      "einen COM Port festlegen." & vbNewLine & vbNewLine &
                      "Bitte dazu auch die Dokumentation nachschlagen, Kapitel:" & vbNewLine &
                      "   USB-Verbindung für den Kartenschreiber einrichten" _
                      , "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End If


        Catch ex As Exception
            ' Any read error is reported under the title "ERROR 08", and the handler then
            ' continues to the port probe.
            MessageBox.Show(ex.Message, "ERROR 08", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Only a return value of 10 opens the port and sends the command; any other value leaves
        ' the sub at once, with the port still closed. PortErgebnis starts at -10 so it cannot be
        ' 10 before this call.
        PortErgebnis = UntersucheComPorts(1)
        ' On success, einsOK is shown and the port is opened with the name from the file.
        ' VonESP32gesendet is cleared and shown before the command goes out, so output from any
        ' earlier session does not remain in it.
        If PortErgebnis = 10 Then
            einsOK.Visible = True
            OeffneComPort(USB_ComPort.Text)
            VonESP32gesendet.Text = ""
            zwei.Visible = True
            VonESP32gesendet.Visible = True
            Me.Refresh()
            ' Sende Sprach-Befehl "Verloren" ********************************
            ' vom Touch-Panel eine VERLORENE Karte einlesen
            Send("Verloren_")
            ' The flag is reset to "0" before Timer1 starts ticking every 100 ms.
            Timer1IstBereitsAktiv.Text = "0"
            Timer1.Interval = 100
            Timer1.Enabled = True
        Else
            Exit Sub
        End If

        ' Only the success path reaches this line, because the Else branch leaves the sub.
        einsAbbruch2.Visible = False
    End Sub
    ''' <summary>
    ''' Rebuilds the AlleFahrer list from UID.csv. For a line "Firma A,Max,04A1B2,V", the first
    ''' column reads "Firma A  :  Max", the ID column "04A1B2" and the last column "V", and the row
    ''' turns yellow. There is no existence check and no Try: a missing file or a line with fewer
    ''' than four fields ends the sub with an exception, and BusyVerloren then stays visible.
    ''' </summary>
    Private Sub Fill_AlleFahrer()
        Dim I As Integer
        Dim Eintrag As ListViewItem

        With AlleFahrer
            .Width = 720
            .Columns.Clear()
            .Columns.Add("Firma Fahrer", 440, HorizontalAlignment.Left)
            .Columns.Add("ID Karte", 150, HorizontalAlignment.Left)
            .Columns.Add("Neu/Verloren", 150, HorizontalAlignment.Left)
            .View = View.Details
            .GridLines = True
            .FullRowSelect = True
            ' Ascending sorting is set before items are added, so rows are inserted in order of
            ' their first-column text.
            .Sorting = SortOrder.Ascending
            .Items.Clear()
        End With

        Dim Zeilen() As String
        Dim Zeile As String
        Dim Felder() As String

        ' Originalliste in zeilenarray einlesen
        Zeilen = System.IO.File.ReadAllLines("C:\RENVATOR\UID-Karten\UID.csv")

        For Each Zeile In Zeilen
            Felder = Zeile.Split(",")
            Eintrag = AlleFahrer.Items.Add(Felder(0) + "  :  " + Felder(1))
            Eintrag.SubItems.Add(Felder(2))
            Eintrag.SubItems.Add(Felder(3))
        Next


        '  ListView mit Farben versehen
        For I = 0 To AlleFahrer.Items.Count - 1
            ' Arg serves only as a holder for the new/lost value. Rows whose value begins with an
            ' uppercase "V" are coloured yellow; a lowercase "v" is not.
            Arg.Text = AlleFahrer.Items(I).SubItems(2).Text
            If Arg.Text.StartsWith("V") Then AlleFahrer.Items(I).BackColor = Color.Yellow
        Next

        ' Both calls sort the same ListView, because Columns(0).ListView is AlleFahrer itself.
        ' Clearing ListViewItemSorter afterwards keeps the default comparison, which uses the item
        ' text in the first column.
        AlleFahrer.Sort()
        AlleFahrer.Columns(0).ListView.Sort()
        With AlleFahrer
            .Sorting = SortOrder.Ascending
            .ListViewItemSorter = Nothing
        End With
        Application.DoEvents()
        Me.Refresh()
        ' The busy indicator is hidden only when the whole list has loaded without an exception.
        BusyVerloren.Visible = False

    End Sub
    ''' <summary>
    ''' Each click sorts first and then flips Sorting, so clicks alternate between ascending and
    ''' descending. No item sorter is set, so the item text in the first column decides the order
    ''' whichever column was clicked.
    ''' </summary>
    Private Sub AlleFahrer_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles AlleFahrer.ColumnClick

        AlleFahrer.Sort()
        AlleFahrer.Columns(e.Column).ListView.Sort()

        With AlleFahrer
            If .Sorting = SortOrder.Ascending Then
                .Sorting = SortOrder.Descending
            Else
                .Sorting = SortOrder.Ascending
            End If
            .ListViewItemSorter = Nothing
            Application.DoEvents()
        End With

        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Copies the focused row into Firma, Fahrer and UID, and shows KarteBeschreiben. With no
    ''' focused item, FocusedItem is Nothing and the exception hides KarteBeschreiben. "Firma A  :
    ''' Max" splits at ":" and is trimmed to "Firma A" and "Max". If a company name contains ":",
    ''' Fahrer receives only the text between the first and second colons.
    ''' </summary>
    Private Sub AlleFahrer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AlleFahrer.SelectedIndexChanged
        Dim FirmaFahrer As String
        Dim Teile() As String
        Try
            With AlleFahrer
                FirmaFahrer = .Items(.FocusedItem.Index).SubItems(0).Text
                Teile = FirmaFahrer.Split(":")
                Firma.Text = Teile(0).Trim
                Fahrer.Text = Teile(1).Trim
                UID.Text = .Items(.FocusedItem.Index).SubItems(1).Text
                KarteBeschreiben.Visible = True
            End With
        Catch ex As Exception
            KarteBeschreiben.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Shows the compliance view. Lizenz is given a fixed size and position, and the three document
    ''' controls are stacked at x 330 with tops 225, 290 and 355. Each control is brought to the
    ''' front so it is drawn over the text box.
    ''' </summary>
    Private Sub KonfomitätserklärungSendedatenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KonfomitätserklärungSendedatenToolStripMenuItem.Click
        Lizenz.Width = 608
        Lizenz.Height = 385
        Lizenz.Top = 12
        Lizenz.Left = 318
        RC522TestRep.Top = 225
        RC522TestRep.Left = 330
        CE_KIWA.Top = 290
        CE_KIWA.Left = 330
        CE_BACL.Top = 355
        CE_BACL.Left = 330
        Lizenz.Text = "RFID Modul RC522: Frequenz und Sendeleistung:" & vbCrLf & vbCrLf
        Lizenz.Text = Lizenz.Text & "Frequenz                                           13.56 Mhz" & vbCrLf
        Lizenz.Text = Lizenz.Text & "Sendeleistung E.I.R.P (H-field 10M)    -29.19 dBM" & vbCrLf
        Lizenz.Text = Lizenz.Text & "H-field 10M                                        55,58 dBuA/m" & vbCrLf & vbCrLf & vbCrLf
        Lizenz.Text = Lizenz.Text & "Das Produkt stimmt überein mit folgenden Richtlinien und Normen:" & vbCrLf & vbCrLf
        Lizenz.Text = Lizenz.Text & "Richtlinien:   2014/53/EU (RED) & 2011/65/EU (Rohs)" & vbCrLf & vbCrLf
        Lizenz.Text = Lizenz.Text & "Normen:       EN 60950-1: 2006 + A11:2009 + A1:20210 + A12:2011 + A2:2013" & vbCrLf
        Lizenz.Text = Lizenz.Text & "                    EN 301 489-1 V2.1.1.1:2017" & vbCrLf
        Lizenz.Text = Lizenz.Text & "                    EN 301 489-3 V2.1.1.1:2019" & vbCrLf
        Lizenz.Text = Lizenz.Text & "                    EN 300 330   V2.1.1.1:2017" & vbCrLf
        Lizenz.Text = Lizenz.Text & "                    EN 62479:2010" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf

        Lizenz.Text = Lizenz.Text & "ESP32 WIFI CE Certification KIWA Nederland B.V." & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf
        Lizenz.Text = Lizenz.Text & "ESP32 WIFI CE Certification BACL"
        Lizenz.Visible = True

        RC522TestRep.Visible = True
        RC522TestRep.BringToFront()
        RC522TestRep.Refresh()
        CE_KIWA.Visible = True
        CE_KIWA.BringToFront()
        CE_KIWA.Refresh()
        CE_BACL.Visible = True
        CE_BACL.BringToFront()
        CE_BACL.Refresh()
    End Sub
    ''' <summary>
    ''' Opens the test report PDF from the fixed compliance folder. Any exception from
    ''' Process.Start, including a missing file, is reported as a missing PDF reader together with
    ''' the exception text. The caption stays German in both languages.
    ''' </summary>
    Private Sub RC522TestRep_Click(sender As Object, e As EventArgs) Handles RC522TestRep.Click
        Try
            Dim uri = IO.Path.Combine("C:\RENVATOR\Dokumentation\Compliancedocs\", "RFID-RC522 - FCC ID 2A6EE  Testreport.pdf")
            Process.Start(uri)
        Catch ex As Exception
            If Sprache.Text = "E" Then MessageBox.Show("The Acrobat Reader is not installed." & vbNewLine & "Please install the Acrobat PDF Reader from C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." & vbNewLine & vbNewLine & ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error) _
                                     Else MessageBox.Show("Der Acrobat Reader ist offenbar nicht installiert." & vbNewLine & "Bitte installieren sie den Acrobat PDF Reader aus dem Verzeichnis C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." & vbNewLine & vbNewLine & ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as RC522TestRep_Click, with only the PDF file name changed.
    ''' </summary>
    Private Sub CE_KIWA_Click(sender As Object, e As EventArgs) Handles CE_KIWA.Click
        Try
            Dim uri = IO.Path.Combine("C:\RENVATOR\Dokumentation\Compliancedocs\", "ESP32-WROOM-32U CE Certification KIWA.pdf")
            Process.Start(uri)
        Catch ex As Exception
            If Sprache.Text = "E" Then MessageBox.Show("The Acrobat Reader is not installed." & vbNewLine & "Please install the Acrobat PDF Reader from C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." & vbNewLine & vbNewLine & ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error) _
                                     Else MessageBox.Show("Der Acrobat Reader ist offenbar nicht installiert." & vbNewLine & "Bitte installieren sie den Acrobat PDF Reader aus dem Verzeichnis C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." & vbNewLine & vbNewLine & ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern again: only the PDF file name differs, and the error handling matches the two
    ''' handlers above.
    ''' </summary>
    Private Sub CE_BACL_Click(sender As Object, e As EventArgs) Handles CE_BACL.Click
        Try
            Dim uri = IO.Path.Combine("C:\RENVATOR\Dokumentation\Compliancedocs\", "ESP32-WROOM-32UE CE Certification BACL.pdf")
            Process.Start(uri)
        Catch ex As Exception
            If Sprache.Text = "E" Then MessageBox.Show("The Acrobat Reader is not installed." & vbNewLine & "Please install the Acrobat PDF Reader from C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." & vbNewLine & vbNewLine & ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error) _
                                     Else MessageBox.Show("Der Acrobat Reader ist offenbar nicht installiert." & vbNewLine & "Bitte installieren sie den Acrobat PDF Reader aus dem Verzeichnis C:\RENVATOR\Acrobatreader\Acrobat PDF Reader." & vbNewLine & vbNewLine & ex.Message, "Fehlende Installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the licence text. Size is set but Top and Left are not, so Lizenz keeps its last
    ''' position, for example 12 and 318 after the compliance view. The document controls are not
    ''' hidden; BringToFront only draws Lizenz above them where they overlap.
    ''' </summary>
    Private Sub LizenzEingebenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LizenzEingebenToolStripMenuItem.Click
        Lizenz.Width = 608
        Lizenz.Height = 385
        Lizenz.Text = "Copyright (c) 2021, Musterfirma GmbH" & vbCrLf & vbCrLf
        Lizenz.Text = Lizenz.Text & "Redistribution and use in source and binary forms, with or without" & vbCrLf
        Lizenz.Text = Lizenz.Text & "modification, are permitted provided that the following conditions are met:" & vbCrLf
        Lizenz.Text = Lizenz.Text & "    1. Redistributions of source code must retain the above copyright notice, " & vbCrLf
        Lizenz.Text = Lizenz.Text & "         this list of conditions and the following disclaimer." & vbCrLf
        Lizenz.Text = Lizenz.Text & "    2. Redistributions in binary form must reproduce the above copyright notice, " & vbCrLf
        Lizenz.Text = Lizenz.Text & "         this list of conditions and the following disclaimer in the documentation " & vbCrLf
        Lizenz.Text = Lizenz.Text & "         and/or other materials provided with the distribution." & vbCrLf
        Lizenz.Text = Lizenz.Text & "    3. All advertising materials mentioning features or use of this software " & vbCrLf
        Lizenz.Text = Lizenz.Text & "         must display the following acknowledgement: " & vbCrLf
        Lizenz.Text = Lizenz.Text & "         This product includes software developed by the Musterfirma GmbH." & vbCrLf
        Lizenz.Text = Lizenz.Text & "    4. Neither the name of the Musterfirma GmbH nor the names of its contributors may be " & vbCrLf
        Lizenz.Text = Lizenz.Text & "         used to endorse or promote products derived from this software without " & vbCrLf
        Lizenz.Text = Lizenz.Text & "         specific prior written permission." & vbCrLf & vbCrLf
        Lizenz.Text = Lizenz.Text & "DISCLAIMER:" & vbCrLf
        Lizenz.Text = Lizenz.Text & "THIS SOFTWARE IS PROVIDED BY Musterfirma GmbH 'AS IS' AND ANY EXPRESS OR IMPLIED WARRANTIES," & vbCrLf
        Lizenz.Text = Lizenz.Text & "INCLUDING, BUT NOT LIMITED TO, THE IMPLIED WARRANTIES OF MERCHANTABILITY AND FITNESS FOR " & vbCrLf
        Lizenz.Text = Lizenz.Text & "A PARTICULAR PURPOSE ARE DISCLAIMED. IN NO EVENT SHALL Musterfirma GmbH BE LIABLE FOR ANY DIRECT," & vbCrLf
        Lizenz.Text = Lizenz.Text & "INDIRECT, INCIDENTAL, SPECIAL, EXEMPLARY, OR CONSEQUENTIAL DAMAGES " & vbCrLf
        Lizenz.Text = Lizenz.Text & "(INCLUDING, BUT NOT LIMITED TO, PROCUREMENT OF SUBSTITUTE GOODS OR SERVICES; " & vbCrLf
        Lizenz.Text = Lizenz.Text & "LOSS OF USE, DATA, OR PROFITS; OR BUSINESS INTERRUPTION) HOWEVER CAUSED AND ON ANY " & vbCrLf
        Lizenz.Text = Lizenz.Text & "THEORY OF LIABILITY, WHETHER IN CONTRACT, STRICT LIABILITY, OR TORT " & vbCrLf
        Lizenz.Text = Lizenz.Text & "(INCLUDING NEGLIGENCE OR OTHERWISE) ARISING IN ANY WAY OUT OF THE USE OF THIS" & vbCrLf
        Lizenz.Text = Lizenz.Text & "SOFTWARE, EVEN IF ADVISED OF THE POSSIBILITY OF SUCH DAMAGE." & vbCrLf
        Lizenz.Visible = True
        Lizenz.BringToFront()
        Lizenz.Refresh()
    End Sub
    ''' <summary>
    ''' Runs once per enabling and fills three parallel lists from UID.csv, so index i in
    ''' FahrerListe, UID_Liste and NeuVerloren describes the same line. If the file is missing, the
    ''' folder and an empty file are created and the lists stay empty.
    ''' </summary>
    Private Sub TimerLeseUID_Tick(sender As Object, e As EventArgs) Handles TimerLeseUID.Tick
        ' Sorgt dafür, dass bei neu Einlesen des uP_Read Textes die RFID-Card als solche erkannt wird.
        Dim Zeile As String
        Dim Felder() As String
        Dim Zeilen() As String

        UID_Liste.Items.Clear()
        FahrerListe.Items.Clear()
        NeuVerloren.Items.Clear()
        ' Every line needs at least four comma fields, or Felder(1) to Felder(3) throw; an empty
        ' line also throws.
        If System.IO.File.Exists("C:\RENVATOR\UID-Karten\UID.csv") Then
            Zeilen = System.IO.File.ReadAllLines("C:\RENVATOR\UID-Karten\UID.csv")
            For Each Zeile In Zeilen
                Felder = Zeile.Split(",")
                ' Company and driver are joined with a plain comma here, not the " : " that
                ' AlleFahrer shows. For example, "Firma A,Max,04A1B2,N" gives "Firma A,Max", then
                ' "04A1B2", then "N".
                FahrerListe.Items.Add(Felder(0) + "," + Felder(1))
                UID_Liste.Items.Add(Felder(2))
                NeuVerloren.Items.Add(Felder(3))
            Next
        Else
            If Not Directory.Exists("C:\RENVATOR\UID-Karten") Then System.IO.Directory.CreateDirectory("C:\RENVATOR\UID-Karten")
            ' File.Create returns an open FileStream. Disposing it at once closes the new empty
            ' file so that later reads can open it.
            System.IO.File.Create("C:\RENVATOR\UID-Karten\UID.csv").Dispose()

        End If
        ' Turning the timer off after one tick means the file is loaded once each time
        ' TimerLeseUID is enabled.
        TimerLeseUID.Enabled = False
        TimerLeseUID.Stop()
    End Sub
    ''' <summary>
    ''' Opening this menu hides the licence text and all three document controls.
    ''' </summary>
    Private Sub RFIDSchreibenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RFIDSchreibenToolStripMenuItem.Click
        Lizenz.Visible = False
        RC522TestRep.Visible = False
        CE_KIWA.Visible = False
        CE_BACL.Visible = False
    End Sub
    ''' <summary>
    ''' The help menu hides the same four controls, so opening either menu closes the licence or
    ''' compliance view.
    ''' </summary>
    Private Sub HilfeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HilfeToolStripMenuItem.Click
        Lizenz.Visible = False
        RC522TestRep.Visible = False
        CE_KIWA.Visible = False
        CE_BACL.Visible = False
    End Sub
End Class
