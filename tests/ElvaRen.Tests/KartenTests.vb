''' <summary>The card jobs, end to end through the card writer stand-in.</summary>
<Collection("Kartenschreiber")>
Public Class KartenTests
    Private ReadOnly Schreiber As Kartenschreiber

    Public Sub New(schreiber As Kartenschreiber)
        Me.Schreiber = schreiber
        ' The writer fixture is shared by the whole collection, so a chip left by an earlier test
        ' is taken away first and each test starts with an empty writer.
        If File.Exists(schreiber.ChipDatei) Then schreiber.Wegnehmen()
    End Sub

    <Fact>
    Public Sub UsbConnectionListsTheWriterAndSavesTheChosenPort()
        Using s As New Sitzung("COM9")
            s.Starten()
            s.Form.USBVerbindungEinrichtenToolStripMenuItem.PerformClick()
            Assert.StartsWith("USB Geräte wurden erkannt", s.Meldungen.Last())
            Assert.Equal("COM1", s.Form.cmbPort.Items(0))
            ' The Management stub captions a ttyUSB or ttyACM device "USB Serial Port (COM1)", and
            ' the list keeps the text before the parenthesis, trailing space included. This holds
            ' only while the first device found is a /dev/ttyUSB* or /dev/ttyACM* entry.
            Assert.Equal("USB Serial Port ", s.Form.Beschreibung.Items(0))
            s.Antworte(DialogResult.Yes, DialogResult.OK)
            s.Form.cmbPort.SelectedIndex = 0
            ' Choosing index 0 replaces the COM9 the session started with, so the file then holds
            ' only COM1.
            Assert.Equal({"COM1"}, File.ReadAllLines("C:\RENVATOR\bin\COM_Port.txt"))
            Assert.False(s.Form.USB_Verbindungen.Visible)
        End Using
    End Sub

    ''' <summary>Reads a blank chip and fills in company, operator and one hoist, as a person would.</summary>
    Private Sub LeerkarteLesen(s As Sitzung)
        ' A file holding only the "#|UID" line is a blank chip to the writer stub, so the form
        ' must show the blank-chip panel.
        Schreiber.Auflegen("#|04A1B2C3")
        s.Form.KarteBeschreibenToolStripMenuItem.PerformClick()
        s.Warten(Function() s.Form.Leerkarte.Visible, "blank chip read")
        s.Form.FirmaName.Text = "Muster Bau"
        Sitzung.Druecke(s.Form.FirmaName, Keys.Enter)
        s.Form.BedienerName.Text = "Max Fahrer"
        Sitzung.Druecke(s.Form.BedienerName, Keys.Enter)
        ' After a hoist is selected, the focus is moved into the list and out again, so whatever
        ' the form does when the list loses focus runs as it would for a person tabbing away.
        s.Form.AufzugNummer.SetSelected(0, True)
        s.Form.ActiveControl = s.Form.AufzugNummer
        s.Form.ActiveControl = s.Form.BedienerName
    End Sub

    ''' <summary>A writer's date: seconds since 2000-01-01 00:00.</summary>
    Private Shared Function Sekunden(d As Date) As String
        ' This is the same conversion the writer stub applies to blocks 1 and 12. For example,
        ' 2000-01-02 00:00 gives "86400".
        Return CLng((d - New Date(2000, 1, 1)).TotalSeconds).ToString()
    End Function

    ''' <summary>The long-term chip that LongTermUserDataChipIsWrittenAndListed writes.</summary>
    Private Shared Function Nutzerchip() As String()
        ' There are 14 lines: the UID and the 13 blocks the stub acknowledges. Choosing June of
        ' next year is stored in block 1 as 23:00 on June 30. Block 12 stays underscores because
        ' the stub's date conversion finds fewer than six comma parts in it and keeps the block as
        ' sent. The "1" ahead of the marker in block 0 is what distinguishes this chip from the
        ' short-term one, whose block 0 starts with "2".
        Return {"#|04A1B2C3", "0|1**47##11**_____", "1|" & Sekunden(New Date(Now.Year + 1, 6, 30, 23, 0, 0)), "2|Muster Bau______",
                "3|________________", "4|Max Fahrer______", "5|________________", "6|Baustelle1______", "7|Mieter GmbH_____",
                "8|4711____________", "9|________________", "10|________________", "11|________________", "12|________________"}
    End Function

    <Fact>
    Public Sub LongTermUserDataChipIsWrittenAndListed()
        Using s As New Sitzung("COM1")
            s.Starten()
            s.Lizenz()
            LeerkarteLesen(s)
            ' The number is filled in without being typed, and it ends up in block 8 of the
            ' written chip.
            Assert.Equal("4711", s.Form.FabrikationsNr.Text)
            s.Form.ModusLang.PerformClick()
            s.Form.DateTimePickerLang.Value = New Date(Now.Year + 1, 6, 1)
            s.Form.Pruefe1.PerformClick()
            Assert.True(s.Form.KarteBeschreiben.Visible)
            s.Form.KarteBeschreiben.PerformClick()
            ' The stub acknowledges the 13th block with "GueltAbOK", so all the blocks have
            ' reached it.
            s.Warten(Function() s.Form.uP_Antworten.Text.Contains("GueltAbOK"), "last block taken")
            ' While the writer is halted it cannot answer the final "Schreiben" line. The form,
            ' run for 2 s, must therefore not show its finished panel before the writer's
            ' "Fertig]" reply arrives.
            Schreiber.Signal("STOP")
            s.Laufen(2000)
            Dim VorDerAntwort As Boolean = s.Form.fuenf.Visible
            Schreiber.Signal("CONT")
            ' The check is read before the writer resumes but asserted only afterwards, so a
            ' failing assert never leaves the writer halted.
            Assert.False(VorDerAntwort)
            ' Both conditions are awaited, because the panel alone does not prove the stub has
            ' finished rewriting the chip file.
            s.Warten(Function() s.Form.fuenf.Visible AndAlso Schreiber.Chip().Length = 14, "chip written")
            Assert.Equal(Nutzerchip(), Schreiber.Chip())
            ' Each issued chip gets one row: company, operator, UID and status.
            Assert.Equal({"Muster Bau,Max Fahrer,04A1B2C3,Neue Karte"}, File.ReadAllLines("C:\RENVATOR\UID-Karten\UID.csv"))
            Assert.Equal({"Muster Bau"}, File.ReadAllLines("C:\RENVATOR\bin\Firmen.txt"))

            ' Deleting the chip file makes the stub send "KarteEntfernt]", which leads to the
            ' question about a next chip.
            Schreiber.Wegnehmen()
            s.Warten(Function() s.Form.WriteJA.Visible, "next-chip question")
            s.Form.WriteJA.PerformClick()
            Schreiber.Auflegen("#|0C0C0C0C")
            s.Warten(Function() s.Form.Leerkarte.Visible, "next chip read")
            Assert.Equal("0C0C0C0C", s.Form.U_Id.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ShortTermChipCarriesItsPeriodAndNeinClosesThePort()
        Using s As New Sitzung("COM1")
            s.Starten()
            s.Lizenz(baustelle:="Baustelle Nord-Ost 12")
            LeerkarteLesen(s)
            s.Form.ModusKurz.PerformClick()
            Dim Ab As Date = Now.Date.AddDays(1)
            s.Form.DateTimePickerAB.Value = Ab
            s.Form.DateTimePickerBIS.Value = Ab.AddDays(2)
            s.Form.AB_Std.Text = "08"
            s.Form.Ab_Min.Text = "00"
            s.Form.Bis_Std.Text = "17"
            s.Form.Bis_Min.Text = "30"
            s.Form.Pruefe2.PerformClick()
            Assert.True(s.Form.KarteBeschreiben.Visible)
            s.Form.KarteBeschreiben.PerformClick()
            s.Warten(Function() s.Form.fuenf.Visible AndAlso Schreiber.Chip().Length = 14, "chip written")
            Dim Chip As String() = Schreiber.Chip()
            ' The leading "2" ahead of the marker sets this chip apart from the long-term chip,
            ' whose block 0 begins with "1".
            Assert.Equal("0|2**47##11**_____", Chip(1))
            ' Block 1 holds the end of the period: two days after the start at 17:30.
            Assert.Equal("1|" & Sekunden(Ab.AddDays(2).AddHours(17).AddMinutes(30)), Chip(2))
            ' The 21-character site name is cut to 16 by the stub's Block, giving "Baustelle
            ' Nord-O".
            Assert.Equal("6|Baustelle Nord-O", Chip(7))
            ' Block 12 holds the start of the period, 08:00 on the first day.
            Assert.Equal("12|" & Sekunden(Ab.AddHours(8)), Chip(13))

            Schreiber.Wegnehmen()
            s.Warten(Function() s.Form.WriteNein.Visible, "next-chip question")
            s.Form.WriteNein.PerformClick()
            Assert.False(s.Form.SerialPort1.IsOpen)
            Assert.False(s.Form.KarteSchreiben.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LostChipIsBlockedAndItsRowMarked()
        Using s As New Sitzung("COM1")
            ' Two rows are set up so that the test can check that only the row with the chosen UID
            ' changes.
            File.WriteAllText("C:\RENVATOR\UID-Karten\UID.csv", "Muster Bau,Max Fahrer,04A1B2C3,Neue Karte" & vbCrLf & "Muster Bau,Eva Kran,0D0D0D0D,Neue Karte" & vbCrLf)
            s.Starten()
            s.Lizenz()
            Schreiber.Auflegen("#|0B0B0B0B")
            s.Form.VerloreneKarteSperrenToolStripMenuItem.PerformClick()
            s.Warten(Function() s.Form.VerlorenBox.Visible, "list of issued chips")
            Assert.Equal(2, s.Form.AlleFahrer.Items.Count)
            Dim Zeile As ListViewItem = s.Form.AlleFahrer.Items.Cast(Of ListViewItem)().Single(Function(z) z.SubItems(1).Text = "04A1B2C3")
            Zeile.Focused = True
            Zeile.Selected = True
            Assert.Equal("Max Fahrer", s.Form.Fahrer.Text)
            s.Form.KarteBeschreiben.PerformClick()
            ' Five lines means the UID plus the four blocks that the stub's lost-chip branch
            ' writes.
            s.Warten(Function() s.Form.fuenf.Visible AndAlso Schreiber.Chip().Length = 5, "blocking chip written")
            ' The stub only truncates blocks and never pads them, so the underscores after the
            ' lost UID in block 3 come from the form.
            Assert.Equal({"#|0B0B0B0B", "0|2**47##11**_____", "1|________________", "2|Verloren________", "3|04A1B2C3________"}, Schreiber.Chip())
            Assert.Equal({"Muster Bau,Max Fahrer,04A1B2C3,Verloren", "Muster Bau,Eva Kran,0D0D0D0D,Neue Karte"}, File.ReadAllLines("C:\RENVATOR\UID-Karten\UID.csv"))
            Schreiber.Wegnehmen()
            s.Warten(Function() Not s.Form.KarteSchreiben.Visible, "run ended")
        End Using
    End Sub

    <Theory>
    <InlineData("KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem", "OOS_____________", "Karte mit Befehl zur Außerbetriebsetzung des Aufzugs ist geschrieben")>
    <InlineData("KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem", "ISFrg___________", "Karte mit Befehl zur Inbetriebsetzung des Aufzugs ist geschrieben")>
    <InlineData("KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem", "FTP2Handy_______", "Karte mit Befehl Transfer zum Handy ist geschrieben")>
    <InlineData("KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem", "Betriebs________", "Karte mit Befehl zu Betriebsdateneinstellung des RFID Lesers ist geschrieben")>
    Public Sub FunctionChipIsWrittenAndTheRunEndsWhenItIsTakenAway(menuepunkt As String, befehl As String, meldung As String)
        Using s As New Sitzung("COM1")
            s.Starten()
            s.Lizenz()
            Schreiber.Auflegen("#|0A0A0A0A")
            DirectCast(s.Element(menuepunkt), ToolStripMenuItem).PerformClick()
            s.Warten(Function() s.Form.AusleseBefehl.Visible, "function chip confirmed")
            Assert.Equal(meldung, s.Form.AusleseBefehl.Text)
            Assert.Equal("2|" & befehl, Schreiber.Chip()(3))
            Schreiber.Wegnehmen()
            ' The run counts as ended once Timer14 stops after the chip is taken away.
            s.Warten(Function() Not s.Form.Timer14.Enabled, "run ended")
            Assert.False(s.Form.KarteSchreiben.Visible)
            Assert.False(s.Form.Timer1.Enabled)
            Assert.True(s.Form.RFIDSchreibenToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ReadChipShowsAUserDataChipLockedAndThenAFunctionChip()
        Using s As New Sitzung("COM1")
            s.Starten()
            s.Lizenz()
            Schreiber.Auflegen(Nutzerchip())
            s.Form.KarteLesenToolStripMenuItem.PerformClick()
            s.Warten(Function() s.Form.fuenf.Visible, "chip read")
            Assert.Equal("Karte Lesen", s.Form.KarteSchreiben.Text)
            Assert.Equal("Muster Bau", s.Form.FirmaName.Text)
            Assert.Equal("Max Fahrer", s.Form.BedienerName.Text)
            Assert.Equal("Baustelle1", s.Form.Baustellen.Text)
            Assert.Equal("4711", s.Form.FabrikationsNr.Text)
            Assert.Equal({"A1"}, s.Form.AufzugNummer.SelectedItems.Cast(Of String)())
            Assert.Equal("Langzeit", s.Form.Modus.Text)
            ' Month and year come back from the seconds value in block 1, which the long-term
            ' write stored as 23:00 on June 30.
            Assert.Equal({"06", CStr(Now.Year + 1)}, {s.Form.GueltigMonat.Text, s.Form.GueltigJahr.Text})
            Assert.False(s.Form.FirmaName.Enabled)
            Assert.False(s.Form.BedienerName.Enabled)

            Schreiber.Wegnehmen()
            s.Warten(Function() s.Form.WriteJA.Visible, "next-chip question")
            Assert.Equal("Soll ein nächster Chip gelesen werden?", s.Form.sechs.Text)
            s.Form.WriteJA.PerformClick()
            ' These are the lines the writer stub itself writes for an OOS function chip.
            Schreiber.Auflegen("#|0A0A0A0A", "0|0**47##11**_____", "1|OOS_____________", "2|OOS_____________")
            s.Warten(Function() s.Form.AusleseBefehl.Visible, "function chip read")
            Assert.Equal("Karte mit Befehl zur Außerbetriebsetzung des Aufzugs", s.Form.AusleseBefehl.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FunctionChipLaidForUserDataIsOfferedEmpty()
        Using s As New Sitzung("COM1")
            s.Starten()
            s.Lizenz()
            Schreiber.Auflegen("#|0A0A0A0A", "0|0**47##11**_____", "1|OOS_____________", "2|OOS_____________")
            s.Form.KarteBeschreibenToolStripMenuItem.PerformClick()
            s.Warten(Function() s.Form.FirmaName.Visible, "chip read")
            ' A function chip laid when user data is expected fills nothing in: the names stay
            ' empty and the number is "0".
            Assert.Equal({"", "", "0"}, {s.Form.FirmaName.Text, s.Form.BedienerName.Text, s.Form.FabrikationsNr.Text})
        End Using
    End Sub

    <Fact>
    Public Sub CardJobWithoutSavedPortSaysSoAndSendsNothing()
        Using s As New Sitzung()
            s.Starten()
            s.Lizenz()
            s.Form.KarteBeschreibenToolStripMenuItem.PerformClick()
            ' With no saved port, both messages after the first one report the missing port, and
            ' the test checks that the port is never opened.
            Assert.Equal(3, s.Meldungen.Count)
            Assert.StartsWith("Es wurde noch kein COM Port festgelegt.", s.Meldungen(1))
            Assert.StartsWith("Es wurde noch kein COM Port festgelegt.", s.Meldungen(2))
            Assert.False(s.Form.SerialPort1.IsOpen)
            Assert.False(s.Form.KarteSchreiben.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub MissingEntriesKeepTheWriteButtonHidden()
        Using s As New Sitzung("COM1")
            s.Starten()
            s.Lizenz()
            LeerkarteLesen(s)
            s.Form.ModusLang.PerformClick()
            s.Form.AufzugNummer.ClearSelected()
            s.Form.DateTimePickerLang.Value = New Date(Now.Year + 1, 6, 1)
            s.Form.Pruefe1.PerformClick()
            ' The checks run in order. A missing hoist is reported first, and the write button
            ' stays hidden.
            Assert.Equal("FEHLER" & vbCrLf & "Bitte selektieren sie" & vbCrLf & "mindestens einen Aufzug", s.Form.Fehlertext.Text)
            Assert.False(s.Form.KarteBeschreiben.Visible)

            s.Form.AufzugNummer.SetSelected(0, True)
            s.Form.Pruefe1.PerformClick()
            Assert.True(s.Form.KarteBeschreiben.Visible)
            s.Form.GueltigMonat.Text = ""
            s.Form.KarteBeschreiben.PerformClick()
            ' Clearing the month after a passed check is caught again when writing, and the write
            ' button is hidden once more.
            Assert.Equal("FEHLER" & vbCrLf & "Bitte selektieren sie" & vbCrLf & "einen MONAT", s.Form.Fehlertext.Text)
            Assert.False(s.Form.KarteBeschreiben.Visible)

            s.Form.GueltigMonat.Text = "06"
            s.Form.Pruefe1.PerformClick()
            s.Form.GueltigJahr.Text = "20x7"
            s.Form.KarteBeschreiben.PerformClick()
            Assert.Equal("FEHLER" & vbCrLf & "Bitte selektieren sie" & vbCrLf & "Monat und Jahr als Zahl", s.Form.Fehlertext.Text)
            Assert.False(s.Form.KarteBeschreiben.Visible)
            ' None of the failed attempts records a row, so the chip list stays empty.
            Assert.Empty(File.ReadAllText("C:\RENVATOR\UID-Karten\UID.csv"))
        End Using
    End Sub
End Class
