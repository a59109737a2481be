Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LizenzLesen calls these for a running and for an expired licence. They switch the card menu,
    ''' the same one that the no-licence branch disables.
    ''' </summary>
    Private Sub MenuEnable()
        ' Only this top-level item is switched. WinForms does not open the drop-down of a disabled
        ' menu item, so every card sub-item under it becomes unreachable along with it.
        RFIDSchreibenToolStripMenuItem.Enabled = True
    End Sub

    Private Sub MenuDisable()
        RFIDSchreibenToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' License.lic holds the records as Base64 text protected for this machine. Unprotect gives the
    ''' UTF-8 text back, one site record a line: site|hoists|tenant|yyyy.MM|card-licence flag. The
    ''' program holds no key of its own.
    ''' </summary>
    Private Function Decrypt(ByVal text As String) As String
        ' Base64 decoding throws on malformed text, and Unprotect throws when the data was
        ' protected on another machine, with another scope or with non-empty entropy. Neither
        ' exception is caught here, so both reach the caller. With LocalMachine scope, any user
        ' account on the same machine can unprotect the file.
        Dim Daten As Byte() = Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(text), Nothing, Security.Cryptography.DataProtectionScope.LocalMachine)
        ' The protected bytes must have been UTF-8 when written. Invalid UTF-8 bytes come back as
        ' replacement characters rather than raising an error.
        Return System.Text.Encoding.UTF8.GetString(Daten)
    End Function

    ''' <summary>
    ''' Sets the English captions at start when Lang.txt says E. Texts that the code compares as
    ''' state (KarteSchreiben, Modus, Sprache, Funktion and the hidden labels) stay as they are.
    ''' </summary>
    Private Sub Translate()
        ' Only Text is changed. Control names, handlers and any enabled or visible state set
        ' elsewhere stay as they were.
        RFIDSchreibenToolStripMenuItem.Text = "Chip"
        KartenschreiberToolStripMenuItem.Text = "Chip writer"
        KarteLesenToolStripMenuItem.Text = "Read chip"
        KarteBeschreibenMitToolStripMenuItem.Text = "Write chip with ..."
        KarteBeschreibenToolStripMenuItem.Text = "Chip with user data"
        BaustelleAuswählenToolStripMenuItem.Text = "Select building site"
        BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.Text = "Switch building site (only if several building sites are licensed)"
        FunktionskartenToolStripMenuItem.Text = "Function chips"
        KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem.Text = "Chip with command for data transfer to a mobile (IOS or Android)"
        KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem.Text = "Chip with command for reader configuration"
        VerloreneKarteSperrenToolStripMenuItem.Text = "Block a lost chip"
        KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem.Text = "Chip with command to set a hoist Out Of Service"
        KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem.Text = "Chip with command to set a hoist In Service"
        HilfeToolStripMenuItem.Text = "Help"
        DatenMieterToolStripMenuItem.Text = "Tenant data"
        LizenzToolStripMenuItem.Text = "License"
        SoftwareFreischaltenToolStripMenuItem.Text = "Activate building site"
        LizenzEingebenToolStripMenuItem.Text = "Preamble"
        KonfomitätserklärungSendedatenToolStripMenuItem.Text = "Declaration of conformity / transmission data"
        USBVerbindungEinrichtenToolStripMenuItem.Text = "Configure USB communication port"
        DokumentationToolStripMenuItem.Text = "Documentation"
        EndeToolStripMenuItem.Text = "Exit"
        WartungToolStripMenuItem.Text = "Maintenance"
        DebugEndeToolStripMenuItem.Text = "Debug end"
        SpracheLanguageToolStripMenuItem.Text = "Language"

        ' Hilfsvar is the communication panel opened by the Debug item, and this sets its caption.
        Hilfsvar.Text = "Communication"
        USB_Verbindungen.Text = "USB connections"
        ' Label2 and Label3 read as one phrase around the attempt counter. The limit of 60 appears
        ' here only as caption text.
        Label3.Text = "of 60"
        Label2.Text = "Number of connection attempts:"
        Label1.Text = "Description"
        Achtung.Text = "Attention"
        VerlorenBox.Text = "All issued RFID chips / cards"
        WriterConnected.Text = "Checking whether the writer is connected"
        Label15.Text = "Valid UNTIL:"
        Label19.Text = "Valid FROM:"
        Label5.Text = "Hour :"
        Label13.Text = "Hour :"
        Pruefe1.Text = "Check entries"
        Pruefe2.Text = "Check entries"
        ModusKurz.Text = "Short term"
        ModusLang.Text = "Long term"
        ' The long-term note is split over Label25 and Label26, so both captions must change
        ' together to read as one sentence.
        Label25.Text = "In long term mode the whole month is always"
        Label26.Text = "set as the end timestamp."
        Abbruch.Text = "ABORT"
        KarteBeschreiben.Text = "Write chip"
        WriteNein.Text = "NO"
        WriteJA.Text = "YES"
        fuenf.Text = "Done, please take the chip or card away"
        AufzgHinweis.Text = "Select several hoists"
        NurRENVATOR.Text = "RENVATOR staff ONLY"
        NurRENVATORWartungspersonal.Text = "RENVATOR maintenance staff ONLY"
        WartungAlleAufzuege.Text = "Authorisation for ALL hoists."
        Leerkarte.Text = "Blank chip"
        Label10.Text = "End of rent :"
        Label11.Text = "RALNONO tenant :"
        Label9.Text = "Associated serial numbers:"
        Label6.Text = "Mode :"
        Label44.Text = "Valid until :"
        Aufzuege.Text = "Hoists :"
        FirmaLoeschen.Text = "Delete"
        ' BedienerName2 and Firma2 are hints beside the name and company inputs. The 32-character
        ' limit is only caption text here and is not checked by this method.
        BedienerName2.Text = "max. 32 characters, PLEASE finish with RETURN"
        Firma2.Text = "max. 32 characters"
        Baust1.Text = "Building site :"
        VonESP32gesendet.Text = "Status chip writer"
        GeraeteNr.Text = "Device no."
        Label17.Text = "German umlauts or special characters are NOT possible."
        BedienerName1.Text = "Enter name :"
        Firma1.Text = "Enter company :"
        zwei.Text = "Place the chip or card on the chip writer"
        eins.Text = "Please connect the chip WRITER by a USB cable"
        Label27.Text = "Mode"
        Label24.Text = "Day :"
        Label20.Text = "Year :"
        Label21.Text = "Valid until month :"
        Label16.Text = "Month:"
        Label14.Text = "Day :"
        Label23.Text = "Valid UNTIL year :"
        Label4.Text = "Day :"
        Label22.Text = "Month:"
        Label18.Text = "Valid FROM year :"
        Fehler.Text = "Error"
        Label29.Text = "Current building site :"
        BaustellenauswahlOK.Text = "Done"
        LicBaustellen.Text = "Please select a building site"
        Label28.Text = "Licensed building sites :"
        Label30.Text = "Building site :"
        Label31.Text = "Licensed for :"
        Label32.Text = "Tenant :"
        Label33.Text = "End of rent :"
    End Sub

    Private Sub VersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VersionToolStripMenuItem.Click
        ' Reads the version of the assembly that holds this form. Version.ToString gives its
        ' components joined by dots, for example 1.0.0.0.
        Dim Version As String = GetType(RALNONO_Writer).Assembly.GetName().Version.ToString()
        ' Any value of Sprache other than exactly E, including an empty one, gives the German
        ' text.
        If Sprache.Text = "E" Then
            MessageBox.Show("Program version: " & Version, "Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Programmversion: " & Version, "Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Wartung / Debug shows the communication panel with the COM port, what the writer sent and
    ''' the licence lines; Debug Ende hides it again.
    ''' </summary>
    Private Sub DebugToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebugToolStripMenuItem.Click
        ' BringToFront moves the panel to the top of the z-order, so sibling controls that overlap
        ' it cannot cover it.
        Hilfsvar.Visible = True
        Hilfsvar.BringToFront()
    End Sub

    Private Sub DebugEndeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebugEndeToolStripMenuItem.Click
        ' Only visibility changes here, so the panel keeps its contents and shows them again on
        ' the next Debug click.
        Hilfsvar.Visible = False
    End Sub

End Class
