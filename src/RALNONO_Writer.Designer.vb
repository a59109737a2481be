Partial Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RALNONO_Writer))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.RFIDSchreibenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KartenschreiberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarteLesenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarteBeschreibenMitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarteBeschreibenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaustelleAuswählenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FunktionskartenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerloreneKarteSperrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatenMieterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LizenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoftwareFreischaltenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LizenzEingebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonfomitätserklärungSendedatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.USBVerbindungEinrichtenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WartungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugEndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpracheLanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GermanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MMenu = New System.Windows.Forms.GroupBox()
        Me.Hilfsvar = New System.Windows.Forms.GroupBox()
        Me.RFID_Schreibfehler = New System.Windows.Forms.Label()
        Me.SetOOSorISFrg = New System.Windows.Forms.TextBox()
        Me.Arg = New System.Windows.Forms.Label()
        Me.NeuVerloren = New System.Windows.Forms.ListBox()
        Me.UID_Liste = New System.Windows.Forms.ListBox()
        Me.FahrerListe = New System.Windows.Forms.ListBox()
        Me.U_Id = New System.Windows.Forms.Label()
        Me.Sprache = New System.Windows.Forms.Label()
        Me.Aufzug_Fab_Nr = New System.Windows.Forms.ListBox()
        Me.Aufruf = New System.Windows.Forms.Label()
        Me.BaustellenListe = New System.Windows.Forms.ListBox()
        Me.FabListe = New System.Windows.Forms.ListBox()
        Me.AufzListe = New System.Windows.Forms.ListBox()
        Me.FabNr = New System.Windows.Forms.ListBox()
        Me.KeinAchtungZeigen = New System.Windows.Forms.Label()
        Me.Funktion = New System.Windows.Forms.Label()
        Me.uP_Read = New System.Windows.Forms.RichTextBox()
        Me.Timer1IstBereitsAktiv = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.uP_Antworten = New System.Windows.Forms.TextBox()
        Me.MeldungenVon_uP = New System.Windows.Forms.RichTextBox()
        Me.Mieter_Name = New System.Windows.Forms.Label()
        Me.Mietende = New System.Windows.Forms.ListBox()
        Me.Mietername = New System.Windows.Forms.ListBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.AlleBaustellen = New System.Windows.Forms.ListBox()
        Me.USB_ComPort = New System.Windows.Forms.Label()
        Me.Abbruch22 = New System.Windows.Forms.Label()
        Me.USB_Verbindungen = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AnzVersuche = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.USB_Port = New System.Windows.Forms.Label()
        Me.Beschreibung = New System.Windows.Forms.ListBox()
        Me.cmbPort = New System.Windows.Forms.ListBox()
        Me.KarteSchreiben = New System.Windows.Forms.GroupBox()
        Me.Achtung = New System.Windows.Forms.GroupBox()
        Me.AchtungOK = New System.Windows.Forms.Button()
        Me.AchtungText = New System.Windows.Forms.RichTextBox()
        Me.VerlorenBox = New System.Windows.Forms.GroupBox()
        Me.WriterConnected = New System.Windows.Forms.Label()
        Me.BusyVerloren = New System.Windows.Forms.PictureBox()
        Me.UID = New System.Windows.Forms.Label()
        Me.Fahrer = New System.Windows.Forms.Label()
        Me.Firma = New System.Windows.Forms.Label()
        Me.SortierRichtung = New System.Windows.Forms.Label()
        Me.AlleFahrer = New System.Windows.Forms.ListView()
        Me.KurzZt = New System.Windows.Forms.GroupBox()
        Me.DateTimePickerBIS = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DateTimePickerAB = New System.Windows.Forms.DateTimePicker()
        Me.Pruefe2 = New System.Windows.Forms.Button()
        Me.Bis_Min = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Ab_Min = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.AB_Std = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Bis_Std = New System.Windows.Forms.ComboBox()
        Me.BusyW = New System.Windows.Forms.PictureBox()
        Me.ModusKurz = New System.Windows.Forms.Button()
        Me.ModusLang = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.DateTimePickerLang = New System.Windows.Forms.DateTimePicker()
        Me.Pruefe1 = New System.Windows.Forms.Button()
        Me.Abbruch = New System.Windows.Forms.Button()
        Me.KarteBeschreiben = New System.Windows.Forms.Button()
        Me.Fertig = New System.Windows.Forms.GroupBox()
        Me.WriteNein = New System.Windows.Forms.Button()
        Me.WriteJA = New System.Windows.Forms.Button()
        Me.sechs = New System.Windows.Forms.Label()
        Me.fuenf = New System.Windows.Forms.Label()
        Me.AufzgHinweis = New System.Windows.Forms.Button()
        Me.FabrikationsNrVorher = New System.Windows.Forms.Label()
        Me.NurRENVATOR = New System.Windows.Forms.Label()
        Me.TitelEnglish = New System.Windows.Forms.Label()
        Me.NurRENVATORWartungspersonal = New System.Windows.Forms.Label()
        Me.WartungAlleAufzuege = New System.Windows.Forms.CheckBox()
        Me.Leerkarte = New System.Windows.Forms.Label()
        Me.Miet_Ende = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RALNONO_Mieter = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.AufzugNummer = New System.Windows.Forms.ListBox()
        Me.AusleseBefehl = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.FabrikationsNr = New System.Windows.Forms.Label()
        Me.Aufzuege = New System.Windows.Forms.Label()
        Me.FirmaLoeschen = New System.Windows.Forms.Button()
        Me.FirmaName = New System.Windows.Forms.ComboBox()
        Me.BedienerName2 = New System.Windows.Forms.Label()
        Me.Firma2 = New System.Windows.Forms.Label()
        Me.Baustellen = New System.Windows.Forms.ComboBox()
        Me.Baust1 = New System.Windows.Forms.Label()
        Me.VonESP32gesendet = New System.Windows.Forms.Label()
        Me.GeraeteNr = New System.Windows.Forms.Label()
        Me.LicBusy2 = New System.Windows.Forms.PictureBox()
        Me.einsAbbruch2 = New System.Windows.Forms.Label()
        Me.einsAbbruch = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.zweiOK = New System.Windows.Forms.PictureBox()
        Me.einsOK = New System.Windows.Forms.PictureBox()
        Me.BedienerName = New System.Windows.Forms.TextBox()
        Me.BedienerName1 = New System.Windows.Forms.Label()
        Me.Firma1 = New System.Windows.Forms.Label()
        Me.zwei = New System.Windows.Forms.Label()
        Me.eins = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Modus = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.LetzterTagImMonat = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GueltigJahr = New System.Windows.Forms.TextBox()
        Me.GueltigMonat = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Bis_Tag = New System.Windows.Forms.TextBox()
        Me.Bis_Monat = New System.Windows.Forms.TextBox()
        Me.Bis_Jahr = New System.Windows.Forms.TextBox()
        Me.AB_Tag = New System.Windows.Forms.TextBox()
        Me.Ab_Monat = New System.Windows.Forms.TextBox()
        Me.Ab_Jahr = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer8 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer9 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer10 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer11 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer12 = New System.Windows.Forms.Timer(Me.components)
        Me.Fehler = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Fehlertext = New System.Windows.Forms.RichTextBox()
        Me.Timer13 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer14 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer15 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer16 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer17 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer18 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer19 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer20 = New System.Windows.Forms.Timer(Me.components)
        Me.Lizenz = New System.Windows.Forms.RichTextBox()
        Me.TimerLeseUID = New System.Windows.Forms.Timer(Me.components)
        Me.RC522TestRep = New System.Windows.Forms.Button()
        Me.CE_KIWA = New System.Windows.Forms.Button()
        Me.CE_BACL = New System.Windows.Forms.Button()
        Me.LizensierteBaustellen = New System.Windows.Forms.GroupBox()
        Me.AktuelleBaustelle = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.BaustellenauswahlOK = New System.Windows.Forms.Button()
        Me.LicBaustellen = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LicBaustelle = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LicMieter = New System.Windows.Forms.Label()
        Me.LicEnde = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu.SuspendLayout()
        Me.Hilfsvar.SuspendLayout()
        Me.USB_Verbindungen.SuspendLayout()
        Me.KarteSchreiben.SuspendLayout()
        Me.Achtung.SuspendLayout()
        Me.VerlorenBox.SuspendLayout()
        CType(Me.BusyVerloren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KurzZt.SuspendLayout()
        CType(Me.BusyW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Fertig.SuspendLayout()
        CType(Me.LicBusy2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zweiOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.einsOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Fehler.SuspendLayout()
        Me.LizensierteBaustellen.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1357, 867)
        Me.PictureBox1.TabIndex = 94
        Me.PictureBox1.TabStop = False
        '
        'MainMenu
        '
        Me.MainMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.MainMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MainMenu.Dock = System.Windows.Forms.DockStyle.None
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RFIDSchreibenToolStripMenuItem, Me.HilfeToolStripMenuItem, Me.EndeToolStripMenuItem, Me.WartungToolStripMenuItem, Me.SpracheLanguageToolStripMenuItem})
        Me.MainMenu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.MainMenu.Location = New System.Drawing.Point(1, 269)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(98, 127)
        Me.MainMenu.TabIndex = 1
        Me.MainMenu.Text = "MenuStrip"
        '
        'RFIDSchreibenToolStripMenuItem
        '
        Me.RFIDSchreibenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KartenschreiberToolStripMenuItem, Me.KarteLesenToolStripMenuItem, Me.ToolStripMenuItem2, Me.KarteBeschreibenMitToolStripMenuItem, Me.KarteBeschreibenToolStripMenuItem, Me.ToolStripMenuItem5, Me.BaustelleAuswählenToolStripMenuItem, Me.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripMenuItem3, Me.FunktionskartenToolStripMenuItem, Me.KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem, Me.KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem, Me.VerloreneKarteSperrenToolStripMenuItem, Me.KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem, Me.KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem})
        Me.RFIDSchreibenToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RFIDSchreibenToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.RFIDSchreibenToolStripMenuItem.Name = "RFIDSchreibenToolStripMenuItem"
        Me.RFIDSchreibenToolStripMenuItem.Size = New System.Drawing.Size(91, 22)
        Me.RFIDSchreibenToolStripMenuItem.Text = "Karte"
        '
        'KartenschreiberToolStripMenuItem
        '
        Me.KartenschreiberToolStripMenuItem.BackColor = System.Drawing.Color.Yellow
        Me.KartenschreiberToolStripMenuItem.Enabled = False
        Me.KartenschreiberToolStripMenuItem.Name = "KartenschreiberToolStripMenuItem"
        Me.KartenschreiberToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KartenschreiberToolStripMenuItem.Text = "Kartenschreiber"
        '
        'KarteLesenToolStripMenuItem
        '
        Me.KarteLesenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteLesenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.KarteLesenToolStripMenuItem.Name = "KarteLesenToolStripMenuItem"
        Me.KarteLesenToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KarteLesenToolStripMenuItem.Text = "Karte lesen"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(649, 22)
        Me.ToolStripMenuItem2.Text = "_"
        '
        'KarteBeschreibenMitToolStripMenuItem
        '
        Me.KarteBeschreibenMitToolStripMenuItem.BackColor = System.Drawing.Color.Yellow
        Me.KarteBeschreibenMitToolStripMenuItem.Enabled = False
        Me.KarteBeschreibenMitToolStripMenuItem.Name = "KarteBeschreibenMitToolStripMenuItem"
        Me.KarteBeschreibenMitToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KarteBeschreibenMitToolStripMenuItem.Text = "Karte beschreiben mit ..."
        '
        'KarteBeschreibenToolStripMenuItem
        '
        Me.KarteBeschreibenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteBeschreibenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.KarteBeschreibenToolStripMenuItem.Name = "KarteBeschreibenToolStripMenuItem"
        Me.KarteBeschreibenToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KarteBeschreibenToolStripMenuItem.Text = "Karte mit Nutzerdaten"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(649, 22)
        Me.ToolStripMenuItem5.Text = "    "
        '
        'BaustelleAuswählenToolStripMenuItem
        '
        Me.BaustelleAuswählenToolStripMenuItem.BackColor = System.Drawing.Color.Yellow
        Me.BaustelleAuswählenToolStripMenuItem.Enabled = False
        Me.BaustelleAuswählenToolStripMenuItem.Name = "BaustelleAuswählenToolStripMenuItem"
        Me.BaustelleAuswählenToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.BaustelleAuswählenToolStripMenuItem.Text = "Baustelle auswählen"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ToolStripMenuItem4.Enabled = False
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(649, 22)
        Me.ToolStripMenuItem4.Text = "_"
        '
        'BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem
        '
        Me.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.Name = "BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem"
        Me.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem.Text = "Baustelle umschalten (nur, wenn mehrere Baustellen lizensiert sind)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ToolStripMenuItem3.Enabled = False
        Me.ToolStripMenuItem3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(649, 22)
        Me.ToolStripMenuItem3.Text = "_"
        '
        'FunktionskartenToolStripMenuItem
        '
        Me.FunktionskartenToolStripMenuItem.BackColor = System.Drawing.Color.Yellow
        Me.FunktionskartenToolStripMenuItem.Enabled = False
        Me.FunktionskartenToolStripMenuItem.Name = "FunktionskartenToolStripMenuItem"
        Me.FunktionskartenToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.FunktionskartenToolStripMenuItem.Text = "Funktionskarten"
        '
        'KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem
        '
        Me.KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem.Name = "KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem"
        Me.KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KarteMitBefehlZurDatenübertragungAufEinHandyToolStripMenuItem.Text = "Karte mit Befehl zur Datenübertragung auf ein Handy (IOS oder Android)"
        '
        'KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem
        '
        Me.KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem.Name = "KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem"
        Me.KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KarteMitBefehlZumReichweitentestDesRFIDLesersBeschreibenToolStripMenuItem.Text = "Karte mit Befehl zu Betriebsdateneinstellungen des RFID Lesers beschreiben"
        '
        'VerloreneKarteSperrenToolStripMenuItem
        '
        Me.VerloreneKarteSperrenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.VerloreneKarteSperrenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.VerloreneKarteSperrenToolStripMenuItem.Name = "VerloreneKarteSperrenToolStripMenuItem"
        Me.VerloreneKarteSperrenToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.VerloreneKarteSperrenToolStripMenuItem.Text = "Verlorene Karte sperren"
        '
        'KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem
        '
        Me.KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem.Name = "KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem"
        Me.KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem.Text = "Karte mit Befehl zur Außerbetriebsetzung eines Aufzugs"
        '
        'KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem
        '
        Me.KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem.Name = "KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem"
        Me.KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem.Size = New System.Drawing.Size(649, 22)
        Me.KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem.Text = "Karte mit Befehl zur Inbetriebsetzung eines Aufzugs"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatenMieterToolStripMenuItem, Me.VersionToolStripMenuItem, Me.LizenzToolStripMenuItem, Me.USBVerbindungEinrichtenToolStripMenuItem, Me.DokumentationToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(91, 22)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'DatenMieterToolStripMenuItem
        '
        Me.DatenMieterToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DatenMieterToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.DatenMieterToolStripMenuItem.Name = "DatenMieterToolStripMenuItem"
        Me.DatenMieterToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.DatenMieterToolStripMenuItem.Text = "Daten Mieter"
        '
        'VersionToolStripMenuItem
        '
        Me.VersionToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.VersionToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        Me.VersionToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.VersionToolStripMenuItem.Text = "Version"
        '
        'LizenzToolStripMenuItem
        '
        Me.LizenzToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.LizenzToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SoftwareFreischaltenToolStripMenuItem, Me.LizenzEingebenToolStripMenuItem, Me.KonfomitätserklärungSendedatenToolStripMenuItem})
        Me.LizenzToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.LizenzToolStripMenuItem.Name = "LizenzToolStripMenuItem"
        Me.LizenzToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.LizenzToolStripMenuItem.Text = "Lizenz"
        '
        'SoftwareFreischaltenToolStripMenuItem
        '
        Me.SoftwareFreischaltenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.SoftwareFreischaltenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.SoftwareFreischaltenToolStripMenuItem.Name = "SoftwareFreischaltenToolStripMenuItem"
        Me.SoftwareFreischaltenToolStripMenuItem.Size = New System.Drawing.Size(344, 22)
        Me.SoftwareFreischaltenToolStripMenuItem.Text = "Baustelle aktivieren"
        '
        'LizenzEingebenToolStripMenuItem
        '
        Me.LizenzEingebenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.LizenzEingebenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.LizenzEingebenToolStripMenuItem.Name = "LizenzEingebenToolStripMenuItem"
        Me.LizenzEingebenToolStripMenuItem.Size = New System.Drawing.Size(344, 22)
        Me.LizenzEingebenToolStripMenuItem.Text = "Präambel"
        '
        'KonfomitätserklärungSendedatenToolStripMenuItem
        '
        Me.KonfomitätserklärungSendedatenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KonfomitätserklärungSendedatenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.KonfomitätserklärungSendedatenToolStripMenuItem.Name = "KonfomitätserklärungSendedatenToolStripMenuItem"
        Me.KonfomitätserklärungSendedatenToolStripMenuItem.Size = New System.Drawing.Size(344, 22)
        Me.KonfomitätserklärungSendedatenToolStripMenuItem.Text = "Konfomitätserklärung / Sendedaten"
        '
        'USBVerbindungEinrichtenToolStripMenuItem
        '
        Me.USBVerbindungEinrichtenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.USBVerbindungEinrichtenToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.USBVerbindungEinrichtenToolStripMenuItem.Name = "USBVerbindungEinrichtenToolStripMenuItem"
        Me.USBVerbindungEinrichtenToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.USBVerbindungEinrichtenToolStripMenuItem.Text = "USB Verbindung einrichten"
        '
        'DokumentationToolStripMenuItem
        '
        Me.DokumentationToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DokumentationToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.DokumentationToolStripMenuItem.Name = "DokumentationToolStripMenuItem"
        Me.DokumentationToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.DokumentationToolStripMenuItem.Text = "Dokumentation"
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(91, 22)
        Me.EndeToolStripMenuItem.Text = "Ende"
        '
        'WartungToolStripMenuItem
        '
        Me.WartungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DebugToolStripMenuItem, Me.DebugEndeToolStripMenuItem})
        Me.WartungToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WartungToolStripMenuItem.Name = "WartungToolStripMenuItem"
        Me.WartungToolStripMenuItem.Size = New System.Drawing.Size(91, 18)
        Me.WartungToolStripMenuItem.Text = "Wartung"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DebugToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.DebugToolStripMenuItem.Text = "Debug"
        '
        'DebugEndeToolStripMenuItem
        '
        Me.DebugEndeToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.DebugEndeToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.DebugEndeToolStripMenuItem.Name = "DebugEndeToolStripMenuItem"
        Me.DebugEndeToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.DebugEndeToolStripMenuItem.Text = "Debug Ende"
        '
        'SpracheLanguageToolStripMenuItem
        '
        Me.SpracheLanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GermanToolStripMenuItem, Me.EnglishToolStripMenuItem})
        Me.SpracheLanguageToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpracheLanguageToolStripMenuItem.Name = "SpracheLanguageToolStripMenuItem"
        Me.SpracheLanguageToolStripMenuItem.Size = New System.Drawing.Size(91, 18)
        Me.SpracheLanguageToolStripMenuItem.Text = "Sprache"
        '
        'GermanToolStripMenuItem
        '
        Me.GermanToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.GermanToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.GermanToolStripMenuItem.Name = "GermanToolStripMenuItem"
        Me.GermanToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.GermanToolStripMenuItem.Text = "German"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.EnglishToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.EnglishToolStripMenuItem.Text = "English"
        '
        'MMenu
        '
        Me.MMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.MMenu.Location = New System.Drawing.Point(-1, 269)
        Me.MMenu.Name = "MMenu"
        Me.MMenu.Size = New System.Drawing.Size(83, 590)
        Me.MMenu.TabIndex = 95
        Me.MMenu.TabStop = False
        '
        'Hilfsvar
        '
        Me.Hilfsvar.Controls.Add(Me.RFID_Schreibfehler)
        Me.Hilfsvar.Controls.Add(Me.SetOOSorISFrg)
        Me.Hilfsvar.Controls.Add(Me.Arg)
        Me.Hilfsvar.Controls.Add(Me.NeuVerloren)
        Me.Hilfsvar.Controls.Add(Me.UID_Liste)
        Me.Hilfsvar.Controls.Add(Me.FahrerListe)
        Me.Hilfsvar.Controls.Add(Me.U_Id)
        Me.Hilfsvar.Controls.Add(Me.Sprache)
        Me.Hilfsvar.Controls.Add(Me.Aufzug_Fab_Nr)
        Me.Hilfsvar.Controls.Add(Me.Aufruf)
        Me.Hilfsvar.Controls.Add(Me.BaustellenListe)
        Me.Hilfsvar.Controls.Add(Me.FabListe)
        Me.Hilfsvar.Controls.Add(Me.AufzListe)
        Me.Hilfsvar.Controls.Add(Me.FabNr)
        Me.Hilfsvar.Controls.Add(Me.KeinAchtungZeigen)
        Me.Hilfsvar.Controls.Add(Me.Funktion)
        Me.Hilfsvar.Controls.Add(Me.uP_Read)
        Me.Hilfsvar.Controls.Add(Me.Timer1IstBereitsAktiv)
        Me.Hilfsvar.Controls.Add(Me.Label7)
        Me.Hilfsvar.Controls.Add(Me.uP_Antworten)
        Me.Hilfsvar.Controls.Add(Me.MeldungenVon_uP)
        Me.Hilfsvar.Controls.Add(Me.Mieter_Name)
        Me.Hilfsvar.Controls.Add(Me.Mietende)
        Me.Hilfsvar.Controls.Add(Me.Mietername)
        Me.Hilfsvar.Controls.Add(Me.RichTextBox1)
        Me.Hilfsvar.Controls.Add(Me.AlleBaustellen)
        Me.Hilfsvar.Controls.Add(Me.USB_ComPort)
        Me.Hilfsvar.Controls.Add(Me.Abbruch22)
        Me.Hilfsvar.Location = New System.Drawing.Point(755, 11)
        Me.Hilfsvar.Name = "Hilfsvar"
        Me.Hilfsvar.Size = New System.Drawing.Size(532, 534)
        Me.Hilfsvar.TabIndex = 96
        Me.Hilfsvar.TabStop = False
        Me.Hilfsvar.Text = "Kommunikation"
        Me.Hilfsvar.Visible = False
        '
        'RFID_Schreibfehler
        '
        Me.RFID_Schreibfehler.AutoSize = True
        Me.RFID_Schreibfehler.Location = New System.Drawing.Point(396, 213)
        Me.RFID_Schreibfehler.Name = "RFID_Schreibfehler"
        Me.RFID_Schreibfehler.Size = New System.Drawing.Size(13, 13)
        Me.RFID_Schreibfehler.TabIndex = 484
        Me.RFID_Schreibfehler.Text = "0"
        '
        'SetOOSorISFrg
        '
        Me.SetOOSorISFrg.Location = New System.Drawing.Point(334, 51)
        Me.SetOOSorISFrg.Name = "SetOOSorISFrg"
        Me.SetOOSorISFrg.Size = New System.Drawing.Size(20, 20)
        Me.SetOOSorISFrg.TabIndex = 483
        Me.SetOOSorISFrg.Text = "0"
        '
        'Arg
        '
        Me.Arg.AutoSize = True
        Me.Arg.Location = New System.Drawing.Point(341, 175)
        Me.Arg.Name = "Arg"
        Me.Arg.Size = New System.Drawing.Size(13, 13)
        Me.Arg.TabIndex = 104
        Me.Arg.Text = "0"
        '
        'NeuVerloren
        '
        Me.NeuVerloren.FormattingEnabled = True
        Me.NeuVerloren.Location = New System.Drawing.Point(333, 24)
        Me.NeuVerloren.Name = "NeuVerloren"
        Me.NeuVerloren.Size = New System.Drawing.Size(79, 17)
        Me.NeuVerloren.TabIndex = 103
        '
        'UID_Liste
        '
        Me.UID_Liste.FormattingEnabled = True
        Me.UID_Liste.Location = New System.Drawing.Point(324, 404)
        Me.UID_Liste.Name = "UID_Liste"
        Me.UID_Liste.Size = New System.Drawing.Size(59, 121)
        Me.UID_Liste.TabIndex = 102
        '
        'FahrerListe
        '
        Me.FahrerListe.FormattingEnabled = True
        Me.FahrerListe.Location = New System.Drawing.Point(389, 404)
        Me.FahrerListe.Name = "FahrerListe"
        Me.FahrerListe.Size = New System.Drawing.Size(132, 121)
        Me.FahrerListe.TabIndex = 101
        '
        'U_Id
        '
        Me.U_Id.AutoSize = True
        Me.U_Id.Location = New System.Drawing.Point(180, 22)
        Me.U_Id.Name = "U_Id"
        Me.U_Id.Size = New System.Drawing.Size(30, 13)
        Me.U_Id.TabIndex = 100
        Me.U_Id.Text = "U_Id"
        '
        'Sprache
        '
        Me.Sprache.AutoSize = True
        Me.Sprache.Location = New System.Drawing.Point(341, 212)
        Me.Sprache.Name = "Sprache"
        Me.Sprache.Size = New System.Drawing.Size(15, 13)
        Me.Sprache.TabIndex = 99
        Me.Sprache.Text = "D"
        '
        'Aufzug_Fab_Nr
        '
        Me.Aufzug_Fab_Nr.FormattingEnabled = True
        Me.Aufzug_Fab_Nr.Location = New System.Drawing.Point(423, 47)
        Me.Aufzug_Fab_Nr.Name = "Aufzug_Fab_Nr"
        Me.Aufzug_Fab_Nr.Size = New System.Drawing.Size(79, 30)
        Me.Aufzug_Fab_Nr.TabIndex = 80
        '
        'Aufruf
        '
        Me.Aufruf.AutoSize = True
        Me.Aufruf.Location = New System.Drawing.Point(341, 194)
        Me.Aufruf.Name = "Aufruf"
        Me.Aufruf.Size = New System.Drawing.Size(13, 13)
        Me.Aufruf.TabIndex = 98
        Me.Aufruf.Text = "0"
        '
        'BaustellenListe
        '
        Me.BaustellenListe.FormattingEnabled = True
        Me.BaustellenListe.Location = New System.Drawing.Point(324, 254)
        Me.BaustellenListe.Name = "BaustellenListe"
        Me.BaustellenListe.Size = New System.Drawing.Size(59, 147)
        Me.BaustellenListe.TabIndex = 97
        '
        'FabListe
        '
        Me.FabListe.FormattingEnabled = True
        Me.FabListe.Location = New System.Drawing.Point(456, 254)
        Me.FabListe.Name = "FabListe"
        Me.FabListe.Size = New System.Drawing.Size(65, 147)
        Me.FabListe.TabIndex = 96
        '
        'AufzListe
        '
        Me.AufzListe.FormattingEnabled = True
        Me.AufzListe.Location = New System.Drawing.Point(389, 254)
        Me.AufzListe.Name = "AufzListe"
        Me.AufzListe.Size = New System.Drawing.Size(65, 147)
        Me.AufzListe.TabIndex = 95
        '
        'FabNr
        '
        Me.FabNr.FormattingEnabled = True
        Me.FabNr.Location = New System.Drawing.Point(422, 82)
        Me.FabNr.Name = "FabNr"
        Me.FabNr.Size = New System.Drawing.Size(86, 30)
        Me.FabNr.TabIndex = 94
        '
        'KeinAchtungZeigen
        '
        Me.KeinAchtungZeigen.AutoSize = True
        Me.KeinAchtungZeigen.Location = New System.Drawing.Point(372, 194)
        Me.KeinAchtungZeigen.Name = "KeinAchtungZeigen"
        Me.KeinAchtungZeigen.Size = New System.Drawing.Size(13, 13)
        Me.KeinAchtungZeigen.TabIndex = 93
        Me.KeinAchtungZeigen.Text = "0"
        '
        'Funktion
        '
        Me.Funktion.AutoSize = True
        Me.Funktion.Location = New System.Drawing.Point(409, 194)
        Me.Funktion.Name = "Funktion"
        Me.Funktion.Size = New System.Drawing.Size(13, 13)
        Me.Funktion.TabIndex = 92
        Me.Funktion.Text = "0"
        '
        'uP_Read
        '
        Me.uP_Read.Location = New System.Drawing.Point(6, 51)
        Me.uP_Read.Name = "uP_Read"
        Me.uP_Read.Size = New System.Drawing.Size(308, 179)
        Me.uP_Read.TabIndex = 91
        Me.uP_Read.Text = ""
        '
        'Timer1IstBereitsAktiv
        '
        Me.Timer1IstBereitsAktiv.AutoSize = True
        Me.Timer1IstBereitsAktiv.Location = New System.Drawing.Point(390, 194)
        Me.Timer1IstBereitsAktiv.Name = "Timer1IstBereitsAktiv"
        Me.Timer1IstBereitsAktiv.Size = New System.Drawing.Size(13, 13)
        Me.Timer1IstBereitsAktiv.TabIndex = 90
        Me.Timer1IstBereitsAktiv.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 20)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "COM Port:"
        '
        'uP_Antworten
        '
        Me.uP_Antworten.Location = New System.Drawing.Point(6, 233)
        Me.uP_Antworten.Name = "uP_Antworten"
        Me.uP_Antworten.Size = New System.Drawing.Size(515, 20)
        Me.uP_Antworten.TabIndex = 87
        '
        'MeldungenVon_uP
        '
        Me.MeldungenVon_uP.Location = New System.Drawing.Point(6, 390)
        Me.MeldungenVon_uP.Name = "MeldungenVon_uP"
        Me.MeldungenVon_uP.Size = New System.Drawing.Size(306, 142)
        Me.MeldungenVon_uP.TabIndex = 86
        Me.MeldungenVon_uP.Text = ""
        '
        'Mieter_Name
        '
        Me.Mieter_Name.AutoSize = True
        Me.Mieter_Name.Location = New System.Drawing.Point(428, 194)
        Me.Mieter_Name.Name = "Mieter_Name"
        Me.Mieter_Name.Size = New System.Drawing.Size(70, 13)
        Me.Mieter_Name.TabIndex = 85
        Me.Mieter_Name.Text = "Mieter_Name"
        '
        'Mietende
        '
        Me.Mietende.FormattingEnabled = True
        Me.Mietende.Location = New System.Drawing.Point(433, 159)
        Me.Mietende.Name = "Mietende"
        Me.Mietende.Size = New System.Drawing.Size(65, 30)
        Me.Mietende.TabIndex = 84
        '
        'Mietername
        '
        Me.Mietername.FormattingEnabled = True
        Me.Mietername.Location = New System.Drawing.Point(433, 123)
        Me.Mietername.Name = "Mietername"
        Me.Mietername.Size = New System.Drawing.Size(65, 30)
        Me.Mietername.TabIndex = 83
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(6, 259)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(306, 129)
        Me.RichTextBox1.TabIndex = 82
        Me.RichTextBox1.Text = ""
        '
        'AlleBaustellen
        '
        Me.AlleBaustellen.FormattingEnabled = True
        Me.AlleBaustellen.Location = New System.Drawing.Point(433, 11)
        Me.AlleBaustellen.Name = "AlleBaustellen"
        Me.AlleBaustellen.Size = New System.Drawing.Size(65, 30)
        Me.AlleBaustellen.TabIndex = 81
        '
        'USB_ComPort
        '
        Me.USB_ComPort.AutoSize = True
        Me.USB_ComPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.USB_ComPort.Location = New System.Drawing.Point(103, 20)
        Me.USB_ComPort.Name = "USB_ComPort"
        Me.USB_ComPort.Size = New System.Drawing.Size(19, 20)
        Me.USB_ComPort.TabIndex = 79
        Me.USB_ComPort.Text = "0"
        '
        'Abbruch22
        '
        Me.Abbruch22.AutoSize = True
        Me.Abbruch22.Location = New System.Drawing.Point(355, 194)
        Me.Abbruch22.Name = "Abbruch22"
        Me.Abbruch22.Size = New System.Drawing.Size(13, 13)
        Me.Abbruch22.TabIndex = 78
        Me.Abbruch22.Text = "0"
        '
        'USB_Verbindungen
        '
        Me.USB_Verbindungen.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.USB_Verbindungen.Controls.Add(Me.Label3)
        Me.USB_Verbindungen.Controls.Add(Me.AnzVersuche)
        Me.USB_Verbindungen.Controls.Add(Me.Label2)
        Me.USB_Verbindungen.Controls.Add(Me.Label1)
        Me.USB_Verbindungen.Controls.Add(Me.USB_Port)
        Me.USB_Verbindungen.Controls.Add(Me.Beschreibung)
        Me.USB_Verbindungen.Controls.Add(Me.cmbPort)
        Me.USB_Verbindungen.ForeColor = System.Drawing.Color.Yellow
        Me.USB_Verbindungen.Location = New System.Drawing.Point(150, 54)
        Me.USB_Verbindungen.Name = "USB_Verbindungen"
        Me.USB_Verbindungen.Size = New System.Drawing.Size(584, 281)
        Me.USB_Verbindungen.TabIndex = 97
        Me.USB_Verbindungen.TabStop = False
        Me.USB_Verbindungen.Text = "USB Verbindungen"
        Me.USB_Verbindungen.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Yellow
        Me.Label3.Location = New System.Drawing.Point(285, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 18)
        Me.Label3.TabIndex = 84
        Me.Label3.Text = "von 60"
        '
        'AnzVersuche
        '
        Me.AnzVersuche.AutoSize = True
        Me.AnzVersuche.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnzVersuche.ForeColor = System.Drawing.Color.Yellow
        Me.AnzVersuche.Location = New System.Drawing.Point(239, 16)
        Me.AnzVersuche.Name = "AnzVersuche"
        Me.AnzVersuche.Size = New System.Drawing.Size(17, 18)
        Me.AnzVersuche.TabIndex = 83
        Me.AnzVersuche.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(5, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(228, 18)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Anzahl Verbindungsversuche:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(91, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 18)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "Klartext"
        '
        'USB_Port
        '
        Me.USB_Port.AutoSize = True
        Me.USB_Port.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.USB_Port.ForeColor = System.Drawing.Color.Yellow
        Me.USB_Port.Location = New System.Drawing.Point(6, 39)
        Me.USB_Port.Name = "USB_Port"
        Me.USB_Port.Size = New System.Drawing.Size(79, 18)
        Me.USB_Port.TabIndex = 80
        Me.USB_Port.Text = "USB Port"
        '
        'Beschreibung
        '
        Me.Beschreibung.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Beschreibung.FormattingEnabled = True
        Me.Beschreibung.ItemHeight = 18
        Me.Beschreibung.Location = New System.Drawing.Point(91, 59)
        Me.Beschreibung.Name = "Beschreibung"
        Me.Beschreibung.Size = New System.Drawing.Size(487, 166)
        Me.Beschreibung.TabIndex = 79
        '
        'cmbPort
        '
        Me.cmbPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPort.FormattingEnabled = True
        Me.cmbPort.ItemHeight = 18
        Me.cmbPort.Location = New System.Drawing.Point(8, 59)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(77, 166)
        Me.cmbPort.TabIndex = 78
        '
        'KarteSchreiben
        '
        Me.KarteSchreiben.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteSchreiben.Controls.Add(Me.Achtung)
        Me.KarteSchreiben.Controls.Add(Me.VerlorenBox)
        Me.KarteSchreiben.Controls.Add(Me.KurzZt)
        Me.KarteSchreiben.Controls.Add(Me.BusyW)
        Me.KarteSchreiben.Controls.Add(Me.ModusKurz)
        Me.KarteSchreiben.Controls.Add(Me.ModusLang)
        Me.KarteSchreiben.Controls.Add(Me.Label26)
        Me.KarteSchreiben.Controls.Add(Me.Label25)
        Me.KarteSchreiben.Controls.Add(Me.DateTimePickerLang)
        Me.KarteSchreiben.Controls.Add(Me.Pruefe1)
        Me.KarteSchreiben.Controls.Add(Me.Abbruch)
        Me.KarteSchreiben.Controls.Add(Me.KarteBeschreiben)
        Me.KarteSchreiben.Controls.Add(Me.Fertig)
        Me.KarteSchreiben.Controls.Add(Me.AufzgHinweis)
        Me.KarteSchreiben.Controls.Add(Me.FabrikationsNrVorher)
        Me.KarteSchreiben.Controls.Add(Me.NurRENVATOR)
        Me.KarteSchreiben.Controls.Add(Me.TitelEnglish)
        Me.KarteSchreiben.Controls.Add(Me.NurRENVATORWartungspersonal)
        Me.KarteSchreiben.Controls.Add(Me.WartungAlleAufzuege)
        Me.KarteSchreiben.Controls.Add(Me.Leerkarte)
        Me.KarteSchreiben.Controls.Add(Me.Miet_Ende)
        Me.KarteSchreiben.Controls.Add(Me.Label10)
        Me.KarteSchreiben.Controls.Add(Me.Label11)
        Me.KarteSchreiben.Controls.Add(Me.RALNONO_Mieter)
        Me.KarteSchreiben.Controls.Add(Me.Label9)
        Me.KarteSchreiben.Controls.Add(Me.AufzugNummer)
        Me.KarteSchreiben.Controls.Add(Me.AusleseBefehl)
        Me.KarteSchreiben.Controls.Add(Me.Label6)
        Me.KarteSchreiben.Controls.Add(Me.Label44)
        Me.KarteSchreiben.Controls.Add(Me.FabrikationsNr)
        Me.KarteSchreiben.Controls.Add(Me.Aufzuege)
        Me.KarteSchreiben.Controls.Add(Me.FirmaLoeschen)
        Me.KarteSchreiben.Controls.Add(Me.FirmaName)
        Me.KarteSchreiben.Controls.Add(Me.BedienerName2)
        Me.KarteSchreiben.Controls.Add(Me.Firma2)
        Me.KarteSchreiben.Controls.Add(Me.Baustellen)
        Me.KarteSchreiben.Controls.Add(Me.Baust1)
        Me.KarteSchreiben.Controls.Add(Me.VonESP32gesendet)
        Me.KarteSchreiben.Controls.Add(Me.GeraeteNr)
        Me.KarteSchreiben.Controls.Add(Me.LicBusy2)
        Me.KarteSchreiben.Controls.Add(Me.einsAbbruch2)
        Me.KarteSchreiben.Controls.Add(Me.einsAbbruch)
        Me.KarteSchreiben.Controls.Add(Me.Label17)
        Me.KarteSchreiben.Controls.Add(Me.zweiOK)
        Me.KarteSchreiben.Controls.Add(Me.einsOK)
        Me.KarteSchreiben.Controls.Add(Me.BedienerName)
        Me.KarteSchreiben.Controls.Add(Me.BedienerName1)
        Me.KarteSchreiben.Controls.Add(Me.Firma1)
        Me.KarteSchreiben.Controls.Add(Me.zwei)
        Me.KarteSchreiben.Controls.Add(Me.eins)
        Me.KarteSchreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KarteSchreiben.ForeColor = System.Drawing.Color.White
        Me.KarteSchreiben.Location = New System.Drawing.Point(104, 249)
        Me.KarteSchreiben.Name = "KarteSchreiben"
        Me.KarteSchreiben.Size = New System.Drawing.Size(1253, 719)
        Me.KarteSchreiben.TabIndex = 98
        Me.KarteSchreiben.TabStop = False
        Me.KarteSchreiben.Text = "Karte beschreiben"
        Me.KarteSchreiben.Visible = False
        '
        'Achtung
        '
        Me.Achtung.Controls.Add(Me.AchtungOK)
        Me.Achtung.Controls.Add(Me.AchtungText)
        Me.Achtung.Location = New System.Drawing.Point(836, 538)
        Me.Achtung.Name = "Achtung"
        Me.Achtung.Size = New System.Drawing.Size(401, 166)
        Me.Achtung.TabIndex = 445
        Me.Achtung.TabStop = False
        Me.Achtung.Text = "Achtung"
        Me.Achtung.Visible = False
        '
        'AchtungOK
        '
        Me.AchtungOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.AchtungOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AchtungOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.AchtungOK.ForeColor = System.Drawing.Color.White
        Me.AchtungOK.Image = CType(resources.GetObject("AchtungOK.Image"), System.Drawing.Image)
        Me.AchtungOK.Location = New System.Drawing.Point(178, 132)
        Me.AchtungOK.Name = "AchtungOK"
        Me.AchtungOK.Size = New System.Drawing.Size(55, 30)
        Me.AchtungOK.TabIndex = 12
        Me.AchtungOK.Text = "OK"
        Me.AchtungOK.UseVisualStyleBackColor = False
        '
        'AchtungText
        '
        Me.AchtungText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AchtungText.Location = New System.Drawing.Point(6, 14)
        Me.AchtungText.Name = "AchtungText"
        Me.AchtungText.Size = New System.Drawing.Size(389, 114)
        Me.AchtungText.TabIndex = 0
        Me.AchtungText.Text = ""
        '
        'VerlorenBox
        '
        Me.VerlorenBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.VerlorenBox.Controls.Add(Me.WriterConnected)
        Me.VerlorenBox.Controls.Add(Me.BusyVerloren)
        Me.VerlorenBox.Controls.Add(Me.UID)
        Me.VerlorenBox.Controls.Add(Me.Fahrer)
        Me.VerlorenBox.Controls.Add(Me.Firma)
        Me.VerlorenBox.Controls.Add(Me.SortierRichtung)
        Me.VerlorenBox.Controls.Add(Me.AlleFahrer)
        Me.VerlorenBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerlorenBox.ForeColor = System.Drawing.Color.White
        Me.VerlorenBox.Location = New System.Drawing.Point(624, 142)
        Me.VerlorenBox.Name = "VerlorenBox"
        Me.VerlorenBox.Size = New System.Drawing.Size(1237, 537)
        Me.VerlorenBox.TabIndex = 447
        Me.VerlorenBox.TabStop = False
        Me.VerlorenBox.Text = "Alle vergebenen RFID Chip's / - Karten"
        Me.VerlorenBox.Visible = False
        '
        'WriterConnected
        '
        Me.WriterConnected.AutoSize = True
        Me.WriterConnected.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WriterConnected.ForeColor = System.Drawing.Color.Yellow
        Me.WriterConnected.Location = New System.Drawing.Point(160, 153)
        Me.WriterConnected.Name = "WriterConnected"
        Me.WriterConnected.Size = New System.Drawing.Size(341, 18)
        Me.WriterConnected.TabIndex = 456
        Me.WriterConnected.Text = "Untersuche, ob Schreiber angeschlossen ist"
        Me.WriterConnected.Visible = False
        '
        'BusyVerloren
        '
        Me.BusyVerloren.Image = CType(resources.GetObject("BusyVerloren.Image"), System.Drawing.Image)
        Me.BusyVerloren.Location = New System.Drawing.Point(307, 169)
        Me.BusyVerloren.Name = "BusyVerloren"
        Me.BusyVerloren.Size = New System.Drawing.Size(67, 78)
        Me.BusyVerloren.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.BusyVerloren.TabIndex = 455
        Me.BusyVerloren.TabStop = False
        Me.BusyVerloren.UseWaitCursor = True
        Me.BusyVerloren.Visible = False
        '
        'UID
        '
        Me.UID.AutoSize = True
        Me.UID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UID.ForeColor = System.Drawing.Color.Yellow
        Me.UID.Location = New System.Drawing.Point(460, 514)
        Me.UID.Name = "UID"
        Me.UID.Size = New System.Drawing.Size(36, 18)
        Me.UID.TabIndex = 454
        Me.UID.Text = "UID"
        '
        'Fahrer
        '
        Me.Fahrer.AutoSize = True
        Me.Fahrer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fahrer.ForeColor = System.Drawing.Color.Yellow
        Me.Fahrer.Location = New System.Drawing.Point(230, 514)
        Me.Fahrer.Name = "Fahrer"
        Me.Fahrer.Size = New System.Drawing.Size(57, 18)
        Me.Fahrer.TabIndex = 453
        Me.Fahrer.Text = "Fahrer"
        '
        'Firma
        '
        Me.Firma.AutoSize = True
        Me.Firma.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Firma.ForeColor = System.Drawing.Color.Yellow
        Me.Firma.Location = New System.Drawing.Point(10, 514)
        Me.Firma.Name = "Firma"
        Me.Firma.Size = New System.Drawing.Size(51, 18)
        Me.Firma.TabIndex = 452
        Me.Firma.Text = "Firma"
        '
        'SortierRichtung
        '
        Me.SortierRichtung.AutoSize = True
        Me.SortierRichtung.Location = New System.Drawing.Point(806, 504)
        Me.SortierRichtung.Name = "SortierRichtung"
        Me.SortierRichtung.Size = New System.Drawing.Size(16, 16)
        Me.SortierRichtung.TabIndex = 1
        Me.SortierRichtung.Text = "1"
        Me.SortierRichtung.Visible = False
        '
        'AlleFahrer
        '
        Me.AlleFahrer.Location = New System.Drawing.Point(10, 21)
        Me.AlleFahrer.Name = "AlleFahrer"
        Me.AlleFahrer.Size = New System.Drawing.Size(624, 490)
        Me.AlleFahrer.TabIndex = 0
        Me.AlleFahrer.UseCompatibleStateImageBehavior = False
        '
        'KurzZt
        '
        Me.KurzZt.Controls.Add(Me.DateTimePickerBIS)
        Me.KurzZt.Controls.Add(Me.Label15)
        Me.KurzZt.Controls.Add(Me.Label19)
        Me.KurzZt.Controls.Add(Me.DateTimePickerAB)
        Me.KurzZt.Controls.Add(Me.Pruefe2)
        Me.KurzZt.Controls.Add(Me.Bis_Min)
        Me.KurzZt.Controls.Add(Me.Label8)
        Me.KurzZt.Controls.Add(Me.Label5)
        Me.KurzZt.Controls.Add(Me.Ab_Min)
        Me.KurzZt.Controls.Add(Me.Label12)
        Me.KurzZt.Controls.Add(Me.AB_Std)
        Me.KurzZt.Controls.Add(Me.Label13)
        Me.KurzZt.Controls.Add(Me.Bis_Std)
        Me.KurzZt.Location = New System.Drawing.Point(16, 469)
        Me.KurzZt.Name = "KurzZt"
        Me.KurzZt.Size = New System.Drawing.Size(1211, 80)
        Me.KurzZt.TabIndex = 463
        Me.KurzZt.TabStop = False
        Me.KurzZt.Visible = False
        '
        'DateTimePickerBIS
        '
        Me.DateTimePickerBIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerBIS.Location = New System.Drawing.Point(99, 47)
        Me.DateTimePickerBIS.Name = "DateTimePickerBIS"
        Me.DateTimePickerBIS.Size = New System.Drawing.Size(257, 24)
        Me.DateTimePickerBIS.TabIndex = 473
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(9, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 18)
        Me.Label15.TabIndex = 472
        Me.Label15.Text = "Gültig BIS:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(9, 14)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 18)
        Me.Label19.TabIndex = 471
        Me.Label19.Text = "Gültig  AB:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateTimePickerAB
        '
        Me.DateTimePickerAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAB.Location = New System.Drawing.Point(99, 10)
        Me.DateTimePickerAB.Name = "DateTimePickerAB"
        Me.DateTimePickerAB.Size = New System.Drawing.Size(257, 24)
        Me.DateTimePickerAB.TabIndex = 470
        '
        'Pruefe2
        '
        Me.Pruefe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Pruefe2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Pruefe2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pruefe2.ForeColor = System.Drawing.Color.White
        Me.Pruefe2.Image = CType(resources.GetObject("Pruefe2.Image"), System.Drawing.Image)
        Me.Pruefe2.Location = New System.Drawing.Point(658, 23)
        Me.Pruefe2.Name = "Pruefe2"
        Me.Pruefe2.Size = New System.Drawing.Size(137, 37)
        Me.Pruefe2.TabIndex = 469
        Me.Pruefe2.Text = "Eingaben prüfen"
        Me.Pruefe2.UseVisualStyleBackColor = False
        '
        'Bis_Min
        '
        Me.Bis_Min.FormattingEnabled = True
        Me.Bis_Min.Location = New System.Drawing.Point(585, 47)
        Me.Bis_Min.Name = "Bis_Min"
        Me.Bis_Min.Size = New System.Drawing.Size(46, 26)
        Me.Bis_Min.TabIndex = 446
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(520, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 18)
        Me.Label8.TabIndex = 468
        Me.Label8.Text = "Minute :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(372, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 18)
        Me.Label5.TabIndex = 465
        Me.Label5.Text = "Stunde :"
        '
        'Ab_Min
        '
        Me.Ab_Min.FormattingEnabled = True
        Me.Ab_Min.Location = New System.Drawing.Point(585, 10)
        Me.Ab_Min.Name = "Ab_Min"
        Me.Ab_Min.Size = New System.Drawing.Size(46, 26)
        Me.Ab_Min.TabIndex = 457
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(520, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 18)
        Me.Label12.TabIndex = 458
        Me.Label12.Text = "Minute :"
        '
        'AB_Std
        '
        Me.AB_Std.FormattingEnabled = True
        Me.AB_Std.Location = New System.Drawing.Point(441, 10)
        Me.AB_Std.Name = "AB_Std"
        Me.AB_Std.Size = New System.Drawing.Size(52, 26)
        Me.AB_Std.TabIndex = 450
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(372, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 18)
        Me.Label13.TabIndex = 455
        Me.Label13.Text = "Stunde :"
        '
        'Bis_Std
        '
        Me.Bis_Std.FormattingEnabled = True
        Me.Bis_Std.Location = New System.Drawing.Point(441, 47)
        Me.Bis_Std.Name = "Bis_Std"
        Me.Bis_Std.Size = New System.Drawing.Size(52, 26)
        Me.Bis_Std.TabIndex = 7
        '
        'BusyW
        '
        Me.BusyW.Image = CType(resources.GetObject("BusyW.Image"), System.Drawing.Image)
        Me.BusyW.Location = New System.Drawing.Point(317, 546)
        Me.BusyW.Name = "BusyW"
        Me.BusyW.Size = New System.Drawing.Size(67, 78)
        Me.BusyW.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.BusyW.TabIndex = 98
        Me.BusyW.TabStop = False
        Me.BusyW.UseWaitCursor = True
        Me.BusyW.Visible = False
        '
        'ModusKurz
        '
        Me.ModusKurz.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ModusKurz.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModusKurz.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModusKurz.ForeColor = System.Drawing.Color.White
        Me.ModusKurz.Image = CType(resources.GetObject("ModusKurz.Image"), System.Drawing.Image)
        Me.ModusKurz.Location = New System.Drawing.Point(260, 444)
        Me.ModusKurz.Name = "ModusKurz"
        Me.ModusKurz.Size = New System.Drawing.Size(91, 27)
        Me.ModusKurz.TabIndex = 475
        Me.ModusKurz.Text = "Kurzzeit"
        Me.ModusKurz.UseVisualStyleBackColor = False
        '
        'ModusLang
        '
        Me.ModusLang.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.ModusLang.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModusLang.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModusLang.ForeColor = System.Drawing.Color.White
        Me.ModusLang.Image = CType(resources.GetObject("ModusLang.Image"), System.Drawing.Image)
        Me.ModusLang.Location = New System.Drawing.Point(164, 444)
        Me.ModusLang.Name = "ModusLang"
        Me.ModusLang.Size = New System.Drawing.Size(91, 27)
        Me.ModusLang.TabIndex = 474
        Me.ModusLang.Text = "Langzeit"
        Me.ModusLang.UseVisualStyleBackColor = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Yellow
        Me.Label26.Location = New System.Drawing.Point(607, 491)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(249, 20)
        Me.Label26.TabIndex = 473
        Me.Label26.Text = "als Ende-Zeitstempel gesetzt."
        Me.Label26.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Yellow
        Me.Label25.Location = New System.Drawing.Point(607, 471)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(465, 20)
        Me.Label25.TabIndex = 472
        Me.Label25.Text = "Im Langzeitmodus wird grundsätzlich der gesamte Monat"
        Me.Label25.Visible = False
        '
        'DateTimePickerLang
        '
        Me.DateTimePickerLang.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerLang.Location = New System.Drawing.Point(164, 480)
        Me.DateTimePickerLang.Name = "DateTimePickerLang"
        Me.DateTimePickerLang.Size = New System.Drawing.Size(294, 24)
        Me.DateTimePickerLang.TabIndex = 471
        Me.DateTimePickerLang.Visible = False
        '
        'Pruefe1
        '
        Me.Pruefe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Pruefe1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Pruefe1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pruefe1.ForeColor = System.Drawing.Color.White
        Me.Pruefe1.Image = CType(resources.GetObject("Pruefe1.Image"), System.Drawing.Image)
        Me.Pruefe1.Location = New System.Drawing.Point(464, 472)
        Me.Pruefe1.Name = "Pruefe1"
        Me.Pruefe1.Size = New System.Drawing.Size(137, 37)
        Me.Pruefe1.TabIndex = 464
        Me.Pruefe1.Text = "Eingaben prüfen"
        Me.Pruefe1.UseVisualStyleBackColor = False
        Me.Pruefe1.Visible = False
        '
        'Abbruch
        '
        Me.Abbruch.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Abbruch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Abbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abbruch.ForeColor = System.Drawing.Color.White
        Me.Abbruch.Image = CType(resources.GetObject("Abbruch.Image"), System.Drawing.Image)
        Me.Abbruch.Location = New System.Drawing.Point(16, 555)
        Me.Abbruch.Name = "Abbruch"
        Me.Abbruch.Size = New System.Drawing.Size(139, 37)
        Me.Abbruch.TabIndex = 448
        Me.Abbruch.Text = "ABBRUCH"
        Me.Abbruch.UseVisualStyleBackColor = False
        '
        'KarteBeschreiben
        '
        Me.KarteBeschreiben.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.KarteBeschreiben.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.KarteBeschreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KarteBeschreiben.ForeColor = System.Drawing.Color.White
        Me.KarteBeschreiben.Image = CType(resources.GetObject("KarteBeschreiben.Image"), System.Drawing.Image)
        Me.KarteBeschreiben.Location = New System.Drawing.Point(164, 555)
        Me.KarteBeschreiben.Name = "KarteBeschreiben"
        Me.KarteBeschreiben.Size = New System.Drawing.Size(139, 37)
        Me.KarteBeschreiben.TabIndex = 9
        Me.KarteBeschreiben.Text = "Karte schreiben"
        Me.KarteBeschreiben.UseVisualStyleBackColor = False
        Me.KarteBeschreiben.Visible = False
        '
        'Fertig
        '
        Me.Fertig.Controls.Add(Me.WriteNein)
        Me.Fertig.Controls.Add(Me.WriteJA)
        Me.Fertig.Controls.Add(Me.sechs)
        Me.Fertig.Controls.Add(Me.fuenf)
        Me.Fertig.Location = New System.Drawing.Point(4, 588)
        Me.Fertig.Name = "Fertig"
        Me.Fertig.Size = New System.Drawing.Size(1211, 128)
        Me.Fertig.TabIndex = 462
        Me.Fertig.TabStop = False
        '
        'WriteNein
        '
        Me.WriteNein.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.WriteNein.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.WriteNein.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.WriteNein.ForeColor = System.Drawing.Color.White
        Me.WriteNein.Image = CType(resources.GetObject("WriteNein.Image"), System.Drawing.Image)
        Me.WriteNein.Location = New System.Drawing.Point(163, 79)
        Me.WriteNein.Name = "WriteNein"
        Me.WriteNein.Size = New System.Drawing.Size(139, 37)
        Me.WriteNein.TabIndex = 11
        Me.WriteNein.Text = "NEIN"
        Me.WriteNein.UseVisualStyleBackColor = False
        Me.WriteNein.Visible = False
        '
        'WriteJA
        '
        Me.WriteJA.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.WriteJA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.WriteJA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.WriteJA.ForeColor = System.Drawing.Color.White
        Me.WriteJA.Image = CType(resources.GetObject("WriteJA.Image"), System.Drawing.Image)
        Me.WriteJA.Location = New System.Drawing.Point(15, 79)
        Me.WriteJA.Name = "WriteJA"
        Me.WriteJA.Size = New System.Drawing.Size(139, 37)
        Me.WriteJA.TabIndex = 10
        Me.WriteJA.Text = "JA"
        Me.WriteJA.UseVisualStyleBackColor = False
        Me.WriteJA.Visible = False
        '
        'sechs
        '
        Me.sechs.AutoSize = True
        Me.sechs.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sechs.ForeColor = System.Drawing.Color.White
        Me.sechs.Location = New System.Drawing.Point(12, 58)
        Me.sechs.Name = "sechs"
        Me.sechs.Size = New System.Drawing.Size(337, 18)
        Me.sechs.TabIndex = 88
        Me.sechs.Text = "Soll ein nächster Chip beschrieben werden?"
        Me.sechs.Visible = False
        '
        'fuenf
        '
        Me.fuenf.AutoSize = True
        Me.fuenf.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fuenf.ForeColor = System.Drawing.Color.Yellow
        Me.fuenf.Location = New System.Drawing.Point(11, 20)
        Me.fuenf.Name = "fuenf"
        Me.fuenf.Size = New System.Drawing.Size(613, 29)
        Me.fuenf.TabIndex = 87
        Me.fuenf.Text = "Fertig, Entnehmen sie bitte den Chip oder die Karte"
        Me.fuenf.Visible = False
        '
        'AufzgHinweis
        '
        Me.AufzgHinweis.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.AufzgHinweis.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AufzgHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.AufzgHinweis.ForeColor = System.Drawing.Color.White
        Me.AufzgHinweis.Image = CType(resources.GetObject("AufzgHinweis.Image"), System.Drawing.Image)
        Me.AufzgHinweis.Location = New System.Drawing.Point(20, 277)
        Me.AufzgHinweis.Name = "AufzgHinweis"
        Me.AufzgHinweis.Size = New System.Drawing.Size(139, 84)
        Me.AufzgHinweis.TabIndex = 447
        Me.AufzgHinweis.Text = "Mehrere Aufzüge auswählen"
        Me.AufzgHinweis.UseVisualStyleBackColor = False
        Me.AufzgHinweis.Visible = False
        '
        'FabrikationsNrVorher
        '
        Me.FabrikationsNrVorher.AutoSize = True
        Me.FabrikationsNrVorher.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FabrikationsNrVorher.ForeColor = System.Drawing.Color.Yellow
        Me.FabrikationsNrVorher.Location = New System.Drawing.Point(556, 361)
        Me.FabrikationsNrVorher.Name = "FabrikationsNrVorher"
        Me.FabrikationsNrVorher.Size = New System.Drawing.Size(19, 20)
        Me.FabrikationsNrVorher.TabIndex = 461
        Me.FabrikationsNrVorher.Text = "0"
        Me.FabrikationsNrVorher.Visible = False
        '
        'NurRENVATOR
        '
        Me.NurRENVATOR.AutoSize = True
        Me.NurRENVATOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NurRENVATOR.ForeColor = System.Drawing.Color.Yellow
        Me.NurRENVATOR.Location = New System.Drawing.Point(510, 265)
        Me.NurRENVATOR.Name = "NurRENVATOR"
        Me.NurRENVATOR.Size = New System.Drawing.Size(271, 31)
        Me.NurRENVATOR.TabIndex = 460
        Me.NurRENVATOR.Text = "NUR RENVATOR Personal"
        Me.NurRENVATOR.Visible = False
        '
        'TitelEnglish
        '
        Me.TitelEnglish.AutoSize = True
        Me.TitelEnglish.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitelEnglish.ForeColor = System.Drawing.Color.White
        Me.TitelEnglish.Location = New System.Drawing.Point(6, 15)
        Me.TitelEnglish.Name = "TitelEnglish"
        Me.TitelEnglish.Size = New System.Drawing.Size(138, 20)
        Me.TitelEnglish.TabIndex = 459
        Me.TitelEnglish.Text = "Read Chip         "
        Me.TitelEnglish.Visible = False
        '
        'NurRENVATORWartungspersonal
        '
        Me.NurRENVATORWartungspersonal.AutoSize = True
        Me.NurRENVATORWartungspersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NurRENVATORWartungspersonal.ForeColor = System.Drawing.Color.Yellow
        Me.NurRENVATORWartungspersonal.Location = New System.Drawing.Point(402, 359)
        Me.NurRENVATORWartungspersonal.Name = "NurRENVATORWartungspersonal"
        Me.NurRENVATORWartungspersonal.Size = New System.Drawing.Size(241, 20)
        Me.NurRENVATORWartungspersonal.TabIndex = 458
        Me.NurRENVATORWartungspersonal.Text = "NUR RENVATOR Wartungspersonal"
        Me.NurRENVATORWartungspersonal.Visible = False
        '
        'WartungAlleAufzuege
        '
        Me.WartungAlleAufzuege.AutoSize = True
        Me.WartungAlleAufzuege.Location = New System.Drawing.Point(380, 315)
        Me.WartungAlleAufzuege.Name = "WartungAlleAufzuege"
        Me.WartungAlleAufzuege.Size = New System.Drawing.Size(264, 22)
        Me.WartungAlleAufzuege.TabIndex = 457
        Me.WartungAlleAufzuege.Text = "Berechtigung für ALLE Aufzüge."
        Me.WartungAlleAufzuege.UseVisualStyleBackColor = True
        Me.WartungAlleAufzuege.Visible = False
        '
        'Leerkarte
        '
        Me.Leerkarte.AutoSize = True
        Me.Leerkarte.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Leerkarte.ForeColor = System.Drawing.Color.Yellow
        Me.Leerkarte.Location = New System.Drawing.Point(366, 265)
        Me.Leerkarte.Name = "Leerkarte"
        Me.Leerkarte.Size = New System.Drawing.Size(138, 31)
        Me.Leerkarte.TabIndex = 456
        Me.Leerkarte.Text = "Leerkarte"
        Me.Leerkarte.Visible = False
        '
        'Miet_Ende
        '
        Me.Miet_Ende.AutoSize = True
        Me.Miet_Ende.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Miet_Ende.ForeColor = System.Drawing.Color.Yellow
        Me.Miet_Ende.Location = New System.Drawing.Point(451, 122)
        Me.Miet_Ende.Name = "Miet_Ende"
        Me.Miet_Ende.Size = New System.Drawing.Size(83, 20)
        Me.Miet_Ende.TabIndex = 455
        Me.Miet_Ende.Text = "Mietende"
        Me.Miet_Ende.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(352, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(93, 20)
        Me.Label10.TabIndex = 454
        Me.Label10.Text = "Mietende :"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(42, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 20)
        Me.Label11.TabIndex = 453
        Me.Label11.Text = "RALNONO Mieter :"
        Me.Label11.Visible = False
        '
        'RALNONO_Mieter
        '
        Me.RALNONO_Mieter.AutoSize = True
        Me.RALNONO_Mieter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RALNONO_Mieter.ForeColor = System.Drawing.Color.Yellow
        Me.RALNONO_Mieter.Location = New System.Drawing.Point(158, 122)
        Me.RALNONO_Mieter.Name = "RALNONO_Mieter"
        Me.RALNONO_Mieter.Size = New System.Drawing.Size(59, 20)
        Me.RALNONO_Mieter.TabIndex = 452
        Me.RALNONO_Mieter.Text = "Mieter"
        Me.RALNONO_Mieter.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Yellow
        Me.Label9.Location = New System.Drawing.Point(377, 341)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(281, 20)
        Me.Label9.TabIndex = 451
        Me.Label9.Text = "zugehörige Fabrikationsnummern:"
        Me.Label9.Visible = False
        '
        'AufzugNummer
        '
        Me.AufzugNummer.FormattingEnabled = True
        Me.AufzugNummer.ItemHeight = 18
        Me.AufzugNummer.Location = New System.Drawing.Point(165, 249)
        Me.AufzugNummer.Name = "AufzugNummer"
        Me.AufzugNummer.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.AufzugNummer.Size = New System.Drawing.Size(195, 130)
        Me.AufzugNummer.TabIndex = 450
        '
        'AusleseBefehl
        '
        Me.AusleseBefehl.AutoSize = True
        Me.AusleseBefehl.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AusleseBefehl.ForeColor = System.Drawing.Color.Yellow
        Me.AusleseBefehl.Location = New System.Drawing.Point(540, 210)
        Me.AusleseBefehl.Name = "AusleseBefehl"
        Me.AusleseBefehl.Size = New System.Drawing.Size(458, 29)
        Me.AusleseBefehl.TabIndex = 99
        Me.AusleseBefehl.Text = "Befehl zum Auslesen des RFID Lesers"
        Me.AusleseBefehl.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(86, 448)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 18)
        Me.Label6.TabIndex = 402
        Me.Label6.Text = "Modus :"
        Me.Label6.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(66, 481)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(89, 18)
        Me.Label44.TabIndex = 403
        Me.Label44.Text = "Gültig bis :"
        Me.Label44.Visible = False
        '
        'FabrikationsNr
        '
        Me.FabrikationsNr.AutoSize = True
        Me.FabrikationsNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FabrikationsNr.ForeColor = System.Drawing.Color.Yellow
        Me.FabrikationsNr.Location = New System.Drawing.Point(377, 361)
        Me.FabrikationsNr.Name = "FabrikationsNr"
        Me.FabrikationsNr.Size = New System.Drawing.Size(19, 20)
        Me.FabrikationsNr.TabIndex = 133
        Me.FabrikationsNr.Text = "0"
        Me.FabrikationsNr.Visible = False
        '
        'Aufzuege
        '
        Me.Aufzuege.AutoSize = True
        Me.Aufzuege.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Aufzuege.ForeColor = System.Drawing.Color.White
        Me.Aufzuege.Location = New System.Drawing.Point(69, 246)
        Me.Aufzuege.Name = "Aufzuege"
        Me.Aufzuege.Size = New System.Drawing.Size(86, 20)
        Me.Aufzuege.TabIndex = 132
        Me.Aufzuege.Text = "Aufzüge :"
        Me.Aufzuege.Visible = False
        '
        'FirmaLoeschen
        '
        Me.FirmaLoeschen.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.FirmaLoeschen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FirmaLoeschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.FirmaLoeschen.ForeColor = System.Drawing.Color.White
        Me.FirmaLoeschen.Image = CType(resources.GetObject("FirmaLoeschen.Image"), System.Drawing.Image)
        Me.FirmaLoeschen.Location = New System.Drawing.Point(885, 383)
        Me.FirmaLoeschen.Name = "FirmaLoeschen"
        Me.FirmaLoeschen.Size = New System.Drawing.Size(139, 28)
        Me.FirmaLoeschen.TabIndex = 131
        Me.FirmaLoeschen.Text = "Löschen"
        Me.FirmaLoeschen.UseVisualStyleBackColor = False
        Me.FirmaLoeschen.Visible = False
        '
        'FirmaName
        '
        Me.FirmaName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirmaName.FormattingEnabled = True
        Me.FirmaName.Location = New System.Drawing.Point(164, 384)
        Me.FirmaName.MaxLength = 32
        Me.FirmaName.Name = "FirmaName"
        Me.FirmaName.Size = New System.Drawing.Size(538, 28)
        Me.FirmaName.TabIndex = 2
        Me.FirmaName.Visible = False
        '
        'BedienerName2
        '
        Me.BedienerName2.AutoSize = True
        Me.BedienerName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BedienerName2.ForeColor = System.Drawing.Color.White
        Me.BedienerName2.Location = New System.Drawing.Point(708, 416)
        Me.BedienerName2.Name = "BedienerName2"
        Me.BedienerName2.Size = New System.Drawing.Size(436, 20)
        Me.BedienerName2.TabIndex = 127
        Me.BedienerName2.Text = "maximal 32 Zeichen  BITTE mit RETURN abschließen"
        Me.BedienerName2.Visible = False
        '
        'Firma2
        '
        Me.Firma2.AutoSize = True
        Me.Firma2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Firma2.ForeColor = System.Drawing.Color.White
        Me.Firma2.Location = New System.Drawing.Point(708, 387)
        Me.Firma2.Name = "Firma2"
        Me.Firma2.Size = New System.Drawing.Size(167, 20)
        Me.Firma2.TabIndex = 126
        Me.Firma2.Text = "maximal 32 Zeichen"
        Me.Firma2.Visible = False
        '
        'Baustellen
        '
        Me.Baustellen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Baustellen.FormattingEnabled = True
        Me.Baustellen.Location = New System.Drawing.Point(164, 215)
        Me.Baustellen.MaxLength = 16
        Me.Baustellen.Name = "Baustellen"
        Me.Baustellen.Size = New System.Drawing.Size(308, 28)
        Me.Baustellen.TabIndex = 1
        Me.Baustellen.Visible = False
        '
        'Baust1
        '
        Me.Baust1.AutoSize = True
        Me.Baust1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Baust1.ForeColor = System.Drawing.Color.White
        Me.Baust1.Location = New System.Drawing.Point(61, 219)
        Me.Baust1.Name = "Baust1"
        Me.Baust1.Size = New System.Drawing.Size(94, 20)
        Me.Baust1.TabIndex = 124
        Me.Baust1.Text = "Baustelle :"
        Me.Baust1.Visible = False
        '
        'VonESP32gesendet
        '
        Me.VonESP32gesendet.AutoSize = True
        Me.VonESP32gesendet.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VonESP32gesendet.ForeColor = System.Drawing.Color.White
        Me.VonESP32gesendet.Location = New System.Drawing.Point(560, 67)
        Me.VonESP32gesendet.Name = "VonESP32gesendet"
        Me.VonESP32gesendet.Size = New System.Drawing.Size(180, 18)
        Me.VonESP32gesendet.TabIndex = 122
        Me.VonESP32gesendet.Text = "Status Kartenschreiber"
        Me.VonESP32gesendet.Visible = False
        '
        'GeraeteNr
        '
        Me.GeraeteNr.AutoSize = True
        Me.GeraeteNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeraeteNr.ForeColor = System.Drawing.Color.Yellow
        Me.GeraeteNr.Location = New System.Drawing.Point(991, 88)
        Me.GeraeteNr.Name = "GeraeteNr"
        Me.GeraeteNr.Size = New System.Drawing.Size(120, 29)
        Me.GeraeteNr.TabIndex = 120
        Me.GeraeteNr.Text = "GeräteNr"
        Me.GeraeteNr.Visible = False
        '
        'LicBusy2
        '
        Me.LicBusy2.Image = CType(resources.GetObject("LicBusy2.Image"), System.Drawing.Image)
        Me.LicBusy2.Location = New System.Drawing.Point(279, 99)
        Me.LicBusy2.Name = "LicBusy2"
        Me.LicBusy2.Size = New System.Drawing.Size(67, 78)
        Me.LicBusy2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LicBusy2.TabIndex = 109
        Me.LicBusy2.TabStop = False
        Me.LicBusy2.UseWaitCursor = True
        Me.LicBusy2.Visible = False
        '
        'einsAbbruch2
        '
        Me.einsAbbruch2.AutoSize = True
        Me.einsAbbruch2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.einsAbbruch2.ForeColor = System.Drawing.Color.White
        Me.einsAbbruch2.Location = New System.Drawing.Point(676, 34)
        Me.einsAbbruch2.Name = "einsAbbruch2"
        Me.einsAbbruch2.Size = New System.Drawing.Size(26, 18)
        Me.einsAbbruch2.TabIndex = 108
        Me.einsAbbruch2.Text = "60"
        Me.einsAbbruch2.Visible = False
        '
        'einsAbbruch
        '
        Me.einsAbbruch.AutoSize = True
        Me.einsAbbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.einsAbbruch.ForeColor = System.Drawing.Color.White
        Me.einsAbbruch.Location = New System.Drawing.Point(559, 34)
        Me.einsAbbruch.Name = "einsAbbruch"
        Me.einsAbbruch.Size = New System.Drawing.Size(110, 18)
        Me.einsAbbruch.TabIndex = 107
        Me.einsAbbruch.Text = "Abbruch bei 0"
        Me.einsAbbruch.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Yellow
        Me.Label17.Location = New System.Drawing.Point(18, 185)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(650, 25)
        Me.Label17.TabIndex = 102
        Me.Label17.Text = "Deutsche Umlaute, oder Sonderzeichen sind NICHT möglich."
        Me.Label17.Visible = False
        '
        'zweiOK
        '
        Me.zweiOK.Image = CType(resources.GetObject("zweiOK.Image"), System.Drawing.Image)
        Me.zweiOK.Location = New System.Drawing.Point(510, 62)
        Me.zweiOK.Name = "zweiOK"
        Me.zweiOK.Size = New System.Drawing.Size(33, 33)
        Me.zweiOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.zweiOK.TabIndex = 97
        Me.zweiOK.TabStop = False
        Me.zweiOK.UseWaitCursor = True
        Me.zweiOK.Visible = False
        '
        'einsOK
        '
        Me.einsOK.Image = CType(resources.GetObject("einsOK.Image"), System.Drawing.Image)
        Me.einsOK.Location = New System.Drawing.Point(510, 27)
        Me.einsOK.Name = "einsOK"
        Me.einsOK.Size = New System.Drawing.Size(33, 33)
        Me.einsOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.einsOK.TabIndex = 96
        Me.einsOK.TabStop = False
        Me.einsOK.UseWaitCursor = True
        Me.einsOK.Visible = False
        '
        'BedienerName
        '
        Me.BedienerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BedienerName.Location = New System.Drawing.Point(164, 414)
        Me.BedienerName.MaxLength = 32
        Me.BedienerName.Name = "BedienerName"
        Me.BedienerName.Size = New System.Drawing.Size(538, 26)
        Me.BedienerName.TabIndex = 3
        Me.BedienerName.Visible = False
        '
        'BedienerName1
        '
        Me.BedienerName1.AutoSize = True
        Me.BedienerName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BedienerName1.ForeColor = System.Drawing.Color.White
        Me.BedienerName1.Location = New System.Drawing.Point(19, 417)
        Me.BedienerName1.Name = "BedienerName1"
        Me.BedienerName1.Size = New System.Drawing.Size(136, 20)
        Me.BedienerName1.TabIndex = 401
        Me.BedienerName1.Text = "Eingabe Name :"
        Me.BedienerName1.Visible = False
        '
        'Firma1
        '
        Me.Firma1.AutoSize = True
        Me.Firma1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Firma1.ForeColor = System.Drawing.Color.White
        Me.Firma1.Location = New System.Drawing.Point(20, 388)
        Me.Firma1.Name = "Firma1"
        Me.Firma1.Size = New System.Drawing.Size(135, 20)
        Me.Firma1.TabIndex = 400
        Me.Firma1.Text = "Eingabe Firma :"
        Me.Firma1.Visible = False
        '
        'zwei
        '
        Me.zwei.AutoSize = True
        Me.zwei.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zwei.ForeColor = System.Drawing.Color.White
        Me.zwei.Location = New System.Drawing.Point(22, 67)
        Me.zwei.Name = "zwei"
        Me.zwei.Size = New System.Drawing.Size(446, 18)
        Me.zwei.TabIndex = 444
        Me.zwei.Text = "Legen sie den Chip oder die Karte auf den Kartenschreiber"
        Me.zwei.Visible = False
        '
        'eins
        '
        Me.eins.AutoSize = True
        Me.eins.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eins.ForeColor = System.Drawing.Color.White
        Me.eins.Location = New System.Drawing.Point(22, 35)
        Me.eins.Name = "eins"
        Me.eins.Size = New System.Drawing.Size(477, 18)
        Me.eins.TabIndex = 0
        Me.eins.Text = "Bitte den Karten-SCHREIBER über ein USB-Kabel anschließen"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Modus)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.LetzterTagImMonat)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.GueltigJahr)
        Me.GroupBox1.Controls.Add(Me.GueltigMonat)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Bis_Tag)
        Me.GroupBox1.Controls.Add(Me.Bis_Monat)
        Me.GroupBox1.Controls.Add(Me.Bis_Jahr)
        Me.GroupBox1.Controls.Add(Me.AB_Tag)
        Me.GroupBox1.Controls.Add(Me.Ab_Monat)
        Me.GroupBox1.Controls.Add(Me.Ab_Jahr)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Location = New System.Drawing.Point(838, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(469, 159)
        Me.GroupBox1.TabIndex = 465
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hilfsvar"
        Me.GroupBox1.Visible = False
        '
        'Modus
        '
        Me.Modus.Location = New System.Drawing.Point(143, 126)
        Me.Modus.Name = "Modus"
        Me.Modus.Size = New System.Drawing.Size(62, 20)
        Me.Modus.TabIndex = 482
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(78, 131)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(59, 18)
        Me.Label27.TabIndex = 481
        Me.Label27.Text = "Modus"
        Me.Label27.Visible = False
        '
        'LetzterTagImMonat
        '
        Me.LetzterTagImMonat.Location = New System.Drawing.Point(386, 90)
        Me.LetzterTagImMonat.Name = "LetzterTagImMonat"
        Me.LetzterTagImMonat.Size = New System.Drawing.Size(62, 20)
        Me.LetzterTagImMonat.TabIndex = 480
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(343, 91)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 18)
        Me.Label24.TabIndex = 479
        Me.Label24.Text = "Tag :"
        '
        'GueltigJahr
        '
        Me.GueltigJahr.Location = New System.Drawing.Point(268, 91)
        Me.GueltigJahr.Name = "GueltigJahr"
        Me.GueltigJahr.Size = New System.Drawing.Size(62, 20)
        Me.GueltigJahr.TabIndex = 478
        '
        'GueltigMonat
        '
        Me.GueltigMonat.Location = New System.Drawing.Point(143, 93)
        Me.GueltigMonat.Name = "GueltigMonat"
        Me.GueltigMonat.Size = New System.Drawing.Size(62, 20)
        Me.GueltigMonat.TabIndex = 477
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(211, 96)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(51, 18)
        Me.Label20.TabIndex = 475
        Me.Label20.Text = "Jahr :"
        Me.Label20.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(6, 96)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(141, 18)
        Me.Label21.TabIndex = 476
        Me.Label21.Text = "Gültig bis Monat :"
        Me.Label21.Visible = False
        '
        'Bis_Tag
        '
        Me.Bis_Tag.Location = New System.Drawing.Point(386, 60)
        Me.Bis_Tag.Name = "Bis_Tag"
        Me.Bis_Tag.Size = New System.Drawing.Size(62, 20)
        Me.Bis_Tag.TabIndex = 472
        '
        'Bis_Monat
        '
        Me.Bis_Monat.Location = New System.Drawing.Point(267, 58)
        Me.Bis_Monat.Name = "Bis_Monat"
        Me.Bis_Monat.Size = New System.Drawing.Size(62, 20)
        Me.Bis_Monat.TabIndex = 471
        '
        'Bis_Jahr
        '
        Me.Bis_Jahr.Location = New System.Drawing.Point(142, 60)
        Me.Bis_Jahr.Name = "Bis_Jahr"
        Me.Bis_Jahr.Size = New System.Drawing.Size(62, 20)
        Me.Bis_Jahr.TabIndex = 470
        '
        'AB_Tag
        '
        Me.AB_Tag.Location = New System.Drawing.Point(385, 22)
        Me.AB_Tag.Name = "AB_Tag"
        Me.AB_Tag.Size = New System.Drawing.Size(62, 20)
        Me.AB_Tag.TabIndex = 469
        '
        'Ab_Monat
        '
        Me.Ab_Monat.Location = New System.Drawing.Point(267, 22)
        Me.Ab_Monat.Name = "Ab_Monat"
        Me.Ab_Monat.Size = New System.Drawing.Size(62, 20)
        Me.Ab_Monat.TabIndex = 468
        '
        'Ab_Jahr
        '
        Me.Ab_Jahr.Location = New System.Drawing.Point(142, 24)
        Me.Ab_Jahr.Name = "Ab_Jahr"
        Me.Ab_Jahr.Size = New System.Drawing.Size(62, 20)
        Me.Ab_Jahr.TabIndex = 467
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(208, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 18)
        Me.Label16.TabIndex = 452
        Me.Label16.Text = "Monat:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(343, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 18)
        Me.Label14.TabIndex = 454
        Me.Label14.Text = "Tag :"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(10, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(131, 18)
        Me.Label23.TabIndex = 466
        Me.Label23.Text = "Gültig BIS Jahr :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(343, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 18)
        Me.Label4.TabIndex = 464
        Me.Label4.Text = "Tag :"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(208, 58)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 18)
        Me.Label22.TabIndex = 463
        Me.Label22.Text = "Monat:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(10, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(131, 18)
        Me.Label18.TabIndex = 456
        Me.Label18.Text = "Gültig AB  Jahr :"
        '
        'Fehler
        '
        Me.Fehler.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Fehler.Controls.Add(Me.Button1)
        Me.Fehler.Controls.Add(Me.Fehlertext)
        Me.Fehler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fehler.ForeColor = System.Drawing.Color.Yellow
        Me.Fehler.Location = New System.Drawing.Point(728, 54)
        Me.Fehler.Name = "Fehler"
        Me.Fehler.Size = New System.Drawing.Size(401, 233)
        Me.Fehler.TabIndex = 446
        Me.Fehler.TabStop = False
        Me.Fehler.Text = "Fehler"
        Me.Fehler.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(340, 190)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 37)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Fehlertext
        '
        Me.Fehlertext.BackColor = System.Drawing.Color.Red
        Me.Fehlertext.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fehlertext.ForeColor = System.Drawing.Color.Yellow
        Me.Fehlertext.Location = New System.Drawing.Point(6, 24)
        Me.Fehlertext.Name = "Fehlertext"
        Me.Fehlertext.Size = New System.Drawing.Size(389, 157)
        Me.Fehlertext.TabIndex = 0
        Me.Fehlertext.Text = ""
        '
        'Lizenz
        '
        Me.Lizenz.Enabled = False
        Me.Lizenz.Location = New System.Drawing.Point(276, 12)
        Me.Lizenz.Name = "Lizenz"
        Me.Lizenz.Size = New System.Drawing.Size(29, 18)
        Me.Lizenz.TabIndex = 447
        Me.Lizenz.Text = ""
        Me.Lizenz.Visible = False
        '
        'RC522TestRep
        '
        Me.RC522TestRep.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.RC522TestRep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RC522TestRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RC522TestRep.ForeColor = System.Drawing.Color.White
        Me.RC522TestRep.Image = CType(resources.GetObject("RC522TestRep.Image"), System.Drawing.Image)
        Me.RC522TestRep.Location = New System.Drawing.Point(311, 8)
        Me.RC522TestRep.Name = "RC522TestRep"
        Me.RC522TestRep.Size = New System.Drawing.Size(142, 27)
        Me.RC522TestRep.TabIndex = 475
        Me.RC522TestRep.Text = "FCC Testreport"
        Me.RC522TestRep.UseVisualStyleBackColor = False
        Me.RC522TestRep.Visible = False
        '
        'CE_KIWA
        '
        Me.CE_KIWA.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.CE_KIWA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CE_KIWA.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CE_KIWA.ForeColor = System.Drawing.Color.White
        Me.CE_KIWA.Image = CType(resources.GetObject("CE_KIWA.Image"), System.Drawing.Image)
        Me.CE_KIWA.Location = New System.Drawing.Point(459, 8)
        Me.CE_KIWA.Name = "CE_KIWA"
        Me.CE_KIWA.Size = New System.Drawing.Size(142, 27)
        Me.CE_KIWA.TabIndex = 476
        Me.CE_KIWA.Text = "ESP32 CE KIWA"
        Me.CE_KIWA.UseVisualStyleBackColor = False
        Me.CE_KIWA.Visible = False
        '
        'CE_BACL
        '
        Me.CE_BACL.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.CE_BACL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CE_BACL.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CE_BACL.ForeColor = System.Drawing.Color.White
        Me.CE_BACL.Image = CType(resources.GetObject("CE_BACL.Image"), System.Drawing.Image)
        Me.CE_BACL.Location = New System.Drawing.Point(607, 9)
        Me.CE_BACL.Name = "CE_BACL"
        Me.CE_BACL.Size = New System.Drawing.Size(142, 27)
        Me.CE_BACL.TabIndex = 477
        Me.CE_BACL.Text = "ESP32 CE Certication"
        Me.CE_BACL.UseVisualStyleBackColor = False
        Me.CE_BACL.Visible = False
        '
        'LizensierteBaustellen
        '
        Me.LizensierteBaustellen.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.LizensierteBaustellen.Controls.Add(Me.AktuelleBaustelle)
        Me.LizensierteBaustellen.Controls.Add(Me.Label29)
        Me.LizensierteBaustellen.Controls.Add(Me.BaustellenauswahlOK)
        Me.LizensierteBaustellen.Controls.Add(Me.LicBaustellen)
        Me.LizensierteBaustellen.Controls.Add(Me.Label28)
        Me.LizensierteBaustellen.Location = New System.Drawing.Point(800, 8)
        Me.LizensierteBaustellen.Name = "LizensierteBaustellen"
        Me.LizensierteBaustellen.Size = New System.Drawing.Size(342, 442)
        Me.LizensierteBaustellen.TabIndex = 476
        Me.LizensierteBaustellen.TabStop = False
        Me.LizensierteBaustellen.Visible = False
        '
        'AktuelleBaustelle
        '
        Me.AktuelleBaustelle.AutoSize = True
        Me.AktuelleBaustelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AktuelleBaustelle.ForeColor = System.Drawing.Color.Yellow
        Me.AktuelleBaustelle.Location = New System.Drawing.Point(6, 36)
        Me.AktuelleBaustelle.Name = "AktuelleBaustelle"
        Me.AktuelleBaustelle.Size = New System.Drawing.Size(15, 20)
        Me.AktuelleBaustelle.TabIndex = 477
        Me.AktuelleBaustelle.Text = "-"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Yellow
        Me.Label29.Location = New System.Drawing.Point(6, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(164, 20)
        Me.Label29.TabIndex = 476
        Me.Label29.Text = "Aktuelle Baustelle :"
        '
        'BaustellenauswahlOK
        '
        Me.BaustellenauswahlOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.BaustellenauswahlOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BaustellenauswahlOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaustellenauswahlOK.ForeColor = System.Drawing.Color.White
        Me.BaustellenauswahlOK.Image = CType(resources.GetObject("BaustellenauswahlOK.Image"), System.Drawing.Image)
        Me.BaustellenauswahlOK.Location = New System.Drawing.Point(225, 399)
        Me.BaustellenauswahlOK.Name = "BaustellenauswahlOK"
        Me.BaustellenauswahlOK.Size = New System.Drawing.Size(91, 27)
        Me.BaustellenauswahlOK.TabIndex = 475
        Me.BaustellenauswahlOK.Text = "Fertig"
        Me.BaustellenauswahlOK.UseVisualStyleBackColor = False
        '
        'LicBaustellen
        '
        Me.LicBaustellen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicBaustellen.FormattingEnabled = True
        Me.LicBaustellen.Location = New System.Drawing.Point(8, 85)
        Me.LicBaustellen.MaxLength = 16
        Me.LicBaustellen.Name = "LicBaustellen"
        Me.LicBaustellen.Size = New System.Drawing.Size(308, 28)
        Me.LicBaustellen.TabIndex = 125
        Me.LicBaustellen.Text = "Bitte Baustelle selektieren"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Yellow
        Me.Label28.Location = New System.Drawing.Point(4, 63)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(197, 20)
        Me.Label28.TabIndex = 126
        Me.Label28.Text = "Lizensierte Baustellen :"
        '
        'LicBaustelle
        '
        Me.LicBaustelle.AutoSize = True
        Me.LicBaustelle.Enabled = False
        Me.LicBaustelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicBaustelle.Location = New System.Drawing.Point(368, 325)
        Me.LicBaustelle.Name = "LicBaustelle"
        Me.LicBaustelle.Size = New System.Drawing.Size(24, 31)
        Me.LicBaustelle.TabIndex = 478
        Me.LicBaustelle.Text = "-"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(210, 325)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(152, 31)
        Me.Label30.TabIndex = 479
        Me.Label30.Text = "Baustelle :"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(161, 265)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(201, 31)
        Me.Label31.TabIndex = 480
        Me.Label31.Text = "Lizensiert für :"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Enabled = False
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(250, 296)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(112, 31)
        Me.Label32.TabIndex = 481
        Me.Label32.Text = "Mieter :"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Enabled = False
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(212, 356)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(150, 31)
        Me.Label33.TabIndex = 482
        Me.Label33.Text = "Mietende :"
        '
        'LicMieter
        '
        Me.LicMieter.AutoSize = True
        Me.LicMieter.Enabled = False
        Me.LicMieter.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicMieter.Location = New System.Drawing.Point(368, 294)
        Me.LicMieter.Name = "LicMieter"
        Me.LicMieter.Size = New System.Drawing.Size(24, 31)
        Me.LicMieter.TabIndex = 483
        Me.LicMieter.Text = "-"
        '
        'LicEnde
        '
        Me.LicEnde.AutoSize = True
        Me.LicEnde.Enabled = False
        Me.LicEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicEnde.Location = New System.Drawing.Point(368, 356)
        Me.LicEnde.Name = "LicEnde"
        Me.LicEnde.Size = New System.Drawing.Size(24, 31)
        Me.LicEnde.TabIndex = 484
        Me.LicEnde.Text = "-"
        '
        'RALNONO_Writer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1357, 862)
        Me.Controls.Add(Me.Fehler)
        Me.Controls.Add(Me.Hilfsvar)
        Me.Controls.Add(Me.LizensierteBaustellen)
        Me.Controls.Add(Me.USB_Verbindungen)
        Me.Controls.Add(Me.KarteSchreiben)
        Me.Controls.Add(Me.LicEnde)
        Me.Controls.Add(Me.LicMieter)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.LicBaustelle)
        Me.Controls.Add(Me.CE_BACL)
        Me.Controls.Add(Me.CE_KIWA)
        Me.Controls.Add(Me.RC522TestRep)
        Me.Controls.Add(Me.Lizenz)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MMenu)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RALNONO_Writer"
        Me.Text = "RALNONO Logger"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.Hilfsvar.ResumeLayout(False)
        Me.Hilfsvar.PerformLayout()
        Me.USB_Verbindungen.ResumeLayout(False)
        Me.USB_Verbindungen.PerformLayout()
        Me.KarteSchreiben.ResumeLayout(False)
        Me.KarteSchreiben.PerformLayout()
        Me.Achtung.ResumeLayout(False)
        Me.VerlorenBox.ResumeLayout(False)
        Me.VerlorenBox.PerformLayout()
        CType(Me.BusyVerloren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KurzZt.ResumeLayout(False)
        Me.KurzZt.PerformLayout()
        CType(Me.BusyW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Fertig.ResumeLayout(False)
        Me.Fertig.PerformLayout()
        CType(Me.LicBusy2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zweiOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.einsOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Fehler.ResumeLayout(False)
        Me.LizensierteBaustellen.ResumeLayout(False)
        Me.LizensierteBaustellen.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
