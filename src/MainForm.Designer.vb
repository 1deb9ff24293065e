Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Public WithEvents Frame_Einst_Heim_Spieler1 As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Einst_Heim_Betreuer_Ort As MyTextBox
    Public WithEvents Txt_Einst_Heim_Betreuer_Strasse As MyTextBox
    Public WithEvents Txt_Einst_Heim_Betreuer_Name As MyTextBox
    Public WithEvents Txt_Einst_Heim_Betreuer_PLZ As MyTextBox
    Public WithEvents Frame_Einst_Heim_Betreuer As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Einst_Heim_Trainer_PLZ As MyTextBox
    Public WithEvents Txt_Einst_Heim_Trainer_Name As MyTextBox
    Public WithEvents Txt_Einst_Heim_Trainer_Strasse As MyTextBox
    Public WithEvents Txt_Einst_Heim_Trainer_Ort As MyTextBox
    Public WithEvents Frame_Einst_Heim_Trainer As System.Windows.Forms.GroupBox
    Public WithEvents Lbl_Einst_Heim_TeamName As System.Windows.Forms.Label
    Public WithEvents Lbl_ExcelSheet_Heim As System.Windows.Forms.Label
    Public WithEvents Frame_Excel_Einst_Heim As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Einst_Gast_Teamname As MyTextBox
    Public WithEvents Txt_Einst_Gast_Trainer_Ort As MyTextBox
    Public WithEvents Txt_Einst_Gast_Trainer_Strasse As MyTextBox
    Public WithEvents Txt_Einst_Gast_Trainer_Name As MyTextBox
    Public WithEvents Txt_Einst_Gast_Trainer_PLZ As MyTextBox
    Public WithEvents Frame_Einst_Gast_Trainer As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Einst_Gast_Betreuer_PLZ As MyTextBox
    Public WithEvents Txt_Einst_Gast_Betreuer_Name As MyTextBox
    Public WithEvents Txt_Einst_Gast_Betreuer_Strasse As MyTextBox
    Public WithEvents Txt_Einst_Gast_Betreuer_Ort As MyTextBox
    Public WithEvents Frame_Einst_Gast_Betreuer As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Einst_Gast_Spieler_Birthday As MyTextBox
    Public WithEvents Txt_Einst_Gast_Spieler_TricotNr As MyTextBox
    Public WithEvents Txt_Einst_Gast_Spieler_Name As MyTextBox
    Public WithEvents Txt_Einst_Gast_Spieler_ID_Nr As MyTextBox
    Public WithEvents Txt_Einst_Gast_Spieler_Bemerkung As MyTextBox
    Public WithEvents Frame_Einst_Gast_Spieler1 As System.Windows.Forms.GroupBox
    Public WithEvents Lbl_Einst_Gast_TeamName As System.Windows.Forms.Label
    Public WithEvents Lbl_ExcelSheet_Gast As System.Windows.Forms.Label
    Public WithEvents Frame_Excel_Einst_Gast As System.Windows.Forms.GroupBox
    Public WithEvents Cb_Einst_ExcelSheet As System.Windows.Forms.ComboBox
    Public WithEvents Cb_Einst_Filetype As System.Windows.Forms.ComboBox
    Public WithEvents Txt_Einst_Filename As MyTextBox
    Public WithEvents CmdFindFile As System.Windows.Forms.Button
    Public WithEvents Lbl_ExcelSheet As System.Windows.Forms.Label
    Public WithEvents SSTab_Einstellungen As System.Windows.Forms.TabPage
    Public WithEvents SSTab As System.Windows.Forms.TabControl
    Public WithEvents CmdQuit As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.MenFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.MenSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.MenDatei_Trenner_1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenLoad_Control = New System.Windows.Forms.ToolStripMenuItem
        Me.MenSaveAs_Control = New System.Windows.Forms.ToolStripMenuItem
        Me.MenDatei_Trenner_2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenImportTeamData = New System.Windows.Forms.ToolStripMenuItem
        Me.MenDatei_Trenner_3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenChangePw = New System.Windows.Forms.ToolStripMenuItem
        Me.MenDatei_Trenner_4 = New System.Windows.Forms.ToolStripSeparator
        Me.MenExit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MenManual = New System.Windows.Forms.ToolStripMenuItem
        Me.MenAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.SSTab = New System.Windows.Forms.TabControl
        Me.Frame_File = New System.Windows.Forms.GroupBox
        Me.Cb_Einst_Filetype = New System.Windows.Forms.ComboBox
        Me.Txt_Einst_Filename = New MyTextBox
        Me.CmdFindFile = New System.Windows.Forms.Button
        Me.Lbl_ExcelSheet = New System.Windows.Forms.Label
        Me.Cb_Einst_ExcelSheet = New System.Windows.Forms.ComboBox
        Me.Frame_Allgemein = New System.Windows.Forms.GroupBox
        Me.LblKategorie = New System.Windows.Forms.Label
        Me.Txt_Einst_Kategorie = New MyTextBox
        Me.LblComboAltersprüfung = New System.Windows.Forms.Label
        Me.Cb_Einst_Altersprüfung = New System.Windows.Forms.ComboBox
        Me.LblStichtag = New System.Windows.Forms.Label
        Me.Txt_Einst_Stichtag = New MyTextBox
        Me.Lbl_TeamCount = New System.Windows.Forms.Label
        Me.Txt_Einst_TeamCount = New MyTextBox
        Me.Lbl_AnzSpieler = New System.Windows.Forms.Label
        Me.Txt_Einst_AnzSpieler = New MyTextBox
        Me.Lbl_AnzReserve = New System.Windows.Forms.Label
        Me.Txt_Einst_AnzReserve = New MyTextBox
        Me.LblComboSpielernamen = New System.Windows.Forms.Label
        Me.Cb_Einst_Spielernamen = New System.Windows.Forms.ComboBox
        Me.LblComboCaptain = New System.Windows.Forms.Label
        Me.Cb_Einst_MarkCaptain = New System.Windows.Forms.ComboBox
        Me.LblComboGoalie = New System.Windows.Forms.Label
        Me.Cb_Einst_MarkGoalie = New System.Windows.Forms.ComboBox
        Me.Frame_Excel_Einst_Heim = New System.Windows.Forms.GroupBox
        Me.Lbl_Einst_Heim_TeamName = New System.Windows.Forms.Label
        Me.Txt_Einst_Heim_Teamname = New MyTextBox
        Me.Lbl_Einst_Heim_Vereinsnr = New System.Windows.Forms.Label
        Me.Txt_Einst_Heim_Vereinsnr = New MyTextBox
        Me.Lbl_Einst_Heim_Kategorie = New System.Windows.Forms.Label
        Me.Txt_Einst_Heim_Kategorie = New MyTextBox
        Me.Lbl_Einst_Heim_TB_Name = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_TB_Strasse = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_TB_PLZ = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_TB_Ort = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_Spieler_TricotNr = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_Spieler_Name = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_Spieler_GebDatum = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_Spieler_ID_Nr = New System.Windows.Forms.Label
        Me.Lbl_Einst_Heim_Spieler_Notes = New System.Windows.Forms.Label
        Me.Frame_Einst_Heim_Trainer = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Heim_Trainer_Name = New MyTextBox
        Me.Txt_Einst_Heim_Trainer_Strasse = New MyTextBox
        Me.Txt_Einst_Heim_Trainer_PLZ = New MyTextBox
        Me.Txt_Einst_Heim_Trainer_Ort = New MyTextBox
        Me.Frame_Einst_Heim_Betreuer = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Heim_Betreuer_Name = New MyTextBox
        Me.Txt_Einst_Heim_Betreuer_Strasse = New MyTextBox
        Me.Txt_Einst_Heim_Betreuer_PLZ = New MyTextBox
        Me.Txt_Einst_Heim_Betreuer_Ort = New MyTextBox
        Me.Frame_Einst_Heim_Spieler1 = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Heim_Spieler_TricotNr = New MyTextBox
        Me.Txt_Einst_Heim_Spieler_Name = New MyTextBox
        Me.Txt_Einst_Heim_Spieler_Birthday = New MyTextBox
        Me.Txt_Einst_Heim_Spieler_ID_Nr = New MyTextBox
        Me.Txt_Einst_Heim_Spieler_Bemerkung = New MyTextBox
        Me.Frame_Einst_Heim_Reserve1 = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Heim_Reserve_TricotNr = New MyTextBox
        Me.Txt_Einst_Heim_Reserve_Name = New MyTextBox
        Me.Txt_Einst_Heim_Reserve_Birthday = New MyTextBox
        Me.Txt_Einst_Heim_Reserve_ID_Nr = New MyTextBox
        Me.Txt_Einst_Heim_Reserve_Bemerkung = New MyTextBox
        Me.Frame_Excel_Einst_Gast = New System.Windows.Forms.GroupBox
        Me.Lbl_Einst_Gast_TeamName = New System.Windows.Forms.Label
        Me.Txt_Einst_Gast_Teamname = New MyTextBox
        Me.Lbl_Einst_Gast_Vereinsnr = New System.Windows.Forms.Label
        Me.Txt_Einst_Gast_Vereinsnr = New MyTextBox
        Me.Lbl_Einst_Gast_Kategorie = New System.Windows.Forms.Label
        Me.Txt_Einst_Gast_Kategorie = New MyTextBox
        Me.Lbl_Einst_Gast_Trainer_Name = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Trainer_Strasse = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Trainer_PLZ = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Trainer_Ort = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Spieler_TricotNr = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Spieler_Nachname = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Spieler_GebDatum = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Spieler_ID_Nr = New System.Windows.Forms.Label
        Me.Lbl_Einst_Gast_Spieler_Notes = New System.Windows.Forms.Label
        Me.Frame_Einst_Gast_Trainer = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Gast_Trainer_Name = New MyTextBox
        Me.Txt_Einst_Gast_Trainer_Strasse = New MyTextBox
        Me.Txt_Einst_Gast_Trainer_PLZ = New MyTextBox
        Me.Txt_Einst_Gast_Trainer_Ort = New MyTextBox
        Me.Frame_Einst_Gast_Betreuer = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Gast_Betreuer_Name = New MyTextBox
        Me.Txt_Einst_Gast_Betreuer_Strasse = New MyTextBox
        Me.Txt_Einst_Gast_Betreuer_PLZ = New MyTextBox
        Me.Txt_Einst_Gast_Betreuer_Ort = New MyTextBox
        Me.Frame_Einst_Gast_Spieler1 = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Gast_Spieler_TricotNr = New MyTextBox
        Me.Txt_Einst_Gast_Spieler_Name = New MyTextBox
        Me.Txt_Einst_Gast_Spieler_Birthday = New MyTextBox
        Me.Txt_Einst_Gast_Spieler_ID_Nr = New MyTextBox
        Me.Txt_Einst_Gast_Spieler_Bemerkung = New MyTextBox
        Me.Frame_Einst_Gast_Reserve1 = New System.Windows.Forms.GroupBox
        Me.Txt_Einst_Gast_Reserve_TricotNr = New MyTextBox
        Me.Txt_Einst_Gast_Reserve_Name = New MyTextBox
        Me.Txt_Einst_Gast_Reserve_Birthday = New MyTextBox
        Me.Txt_Einst_Gast_Reserve_ID_Nr = New MyTextBox
        Me.Txt_Einst_Gast_Reserve_Bemerkung = New MyTextBox
        Me.Frame_Word_Einst_Mannschaft = New System.Windows.Forms.GroupBox
        Me.Cb_Word_Team_Name = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Team_Vereinsnr = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Team_Kategorie = New System.Windows.Forms.CheckBox
        Me.Lbl_Word_Einst_TB_Name = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_TB_Strasse = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_TB_PLZ = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_TB_Ort = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_Spieler_TricotNr = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_Spieler_Name = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_Spieler_GebDatum = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_Spieler_ID_Nr = New System.Windows.Forms.Label
        Me.Lbl_Word_Einst_Spieler_Notes = New System.Windows.Forms.Label
        Me.Frame_Word_Einst_Trainer = New System.Windows.Forms.GroupBox
        Me.Cb_Word_Trainer_Name = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Trainer_Strasse = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Trainer_PLZ = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Trainer_Ort = New System.Windows.Forms.CheckBox
        Me.Frame_Word_Einst_Betreuer = New System.Windows.Forms.GroupBox
        Me.Cb_Word_Betreuer_Name = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Betreuer_Strasse = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Betreuer_PLZ = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Betreuer_Ort = New System.Windows.Forms.CheckBox
        Me.Frame_Word_Einst_Spieler = New System.Windows.Forms.GroupBox
        Me.Cb_Word_Spieler_TricotNr = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Spieler_Name = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Spieler_GebDatum = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Spieler_ID_Nr = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Spieler_Notes = New System.Windows.Forms.CheckBox
        Me.Frame_Word_Einst_Reserve = New System.Windows.Forms.GroupBox
        Me.Cb_Word_Einst_Reserve_TricotNr = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Einst_Reserve_Name = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Einst_Reserve_GebDatum = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Einst_Reserve_ID_Nr = New System.Windows.Forms.CheckBox
        Me.Cb_Word_Einst_Reserve_Notes = New System.Windows.Forms.CheckBox
        Me.Lbl_Word_Textmarken = New System.Windows.Forms.Label
        Me.Lbl_Heim_Verein = New System.Windows.Forms.Label
        Me.Txt_Heim_Verein = New MyTextBox
        Me.Lbl_Heim_Vereinsnummer = New System.Windows.Forms.Label
        Me.Txt_Heim_Vereinsnummer = New MyTextBox
        Me.Lbl_Heim_Kategorie = New System.Windows.Forms.Label
        Me.Txt_Heim_Kategorie = New MyTextBox
        Me.Frame_Heim_Trainer = New System.Windows.Forms.GroupBox
        Me.Lbl_Heim_Trainer_Name = New System.Windows.Forms.Label
        Me.Txt_Heim_Trainer_Vorname = New MyTextBox
        Me.Txt_Heim_Trainer_Nachname = New MyTextBox
        Me.Lbl_Heim_Trainer_Strasse = New System.Windows.Forms.Label
        Me.Txt_Heim_Trainer_Strasse = New MyTextBox
        Me.Lbl_Heim_Trainer_PLZ_Ort = New System.Windows.Forms.Label
        Me.Txt_Heim_Trainer_PLZ = New MyTextBox
        Me.Txt_Heim_Trainer_Ort = New MyTextBox
        Me.Frame_Heim_Betreuer = New System.Windows.Forms.GroupBox
        Me.Lbl_Heim_Betreuer_Name = New System.Windows.Forms.Label
        Me.Txt_Heim_Betreuer_Vorname = New MyTextBox
        Me.Txt_Heim_Betreuer_Nachname = New MyTextBox
        Me.Lbl_Heim_Betreuer_Strasse = New System.Windows.Forms.Label
        Me.Txt_Heim_Betreuer_Strasse = New MyTextBox
        Me.Lbl_Heim_Betreuer_PLZ_Ort = New System.Windows.Forms.Label
        Me.Txt_Heim_Betreuer_PLZ = New MyTextBox
        Me.Txt_Heim_Betreuer_Ort = New MyTextBox
        Me.DataGridView_Heim = New System.Windows.Forms.DataGridView
        Me.DgvH_Tb_RecordId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvH_Cb_IsStartPlayer = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvH_Cb_IsSubstitude = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvH_Tb_TricotNr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvH_Cb_IsCaptain = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvH_Cb_IsKeeper = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvH_Tb_Nachname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvH_Tb_Vorname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvH_Tb_Birthday = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvH_Tb_IDnr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvH_Tb_Notes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CmdDelPlayerHeim = New System.Windows.Forms.Button
        Me.Lbl_Gast_Verein = New System.Windows.Forms.Label
        Me.Txt_Gast_Verein = New MyTextBox
        Me.Lbl_Gast_Vereinsnummer = New System.Windows.Forms.Label
        Me.Txt_Gast_Vereinsnummer = New MyTextBox
        Me.Lbl_Gast_Kategorie = New System.Windows.Forms.Label
        Me.Txt_Gast_Kategorie = New MyTextBox
        Me.Frame_Gast_Trainer = New System.Windows.Forms.GroupBox
        Me.Lbl_Gast_Trainer_Name = New System.Windows.Forms.Label
        Me.Txt_Gast_Trainer_Vorname = New MyTextBox
        Me.Txt_Gast_Trainer_Nachname = New MyTextBox
        Me.Lbl_Gast_Trainer_Strasse = New System.Windows.Forms.Label
        Me.Txt_Gast_Trainer_Strasse = New MyTextBox
        Me.Lbl_Gast_Trainer_PLZ_Ort = New System.Windows.Forms.Label
        Me.Txt_Gast_Trainer_PLZ = New MyTextBox
        Me.Txt_Gast_Trainer_Ort = New MyTextBox
        Me.Frame_Gast_Betreuer = New System.Windows.Forms.GroupBox
        Me.Lbl_Gast_Betreuer_Name = New System.Windows.Forms.Label
        Me.Txt_Gast_Betreuer_Vorname = New MyTextBox
        Me.Txt_Gast_Betreuer_Nachname = New MyTextBox
        Me.Lbl_Gast_Betreuer_Strasse = New System.Windows.Forms.Label
        Me.Txt_Gast_Betreuer_Strasse = New MyTextBox
        Me.Lbl_Gast_Betreuer_PLZ_Ort = New System.Windows.Forms.Label
        Me.Txt_Gast_Betreuer_PLZ = New MyTextBox
        Me.Txt_Gast_Betreuer_Ort = New MyTextBox
        Me.DataGridView_Gast = New System.Windows.Forms.DataGridView
        Me.DgvG_Tb_RecordId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvG_Cb_IsStartPlayer = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvG_Cb_IsSubstitude = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvG_Tb_TricotNr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvG_Cb_IsCaptain = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvG_Cb_IsKeeper = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DgvG_Tb_Nachname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvG_Tb_Vorname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvG_Tb_Birthday = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvG_Tb_IDnr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DgvG_Tb_Notes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CmdDelPlayerGast = New System.Windows.Forms.Button
        Me.SSTab_Einstellungen = New System.Windows.Forms.TabPage
        Me.SSTab_Heim = New System.Windows.Forms.TabPage
        Me.SSTab_Gast = New System.Windows.Forms.TabPage
        Me.CmdTest = New System.Windows.Forms.Button
        Me.CmdPrint = New System.Windows.Forms.Button
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.ClsXmlSpielerBindingSourceHeim = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsXmlSpielerBindingSourceGast = New System.Windows.Forms.BindingSource(Me.components)
        Me.MainMenu.SuspendLayout()
        Me.SSTab.SuspendLayout()
        CType(Me.DataGridView_Heim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsXmlSpielerBindingSourceHeim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Gast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsXmlSpielerBindingSourceGast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenFile, Me.MenHelp})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(1000, 24)
        Me.MenFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenLoad, Me.MenSaveAs, Me.MenDatei_Trenner_1, Me.MenLoad_Control, Me.MenSaveAs_Control, Me.MenDatei_Trenner_2, Me.MenImportTeamData, Me.MenDatei_Trenner_3, Me.MenChangePw, Me.MenDatei_Trenner_4, Me.MenExit})
        Me.MenFile.Name = "MenFile"
        Me.MenFile.Text = "&Datei"
        Me.MenLoad.Name = "MenLoad"
        Me.MenLoad.Text = "Mannschaft laden..."
        Me.MenSaveAs.Name = "MenSaveAs"
        Me.MenSaveAs.Text = "Mannschaft speichern unter..."
        Me.MenDatei_Trenner_1.Name = "MenDatei_Trenner_1"
        Me.MenLoad_Control.Name = "MenLoad_Control"
        Me.MenLoad_Control.Text = "Steuerdatei laden..."
        Me.MenSaveAs_Control.Name = "MenSaveAs_Control"
        Me.MenSaveAs_Control.Text = "Steuerdatei speichern unter..."
        Me.MenDatei_Trenner_2.Name = "MenDatei_Trenner_2"
        Me.MenImportTeamData.Name = "MenImportTeamData"
        Me.MenImportTeamData.Text = "Mannschaftsdaten importieren..."
        Me.MenDatei_Trenner_3.Name = "MenDatei_Trenner_3"
        Me.MenChangePw.Name = "MenChangePw"
        Me.MenChangePw.Text = "Kennwort ändern..."
        Me.MenDatei_Trenner_4.Name = "MenDatei_Trenner_4"
        Me.MenExit.Name = "MenExit"
        Me.MenExit.Text = "Beenden"
        Me.MenHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenManual, Me.MenAbout})
        Me.MenHelp.Name = "MenHelp"
        Me.MenHelp.Text = "&Hilfe"
        Me.MenManual.Name = "MenManual"
        Me.MenManual.Text = "Handbuch"
        Me.MenAbout.Name = "MenAbout"
        Me.MenAbout.Text = "Über..."
        Me.ClsXmlSpielerBindingSourceHeim.DataSource = GetType(ClsXmlSpieler)
        Me.ClsXmlSpielerBindingSourceGast.DataSource = GetType(ClsXmlSpieler)
        Me.SSTab.Controls.Add(Me.SSTab_Einstellungen)
        Me.SSTab.Controls.Add(Me.SSTab_Heim)
        Me.SSTab.Controls.Add(Me.SSTab_Gast)
        Me.SSTab.Location = New System.Drawing.Point(4, 28)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.Size = New System.Drawing.Size(880, 668)
        Me.SSTab_Einstellungen.Controls.Add(Me.Frame_File)
        Me.SSTab_Einstellungen.Controls.Add(Me.Frame_Allgemein)
        Me.SSTab_Einstellungen.Controls.Add(Me.Frame_Excel_Einst_Heim)
        Me.SSTab_Einstellungen.Controls.Add(Me.Frame_Excel_Einst_Gast)
        Me.SSTab_Einstellungen.Controls.Add(Me.Frame_Word_Einst_Mannschaft)
        Me.SSTab_Einstellungen.Name = "SSTab_Einstellungen"
        Me.SSTab_Einstellungen.Text = "Einstellungen"
        Me.SSTab_Heim.Controls.Add(Me.Lbl_Heim_Verein)
        Me.SSTab_Heim.Controls.Add(Me.Txt_Heim_Verein)
        Me.SSTab_Heim.Controls.Add(Me.Lbl_Heim_Vereinsnummer)
        Me.SSTab_Heim.Controls.Add(Me.Txt_Heim_Vereinsnummer)
        Me.SSTab_Heim.Controls.Add(Me.Lbl_Heim_Kategorie)
        Me.SSTab_Heim.Controls.Add(Me.Txt_Heim_Kategorie)
        Me.SSTab_Heim.Controls.Add(Me.Frame_Heim_Trainer)
        Me.SSTab_Heim.Controls.Add(Me.Frame_Heim_Betreuer)
        Me.SSTab_Heim.Controls.Add(Me.DataGridView_Heim)
        Me.SSTab_Heim.Controls.Add(Me.CmdDelPlayerHeim)
        Me.SSTab_Heim.Name = "SSTab_Heim"
        Me.SSTab_Heim.Text = "Heim"
        Me.SSTab_Gast.Controls.Add(Me.Lbl_Gast_Verein)
        Me.SSTab_Gast.Controls.Add(Me.Txt_Gast_Verein)
        Me.SSTab_Gast.Controls.Add(Me.Lbl_Gast_Vereinsnummer)
        Me.SSTab_Gast.Controls.Add(Me.Txt_Gast_Vereinsnummer)
        Me.SSTab_Gast.Controls.Add(Me.Lbl_Gast_Kategorie)
        Me.SSTab_Gast.Controls.Add(Me.Txt_Gast_Kategorie)
        Me.SSTab_Gast.Controls.Add(Me.Frame_Gast_Trainer)
        Me.SSTab_Gast.Controls.Add(Me.Frame_Gast_Betreuer)
        Me.SSTab_Gast.Controls.Add(Me.DataGridView_Gast)
        Me.SSTab_Gast.Controls.Add(Me.CmdDelPlayerGast)
        Me.SSTab_Gast.Name = "SSTab_Gast"
        Me.SSTab_Gast.Text = "Gast"
        Me.Frame_File.Controls.Add(Me.Cb_Einst_Filetype)
        Me.Frame_File.Controls.Add(Me.Txt_Einst_Filename)
        Me.Frame_File.Controls.Add(Me.CmdFindFile)
        Me.Frame_File.Controls.Add(Me.Lbl_ExcelSheet)
        Me.Frame_File.Controls.Add(Me.Cb_Einst_ExcelSheet)
        Me.Frame_File.Location = New System.Drawing.Point(6, 6)
        Me.Frame_File.Name = "Frame_File"
        Me.Frame_File.Size = New System.Drawing.Size(330, 100)
        Me.Frame_File.Text = "Vorlage"
        Me.Cb_Einst_Filetype.Location = New System.Drawing.Point(10, 20)
        Me.Cb_Einst_Filetype.Name = "Cb_Einst_Filetype"
        Me.Cb_Einst_Filetype.Size = New System.Drawing.Size(120, 21)
        Me.Cb_Einst_Filetype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Txt_Einst_Filename.Location = New System.Drawing.Point(10, 46)
        Me.Txt_Einst_Filename.Name = "Txt_Einst_Filename"
        Me.Txt_Einst_Filename.Size = New System.Drawing.Size(270, 20)
        Me.CmdFindFile.Location = New System.Drawing.Point(286, 44)
        Me.CmdFindFile.Name = "CmdFindFile"
        Me.CmdFindFile.Size = New System.Drawing.Size(34, 24)
        Me.CmdFindFile.Text = "..."
        Me.Lbl_ExcelSheet.Location = New System.Drawing.Point(10, 75)
        Me.Lbl_ExcelSheet.Name = "Lbl_ExcelSheet"
        Me.Lbl_ExcelSheet.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_ExcelSheet.Text = "Tabellenblatt:"
        Me.Lbl_ExcelSheet.Visible = False
        Me.Cb_Einst_ExcelSheet.Location = New System.Drawing.Point(104, 72)
        Me.Cb_Einst_ExcelSheet.Name = "Cb_Einst_ExcelSheet"
        Me.Cb_Einst_ExcelSheet.Size = New System.Drawing.Size(216, 21)
        Me.Cb_Einst_ExcelSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Einst_ExcelSheet.Visible = False
        Me.Frame_Allgemein.Controls.Add(Me.LblKategorie)
        Me.Frame_Allgemein.Controls.Add(Me.Txt_Einst_Kategorie)
        Me.Frame_Allgemein.Controls.Add(Me.LblComboAltersprüfung)
        Me.Frame_Allgemein.Controls.Add(Me.Cb_Einst_Altersprüfung)
        Me.Frame_Allgemein.Controls.Add(Me.LblStichtag)
        Me.Frame_Allgemein.Controls.Add(Me.Txt_Einst_Stichtag)
        Me.Frame_Allgemein.Controls.Add(Me.Lbl_TeamCount)
        Me.Frame_Allgemein.Controls.Add(Me.Txt_Einst_TeamCount)
        Me.Frame_Allgemein.Controls.Add(Me.Lbl_AnzSpieler)
        Me.Frame_Allgemein.Controls.Add(Me.Txt_Einst_AnzSpieler)
        Me.Frame_Allgemein.Controls.Add(Me.Lbl_AnzReserve)
        Me.Frame_Allgemein.Controls.Add(Me.Txt_Einst_AnzReserve)
        Me.Frame_Allgemein.Controls.Add(Me.LblComboSpielernamen)
        Me.Frame_Allgemein.Controls.Add(Me.Cb_Einst_Spielernamen)
        Me.Frame_Allgemein.Controls.Add(Me.LblComboCaptain)
        Me.Frame_Allgemein.Controls.Add(Me.Cb_Einst_MarkCaptain)
        Me.Frame_Allgemein.Controls.Add(Me.LblComboGoalie)
        Me.Frame_Allgemein.Controls.Add(Me.Cb_Einst_MarkGoalie)
        Me.Frame_Allgemein.Location = New System.Drawing.Point(6, 112)
        Me.Frame_Allgemein.Name = "Frame_Allgemein"
        Me.Frame_Allgemein.Size = New System.Drawing.Size(330, 262)
        Me.Frame_Allgemein.Text = "Allgemein"
        Me.LblKategorie.Location = New System.Drawing.Point(10, 23)
        Me.LblKategorie.Name = "LblKategorie"
        Me.LblKategorie.Size = New System.Drawing.Size(144, 17)
        Me.LblKategorie.Text = "Kategorie:"
        Me.Txt_Einst_Kategorie.Location = New System.Drawing.Point(156, 20)
        Me.Txt_Einst_Kategorie.Name = "Txt_Einst_Kategorie"
        Me.Txt_Einst_Kategorie.Size = New System.Drawing.Size(164, 20)
        Me.LblComboAltersprüfung.Location = New System.Drawing.Point(10, 49)
        Me.LblComboAltersprüfung.Name = "LblComboAltersprüfung"
        Me.LblComboAltersprüfung.Size = New System.Drawing.Size(144, 17)
        Me.LblComboAltersprüfung.Text = "Altersprüfung:"
        Me.Cb_Einst_Altersprüfung.Location = New System.Drawing.Point(156, 46)
        Me.Cb_Einst_Altersprüfung.Name = "Cb_Einst_Altersprüfung"
        Me.Cb_Einst_Altersprüfung.Size = New System.Drawing.Size(164, 21)
        Me.Cb_Einst_Altersprüfung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LblStichtag.Location = New System.Drawing.Point(10, 75)
        Me.LblStichtag.Name = "LblStichtag"
        Me.LblStichtag.Size = New System.Drawing.Size(144, 17)
        Me.LblStichtag.Text = "Stichtag:"
        Me.Txt_Einst_Stichtag.Location = New System.Drawing.Point(156, 72)
        Me.Txt_Einst_Stichtag.Name = "Txt_Einst_Stichtag"
        Me.Txt_Einst_Stichtag.Size = New System.Drawing.Size(80, 20)
        Me.Lbl_TeamCount.Location = New System.Drawing.Point(10, 101)
        Me.Lbl_TeamCount.Name = "Lbl_TeamCount"
        Me.Lbl_TeamCount.Size = New System.Drawing.Size(144, 17)
        Me.Lbl_TeamCount.Text = "Anzahl Mannschaften:"
        Me.Txt_Einst_TeamCount.Location = New System.Drawing.Point(156, 98)
        Me.Txt_Einst_TeamCount.Name = "Txt_Einst_TeamCount"
        Me.Txt_Einst_TeamCount.Size = New System.Drawing.Size(40, 20)
        Me.Lbl_AnzSpieler.Location = New System.Drawing.Point(10, 127)
        Me.Lbl_AnzSpieler.Name = "Lbl_AnzSpieler"
        Me.Lbl_AnzSpieler.Size = New System.Drawing.Size(144, 17)
        Me.Lbl_AnzSpieler.Text = "Anzahl Spieler:"
        Me.Txt_Einst_AnzSpieler.Location = New System.Drawing.Point(156, 124)
        Me.Txt_Einst_AnzSpieler.Name = "Txt_Einst_AnzSpieler"
        Me.Txt_Einst_AnzSpieler.Size = New System.Drawing.Size(40, 20)
        Me.Lbl_AnzReserve.Location = New System.Drawing.Point(10, 153)
        Me.Lbl_AnzReserve.Name = "Lbl_AnzReserve"
        Me.Lbl_AnzReserve.Size = New System.Drawing.Size(144, 17)
        Me.Lbl_AnzReserve.Text = "Anzahl Reservespieler:"
        Me.Txt_Einst_AnzReserve.Location = New System.Drawing.Point(156, 150)
        Me.Txt_Einst_AnzReserve.Name = "Txt_Einst_AnzReserve"
        Me.Txt_Einst_AnzReserve.Size = New System.Drawing.Size(40, 20)
        Me.LblComboSpielernamen.Location = New System.Drawing.Point(10, 179)
        Me.LblComboSpielernamen.Name = "LblComboSpielernamen"
        Me.LblComboSpielernamen.Size = New System.Drawing.Size(144, 17)
        Me.LblComboSpielernamen.Text = "Spielernamen:"
        Me.Cb_Einst_Spielernamen.Location = New System.Drawing.Point(156, 176)
        Me.Cb_Einst_Spielernamen.Name = "Cb_Einst_Spielernamen"
        Me.Cb_Einst_Spielernamen.Size = New System.Drawing.Size(164, 21)
        Me.Cb_Einst_Spielernamen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LblComboCaptain.Location = New System.Drawing.Point(10, 205)
        Me.LblComboCaptain.Name = "LblComboCaptain"
        Me.LblComboCaptain.Size = New System.Drawing.Size(144, 17)
        Me.LblComboCaptain.Text = "Captain markieren:"
        Me.Cb_Einst_MarkCaptain.Location = New System.Drawing.Point(156, 202)
        Me.Cb_Einst_MarkCaptain.Name = "Cb_Einst_MarkCaptain"
        Me.Cb_Einst_MarkCaptain.Size = New System.Drawing.Size(164, 21)
        Me.Cb_Einst_MarkCaptain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LblComboGoalie.Location = New System.Drawing.Point(10, 231)
        Me.LblComboGoalie.Name = "LblComboGoalie"
        Me.LblComboGoalie.Size = New System.Drawing.Size(144, 17)
        Me.LblComboGoalie.Text = "Torwart markieren:"
        Me.Cb_Einst_MarkGoalie.Location = New System.Drawing.Point(156, 228)
        Me.Cb_Einst_MarkGoalie.Name = "Cb_Einst_MarkGoalie"
        Me.Cb_Einst_MarkGoalie.Size = New System.Drawing.Size(164, 21)
        Me.Cb_Einst_MarkGoalie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_TeamName)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Txt_Einst_Heim_Teamname)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_Vereinsnr)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Txt_Einst_Heim_Vereinsnr)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_Kategorie)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Txt_Einst_Heim_Kategorie)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_TB_Name)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_TB_Strasse)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_TB_PLZ)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_TB_Ort)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_Spieler_TricotNr)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_Spieler_Name)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_Spieler_GebDatum)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_Spieler_ID_Nr)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Lbl_Einst_Heim_Spieler_Notes)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Frame_Einst_Heim_Trainer)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Frame_Einst_Heim_Betreuer)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Frame_Einst_Heim_Spieler1)
        Me.Frame_Excel_Einst_Heim.Controls.Add(Me.Frame_Einst_Heim_Reserve1)
        Me.Frame_Excel_Einst_Heim.Location = New System.Drawing.Point(342, 6)
        Me.Frame_Excel_Einst_Heim.Name = "Frame_Excel_Einst_Heim"
        Me.Frame_Excel_Einst_Heim.Size = New System.Drawing.Size(524, 206)
        Me.Frame_Excel_Einst_Heim.Text = "Excel-Zellen Heimmannschaft"
        Me.Frame_Excel_Einst_Heim.Visible = False
        Me.Lbl_Einst_Heim_TeamName.Location = New System.Drawing.Point(10, 23)
        Me.Lbl_Einst_Heim_TeamName.Name = "Lbl_Einst_Heim_TeamName"
        Me.Lbl_Einst_Heim_TeamName.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_Einst_Heim_TeamName.Text = "Mannschaft:"
        Me.Txt_Einst_Heim_Teamname.Location = New System.Drawing.Point(92, 20)
        Me.Txt_Einst_Heim_Teamname.Name = "Txt_Einst_Heim_Teamname"
        Me.Txt_Einst_Heim_Teamname.Size = New System.Drawing.Size(60, 20)
        Me.Lbl_Einst_Heim_Vereinsnr.Location = New System.Drawing.Point(176, 23)
        Me.Lbl_Einst_Heim_Vereinsnr.Name = "Lbl_Einst_Heim_Vereinsnr"
        Me.Lbl_Einst_Heim_Vereinsnr.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_Einst_Heim_Vereinsnr.Text = "Vereinsnr.:"
        Me.Txt_Einst_Heim_Vereinsnr.Location = New System.Drawing.Point(258, 20)
        Me.Txt_Einst_Heim_Vereinsnr.Name = "Txt_Einst_Heim_Vereinsnr"
        Me.Txt_Einst_Heim_Vereinsnr.Size = New System.Drawing.Size(60, 20)
        Me.Lbl_Einst_Heim_Kategorie.Location = New System.Drawing.Point(342, 23)
        Me.Lbl_Einst_Heim_Kategorie.Name = "Lbl_Einst_Heim_Kategorie"
        Me.Lbl_Einst_Heim_Kategorie.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_Einst_Heim_Kategorie.Text = "Kategorie:"
        Me.Txt_Einst_Heim_Kategorie.Location = New System.Drawing.Point(424, 20)
        Me.Txt_Einst_Heim_Kategorie.Name = "Txt_Einst_Heim_Kategorie"
        Me.Txt_Einst_Heim_Kategorie.Size = New System.Drawing.Size(60, 20)
        Me.Lbl_Einst_Heim_TB_Name.Location = New System.Drawing.Point(10, 69)
        Me.Lbl_Einst_Heim_TB_Name.Name = "Lbl_Einst_Heim_TB_Name"
        Me.Lbl_Einst_Heim_TB_Name.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Heim_TB_Name.Text = "Name:"
        Me.Lbl_Einst_Heim_TB_Strasse.Location = New System.Drawing.Point(10, 95)
        Me.Lbl_Einst_Heim_TB_Strasse.Name = "Lbl_Einst_Heim_TB_Strasse"
        Me.Lbl_Einst_Heim_TB_Strasse.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Heim_TB_Strasse.Text = "Strasse:"
        Me.Lbl_Einst_Heim_TB_PLZ.Location = New System.Drawing.Point(10, 121)
        Me.Lbl_Einst_Heim_TB_PLZ.Name = "Lbl_Einst_Heim_TB_PLZ"
        Me.Lbl_Einst_Heim_TB_PLZ.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Heim_TB_PLZ.Text = "PLZ:"
        Me.Lbl_Einst_Heim_TB_Ort.Location = New System.Drawing.Point(10, 147)
        Me.Lbl_Einst_Heim_TB_Ort.Name = "Lbl_Einst_Heim_TB_Ort"
        Me.Lbl_Einst_Heim_TB_Ort.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Heim_TB_Ort.Text = "Ort:"
        Me.Lbl_Einst_Heim_Spieler_TricotNr.Location = New System.Drawing.Point(262, 69)
        Me.Lbl_Einst_Heim_Spieler_TricotNr.Name = "Lbl_Einst_Heim_Spieler_TricotNr"
        Me.Lbl_Einst_Heim_Spieler_TricotNr.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Heim_Spieler_TricotNr.Text = "Nr.:"
        Me.Lbl_Einst_Heim_Spieler_Name.Location = New System.Drawing.Point(262, 95)
        Me.Lbl_Einst_Heim_Spieler_Name.Name = "Lbl_Einst_Heim_Spieler_Name"
        Me.Lbl_Einst_Heim_Spieler_Name.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Heim_Spieler_Name.Text = "Name:"
        Me.Lbl_Einst_Heim_Spieler_GebDatum.Location = New System.Drawing.Point(262, 121)
        Me.Lbl_Einst_Heim_Spieler_GebDatum.Name = "Lbl_Einst_Heim_Spieler_GebDatum"
        Me.Lbl_Einst_Heim_Spieler_GebDatum.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Heim_Spieler_GebDatum.Text = "Geburtstag:"
        Me.Lbl_Einst_Heim_Spieler_ID_Nr.Location = New System.Drawing.Point(262, 147)
        Me.Lbl_Einst_Heim_Spieler_ID_Nr.Name = "Lbl_Einst_Heim_Spieler_ID_Nr"
        Me.Lbl_Einst_Heim_Spieler_ID_Nr.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Heim_Spieler_ID_Nr.Text = "Pass-Nr.:"
        Me.Lbl_Einst_Heim_Spieler_Notes.Location = New System.Drawing.Point(262, 173)
        Me.Lbl_Einst_Heim_Spieler_Notes.Name = "Lbl_Einst_Heim_Spieler_Notes"
        Me.Lbl_Einst_Heim_Spieler_Notes.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Heim_Spieler_Notes.Text = "Bemerkung:"
        Me.Frame_Einst_Heim_Trainer.Controls.Add(Me.Txt_Einst_Heim_Trainer_Name)
        Me.Frame_Einst_Heim_Trainer.Controls.Add(Me.Txt_Einst_Heim_Trainer_Strasse)
        Me.Frame_Einst_Heim_Trainer.Controls.Add(Me.Txt_Einst_Heim_Trainer_PLZ)
        Me.Frame_Einst_Heim_Trainer.Controls.Add(Me.Txt_Einst_Heim_Trainer_Ort)
        Me.Frame_Einst_Heim_Trainer.Location = New System.Drawing.Point(84, 48)
        Me.Frame_Einst_Heim_Trainer.Name = "Frame_Einst_Heim_Trainer"
        Me.Frame_Einst_Heim_Trainer.Size = New System.Drawing.Size(80, 124)
        Me.Frame_Einst_Heim_Trainer.Text = "Trainer"
        Me.Txt_Einst_Heim_Trainer_Name.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Heim_Trainer_Name.Name = "Txt_Einst_Heim_Trainer_Name"
        Me.Txt_Einst_Heim_Trainer_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Trainer_Strasse.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Heim_Trainer_Strasse.Name = "Txt_Einst_Heim_Trainer_Strasse"
        Me.Txt_Einst_Heim_Trainer_Strasse.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Trainer_PLZ.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Heim_Trainer_PLZ.Name = "Txt_Einst_Heim_Trainer_PLZ"
        Me.Txt_Einst_Heim_Trainer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Trainer_Ort.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Heim_Trainer_Ort.Name = "Txt_Einst_Heim_Trainer_Ort"
        Me.Txt_Einst_Heim_Trainer_Ort.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Einst_Heim_Betreuer.Controls.Add(Me.Txt_Einst_Heim_Betreuer_Name)
        Me.Frame_Einst_Heim_Betreuer.Controls.Add(Me.Txt_Einst_Heim_Betreuer_Strasse)
        Me.Frame_Einst_Heim_Betreuer.Controls.Add(Me.Txt_Einst_Heim_Betreuer_PLZ)
        Me.Frame_Einst_Heim_Betreuer.Controls.Add(Me.Txt_Einst_Heim_Betreuer_Ort)
        Me.Frame_Einst_Heim_Betreuer.Location = New System.Drawing.Point(170, 48)
        Me.Frame_Einst_Heim_Betreuer.Name = "Frame_Einst_Heim_Betreuer"
        Me.Frame_Einst_Heim_Betreuer.Size = New System.Drawing.Size(80, 124)
        Me.Frame_Einst_Heim_Betreuer.Text = "Betreuer"
        Me.Txt_Einst_Heim_Betreuer_Name.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Heim_Betreuer_Name.Name = "Txt_Einst_Heim_Betreuer_Name"
        Me.Txt_Einst_Heim_Betreuer_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Betreuer_Strasse.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Heim_Betreuer_Strasse.Name = "Txt_Einst_Heim_Betreuer_Strasse"
        Me.Txt_Einst_Heim_Betreuer_Strasse.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Betreuer_PLZ.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Heim_Betreuer_PLZ.Name = "Txt_Einst_Heim_Betreuer_PLZ"
        Me.Txt_Einst_Heim_Betreuer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Betreuer_Ort.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Heim_Betreuer_Ort.Name = "Txt_Einst_Heim_Betreuer_Ort"
        Me.Txt_Einst_Heim_Betreuer_Ort.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Einst_Heim_Spieler1.Controls.Add(Me.Txt_Einst_Heim_Spieler_TricotNr)
        Me.Frame_Einst_Heim_Spieler1.Controls.Add(Me.Txt_Einst_Heim_Spieler_Name)
        Me.Frame_Einst_Heim_Spieler1.Controls.Add(Me.Txt_Einst_Heim_Spieler_Birthday)
        Me.Frame_Einst_Heim_Spieler1.Controls.Add(Me.Txt_Einst_Heim_Spieler_ID_Nr)
        Me.Frame_Einst_Heim_Spieler1.Controls.Add(Me.Txt_Einst_Heim_Spieler_Bemerkung)
        Me.Frame_Einst_Heim_Spieler1.Location = New System.Drawing.Point(350, 48)
        Me.Frame_Einst_Heim_Spieler1.Name = "Frame_Einst_Heim_Spieler1"
        Me.Frame_Einst_Heim_Spieler1.Size = New System.Drawing.Size(80, 150)
        Me.Frame_Einst_Heim_Spieler1.Text = "1. Spieler"
        Me.Txt_Einst_Heim_Spieler_TricotNr.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Heim_Spieler_TricotNr.Name = "Txt_Einst_Heim_Spieler_TricotNr"
        Me.Txt_Einst_Heim_Spieler_TricotNr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Spieler_Name.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Heim_Spieler_Name.Name = "Txt_Einst_Heim_Spieler_Name"
        Me.Txt_Einst_Heim_Spieler_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Spieler_Birthday.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Heim_Spieler_Birthday.Name = "Txt_Einst_Heim_Spieler_Birthday"
        Me.Txt_Einst_Heim_Spieler_Birthday.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Spieler_ID_Nr.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Heim_Spieler_ID_Nr.Name = "Txt_Einst_Heim_Spieler_ID_Nr"
        Me.Txt_Einst_Heim_Spieler_ID_Nr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Spieler_Bemerkung.Location = New System.Drawing.Point(10, 122)
        Me.Txt_Einst_Heim_Spieler_Bemerkung.Name = "Txt_Einst_Heim_Spieler_Bemerkung"
        Me.Txt_Einst_Heim_Spieler_Bemerkung.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Einst_Heim_Reserve1.Controls.Add(Me.Txt_Einst_Heim_Reserve_TricotNr)
        Me.Frame_Einst_Heim_Reserve1.Controls.Add(Me.Txt_Einst_Heim_Reserve_Name)
        Me.Frame_Einst_Heim_Reserve1.Controls.Add(Me.Txt_Einst_Heim_Reserve_Birthday)
        Me.Frame_Einst_Heim_Reserve1.Controls.Add(Me.Txt_Einst_Heim_Reserve_ID_Nr)
        Me.Frame_Einst_Heim_Reserve1.Controls.Add(Me.Txt_Einst_Heim_Reserve_Bemerkung)
        Me.Frame_Einst_Heim_Reserve1.Location = New System.Drawing.Point(436, 48)
        Me.Frame_Einst_Heim_Reserve1.Name = "Frame_Einst_Heim_Reserve1"
        Me.Frame_Einst_Heim_Reserve1.Size = New System.Drawing.Size(80, 150)
        Me.Frame_Einst_Heim_Reserve1.Text = "1. Reserve"
        Me.Txt_Einst_Heim_Reserve_TricotNr.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Heim_Reserve_TricotNr.Name = "Txt_Einst_Heim_Reserve_TricotNr"
        Me.Txt_Einst_Heim_Reserve_TricotNr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Reserve_Name.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Heim_Reserve_Name.Name = "Txt_Einst_Heim_Reserve_Name"
        Me.Txt_Einst_Heim_Reserve_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Reserve_Birthday.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Heim_Reserve_Birthday.Name = "Txt_Einst_Heim_Reserve_Birthday"
        Me.Txt_Einst_Heim_Reserve_Birthday.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Reserve_ID_Nr.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Heim_Reserve_ID_Nr.Name = "Txt_Einst_Heim_Reserve_ID_Nr"
        Me.Txt_Einst_Heim_Reserve_ID_Nr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Heim_Reserve_Bemerkung.Location = New System.Drawing.Point(10, 122)
        Me.Txt_Einst_Heim_Reserve_Bemerkung.Name = "Txt_Einst_Heim_Reserve_Bemerkung"
        Me.Txt_Einst_Heim_Reserve_Bemerkung.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_TeamName)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Txt_Einst_Gast_Teamname)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Vereinsnr)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Txt_Einst_Gast_Vereinsnr)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Kategorie)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Txt_Einst_Gast_Kategorie)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Trainer_Name)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Trainer_Strasse)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Trainer_PLZ)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Trainer_Ort)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Spieler_TricotNr)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Spieler_Nachname)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Spieler_GebDatum)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Spieler_ID_Nr)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Lbl_Einst_Gast_Spieler_Notes)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Frame_Einst_Gast_Trainer)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Frame_Einst_Gast_Betreuer)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Frame_Einst_Gast_Spieler1)
        Me.Frame_Excel_Einst_Gast.Controls.Add(Me.Frame_Einst_Gast_Reserve1)
        Me.Frame_Excel_Einst_Gast.Location = New System.Drawing.Point(342, 218)
        Me.Frame_Excel_Einst_Gast.Name = "Frame_Excel_Einst_Gast"
        Me.Frame_Excel_Einst_Gast.Size = New System.Drawing.Size(524, 206)
        Me.Frame_Excel_Einst_Gast.Text = "Excel-Zellen Gastmannschaft"
        Me.Frame_Excel_Einst_Gast.Visible = False
        Me.Lbl_Einst_Gast_TeamName.Location = New System.Drawing.Point(10, 23)
        Me.Lbl_Einst_Gast_TeamName.Name = "Lbl_Einst_Gast_TeamName"
        Me.Lbl_Einst_Gast_TeamName.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_Einst_Gast_TeamName.Text = "Mannschaft:"
        Me.Txt_Einst_Gast_Teamname.Location = New System.Drawing.Point(92, 20)
        Me.Txt_Einst_Gast_Teamname.Name = "Txt_Einst_Gast_Teamname"
        Me.Txt_Einst_Gast_Teamname.Size = New System.Drawing.Size(60, 20)
        Me.Lbl_Einst_Gast_Vereinsnr.Location = New System.Drawing.Point(176, 23)
        Me.Lbl_Einst_Gast_Vereinsnr.Name = "Lbl_Einst_Gast_Vereinsnr"
        Me.Lbl_Einst_Gast_Vereinsnr.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_Einst_Gast_Vereinsnr.Text = "Vereinsnr.:"
        Me.Txt_Einst_Gast_Vereinsnr.Location = New System.Drawing.Point(258, 20)
        Me.Txt_Einst_Gast_Vereinsnr.Name = "Txt_Einst_Gast_Vereinsnr"
        Me.Txt_Einst_Gast_Vereinsnr.Size = New System.Drawing.Size(60, 20)
        Me.Lbl_Einst_Gast_Kategorie.Location = New System.Drawing.Point(342, 23)
        Me.Lbl_Einst_Gast_Kategorie.Name = "Lbl_Einst_Gast_Kategorie"
        Me.Lbl_Einst_Gast_Kategorie.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_Einst_Gast_Kategorie.Text = "Kategorie:"
        Me.Txt_Einst_Gast_Kategorie.Location = New System.Drawing.Point(424, 20)
        Me.Txt_Einst_Gast_Kategorie.Name = "Txt_Einst_Gast_Kategorie"
        Me.Txt_Einst_Gast_Kategorie.Size = New System.Drawing.Size(60, 20)
        Me.Lbl_Einst_Gast_Trainer_Name.Location = New System.Drawing.Point(10, 69)
        Me.Lbl_Einst_Gast_Trainer_Name.Name = "Lbl_Einst_Gast_Trainer_Name"
        Me.Lbl_Einst_Gast_Trainer_Name.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Gast_Trainer_Name.Text = "Name:"
        Me.Lbl_Einst_Gast_Trainer_Strasse.Location = New System.Drawing.Point(10, 95)
        Me.Lbl_Einst_Gast_Trainer_Strasse.Name = "Lbl_Einst_Gast_Trainer_Strasse"
        Me.Lbl_Einst_Gast_Trainer_Strasse.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Gast_Trainer_Strasse.Text = "Strasse:"
        Me.Lbl_Einst_Gast_Trainer_PLZ.Location = New System.Drawing.Point(10, 121)
        Me.Lbl_Einst_Gast_Trainer_PLZ.Name = "Lbl_Einst_Gast_Trainer_PLZ"
        Me.Lbl_Einst_Gast_Trainer_PLZ.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Gast_Trainer_PLZ.Text = "PLZ:"
        Me.Lbl_Einst_Gast_Trainer_Ort.Location = New System.Drawing.Point(10, 147)
        Me.Lbl_Einst_Gast_Trainer_Ort.Name = "Lbl_Einst_Gast_Trainer_Ort"
        Me.Lbl_Einst_Gast_Trainer_Ort.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Einst_Gast_Trainer_Ort.Text = "Ort:"
        Me.Lbl_Einst_Gast_Spieler_TricotNr.Location = New System.Drawing.Point(262, 69)
        Me.Lbl_Einst_Gast_Spieler_TricotNr.Name = "Lbl_Einst_Gast_Spieler_TricotNr"
        Me.Lbl_Einst_Gast_Spieler_TricotNr.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Gast_Spieler_TricotNr.Text = "Nr.:"
        Me.Lbl_Einst_Gast_Spieler_Nachname.Location = New System.Drawing.Point(262, 95)
        Me.Lbl_Einst_Gast_Spieler_Nachname.Name = "Lbl_Einst_Gast_Spieler_Nachname"
        Me.Lbl_Einst_Gast_Spieler_Nachname.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Gast_Spieler_Nachname.Text = "Name:"
        Me.Lbl_Einst_Gast_Spieler_GebDatum.Location = New System.Drawing.Point(262, 121)
        Me.Lbl_Einst_Gast_Spieler_GebDatum.Name = "Lbl_Einst_Gast_Spieler_GebDatum"
        Me.Lbl_Einst_Gast_Spieler_GebDatum.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Gast_Spieler_GebDatum.Text = "Geburtstag:"
        Me.Lbl_Einst_Gast_Spieler_ID_Nr.Location = New System.Drawing.Point(262, 147)
        Me.Lbl_Einst_Gast_Spieler_ID_Nr.Name = "Lbl_Einst_Gast_Spieler_ID_Nr"
        Me.Lbl_Einst_Gast_Spieler_ID_Nr.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Gast_Spieler_ID_Nr.Text = "Pass-Nr.:"
        Me.Lbl_Einst_Gast_Spieler_Notes.Location = New System.Drawing.Point(262, 173)
        Me.Lbl_Einst_Gast_Spieler_Notes.Name = "Lbl_Einst_Gast_Spieler_Notes"
        Me.Lbl_Einst_Gast_Spieler_Notes.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Einst_Gast_Spieler_Notes.Text = "Bemerkung:"
        Me.Frame_Einst_Gast_Trainer.Controls.Add(Me.Txt_Einst_Gast_Trainer_Name)
        Me.Frame_Einst_Gast_Trainer.Controls.Add(Me.Txt_Einst_Gast_Trainer_Strasse)
        Me.Frame_Einst_Gast_Trainer.Controls.Add(Me.Txt_Einst_Gast_Trainer_PLZ)
        Me.Frame_Einst_Gast_Trainer.Controls.Add(Me.Txt_Einst_Gast_Trainer_Ort)
        Me.Frame_Einst_Gast_Trainer.Location = New System.Drawing.Point(84, 48)
        Me.Frame_Einst_Gast_Trainer.Name = "Frame_Einst_Gast_Trainer"
        Me.Frame_Einst_Gast_Trainer.Size = New System.Drawing.Size(80, 124)
        Me.Frame_Einst_Gast_Trainer.Text = "Trainer"
        Me.Txt_Einst_Gast_Trainer_Name.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Gast_Trainer_Name.Name = "Txt_Einst_Gast_Trainer_Name"
        Me.Txt_Einst_Gast_Trainer_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Trainer_Strasse.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Gast_Trainer_Strasse.Name = "Txt_Einst_Gast_Trainer_Strasse"
        Me.Txt_Einst_Gast_Trainer_Strasse.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Trainer_PLZ.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Gast_Trainer_PLZ.Name = "Txt_Einst_Gast_Trainer_PLZ"
        Me.Txt_Einst_Gast_Trainer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Trainer_Ort.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Gast_Trainer_Ort.Name = "Txt_Einst_Gast_Trainer_Ort"
        Me.Txt_Einst_Gast_Trainer_Ort.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Einst_Gast_Betreuer.Controls.Add(Me.Txt_Einst_Gast_Betreuer_Name)
        Me.Frame_Einst_Gast_Betreuer.Controls.Add(Me.Txt_Einst_Gast_Betreuer_Strasse)
        Me.Frame_Einst_Gast_Betreuer.Controls.Add(Me.Txt_Einst_Gast_Betreuer_PLZ)
        Me.Frame_Einst_Gast_Betreuer.Controls.Add(Me.Txt_Einst_Gast_Betreuer_Ort)
        Me.Frame_Einst_Gast_Betreuer.Location = New System.Drawing.Point(170, 48)
        Me.Frame_Einst_Gast_Betreuer.Name = "Frame_Einst_Gast_Betreuer"
        Me.Frame_Einst_Gast_Betreuer.Size = New System.Drawing.Size(80, 124)
        Me.Frame_Einst_Gast_Betreuer.Text = "Betreuer"
        Me.Txt_Einst_Gast_Betreuer_Name.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Gast_Betreuer_Name.Name = "Txt_Einst_Gast_Betreuer_Name"
        Me.Txt_Einst_Gast_Betreuer_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Betreuer_Strasse.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Gast_Betreuer_Strasse.Name = "Txt_Einst_Gast_Betreuer_Strasse"
        Me.Txt_Einst_Gast_Betreuer_Strasse.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Betreuer_PLZ.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Gast_Betreuer_PLZ.Name = "Txt_Einst_Gast_Betreuer_PLZ"
        Me.Txt_Einst_Gast_Betreuer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Betreuer_Ort.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Gast_Betreuer_Ort.Name = "Txt_Einst_Gast_Betreuer_Ort"
        Me.Txt_Einst_Gast_Betreuer_Ort.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Einst_Gast_Spieler1.Controls.Add(Me.Txt_Einst_Gast_Spieler_TricotNr)
        Me.Frame_Einst_Gast_Spieler1.Controls.Add(Me.Txt_Einst_Gast_Spieler_Name)
        Me.Frame_Einst_Gast_Spieler1.Controls.Add(Me.Txt_Einst_Gast_Spieler_Birthday)
        Me.Frame_Einst_Gast_Spieler1.Controls.Add(Me.Txt_Einst_Gast_Spieler_ID_Nr)
        Me.Frame_Einst_Gast_Spieler1.Controls.Add(Me.Txt_Einst_Gast_Spieler_Bemerkung)
        Me.Frame_Einst_Gast_Spieler1.Location = New System.Drawing.Point(350, 48)
        Me.Frame_Einst_Gast_Spieler1.Name = "Frame_Einst_Gast_Spieler1"
        Me.Frame_Einst_Gast_Spieler1.Size = New System.Drawing.Size(80, 150)
        Me.Frame_Einst_Gast_Spieler1.Text = "1. Spieler"
        Me.Txt_Einst_Gast_Spieler_TricotNr.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Gast_Spieler_TricotNr.Name = "Txt_Einst_Gast_Spieler_TricotNr"
        Me.Txt_Einst_Gast_Spieler_TricotNr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Spieler_Name.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Gast_Spieler_Name.Name = "Txt_Einst_Gast_Spieler_Name"
        Me.Txt_Einst_Gast_Spieler_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Spieler_Birthday.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Gast_Spieler_Birthday.Name = "Txt_Einst_Gast_Spieler_Birthday"
        Me.Txt_Einst_Gast_Spieler_Birthday.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Spieler_ID_Nr.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Gast_Spieler_ID_Nr.Name = "Txt_Einst_Gast_Spieler_ID_Nr"
        Me.Txt_Einst_Gast_Spieler_ID_Nr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Spieler_Bemerkung.Location = New System.Drawing.Point(10, 122)
        Me.Txt_Einst_Gast_Spieler_Bemerkung.Name = "Txt_Einst_Gast_Spieler_Bemerkung"
        Me.Txt_Einst_Gast_Spieler_Bemerkung.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Einst_Gast_Reserve1.Controls.Add(Me.Txt_Einst_Gast_Reserve_TricotNr)
        Me.Frame_Einst_Gast_Reserve1.Controls.Add(Me.Txt_Einst_Gast_Reserve_Name)
        Me.Frame_Einst_Gast_Reserve1.Controls.Add(Me.Txt_Einst_Gast_Reserve_Birthday)
        Me.Frame_Einst_Gast_Reserve1.Controls.Add(Me.Txt_Einst_Gast_Reserve_ID_Nr)
        Me.Frame_Einst_Gast_Reserve1.Controls.Add(Me.Txt_Einst_Gast_Reserve_Bemerkung)
        Me.Frame_Einst_Gast_Reserve1.Location = New System.Drawing.Point(436, 48)
        Me.Frame_Einst_Gast_Reserve1.Name = "Frame_Einst_Gast_Reserve1"
        Me.Frame_Einst_Gast_Reserve1.Size = New System.Drawing.Size(80, 150)
        Me.Frame_Einst_Gast_Reserve1.Text = "1. Reserve"
        Me.Txt_Einst_Gast_Reserve_TricotNr.Location = New System.Drawing.Point(10, 18)
        Me.Txt_Einst_Gast_Reserve_TricotNr.Name = "Txt_Einst_Gast_Reserve_TricotNr"
        Me.Txt_Einst_Gast_Reserve_TricotNr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Reserve_Name.Location = New System.Drawing.Point(10, 44)
        Me.Txt_Einst_Gast_Reserve_Name.Name = "Txt_Einst_Gast_Reserve_Name"
        Me.Txt_Einst_Gast_Reserve_Name.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Reserve_Birthday.Location = New System.Drawing.Point(10, 70)
        Me.Txt_Einst_Gast_Reserve_Birthday.Name = "Txt_Einst_Gast_Reserve_Birthday"
        Me.Txt_Einst_Gast_Reserve_Birthday.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Reserve_ID_Nr.Location = New System.Drawing.Point(10, 96)
        Me.Txt_Einst_Gast_Reserve_ID_Nr.Name = "Txt_Einst_Gast_Reserve_ID_Nr"
        Me.Txt_Einst_Gast_Reserve_ID_Nr.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Einst_Gast_Reserve_Bemerkung.Location = New System.Drawing.Point(10, 122)
        Me.Txt_Einst_Gast_Reserve_Bemerkung.Name = "Txt_Einst_Gast_Reserve_Bemerkung"
        Me.Txt_Einst_Gast_Reserve_Bemerkung.Size = New System.Drawing.Size(60, 20)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Cb_Word_Team_Name)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Cb_Word_Team_Vereinsnr)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Cb_Word_Team_Kategorie)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_TB_Name)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_TB_Strasse)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_TB_PLZ)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_TB_Ort)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_Spieler_TricotNr)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_Spieler_Name)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_Spieler_GebDatum)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_Spieler_ID_Nr)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Einst_Spieler_Notes)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Frame_Word_Einst_Trainer)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Frame_Word_Einst_Betreuer)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Frame_Word_Einst_Spieler)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Frame_Word_Einst_Reserve)
        Me.Frame_Word_Einst_Mannschaft.Controls.Add(Me.Lbl_Word_Textmarken)
        Me.Frame_Word_Einst_Mannschaft.Location = New System.Drawing.Point(342, 6)
        Me.Frame_Word_Einst_Mannschaft.Name = "Frame_Word_Einst_Mannschaft"
        Me.Frame_Word_Einst_Mannschaft.Size = New System.Drawing.Size(524, 300)
        Me.Frame_Word_Einst_Mannschaft.Text = "Word-Textmarken"
        Me.Frame_Word_Einst_Mannschaft.Visible = False
        Me.Cb_Word_Team_Name.Location = New System.Drawing.Point(10, 20)
        Me.Cb_Word_Team_Name.Name = "Cb_Word_Team_Name"
        Me.Cb_Word_Team_Name.Size = New System.Drawing.Size(160, 20)
        Me.Cb_Word_Team_Name.Text = "Mannschaft"
        Me.Cb_Word_Team_Vereinsnr.Location = New System.Drawing.Point(176, 20)
        Me.Cb_Word_Team_Vereinsnr.Name = "Cb_Word_Team_Vereinsnr"
        Me.Cb_Word_Team_Vereinsnr.Size = New System.Drawing.Size(160, 20)
        Me.Cb_Word_Team_Vereinsnr.Text = "Vereinsnr."
        Me.Cb_Word_Team_Kategorie.Location = New System.Drawing.Point(342, 20)
        Me.Cb_Word_Team_Kategorie.Name = "Cb_Word_Team_Kategorie"
        Me.Cb_Word_Team_Kategorie.Size = New System.Drawing.Size(160, 20)
        Me.Cb_Word_Team_Kategorie.Text = "Kategorie"
        Me.Lbl_Word_Einst_TB_Name.Location = New System.Drawing.Point(10, 69)
        Me.Lbl_Word_Einst_TB_Name.Name = "Lbl_Word_Einst_TB_Name"
        Me.Lbl_Word_Einst_TB_Name.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Word_Einst_TB_Name.Text = "Name:"
        Me.Lbl_Word_Einst_TB_Strasse.Location = New System.Drawing.Point(10, 95)
        Me.Lbl_Word_Einst_TB_Strasse.Name = "Lbl_Word_Einst_TB_Strasse"
        Me.Lbl_Word_Einst_TB_Strasse.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Word_Einst_TB_Strasse.Text = "Strasse:"
        Me.Lbl_Word_Einst_TB_PLZ.Location = New System.Drawing.Point(10, 121)
        Me.Lbl_Word_Einst_TB_PLZ.Name = "Lbl_Word_Einst_TB_PLZ"
        Me.Lbl_Word_Einst_TB_PLZ.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Word_Einst_TB_PLZ.Text = "PLZ:"
        Me.Lbl_Word_Einst_TB_Ort.Location = New System.Drawing.Point(10, 147)
        Me.Lbl_Word_Einst_TB_Ort.Name = "Lbl_Word_Einst_TB_Ort"
        Me.Lbl_Word_Einst_TB_Ort.Size = New System.Drawing.Size(72, 17)
        Me.Lbl_Word_Einst_TB_Ort.Text = "Ort:"
        Me.Lbl_Word_Einst_Spieler_TricotNr.Location = New System.Drawing.Point(262, 69)
        Me.Lbl_Word_Einst_Spieler_TricotNr.Name = "Lbl_Word_Einst_Spieler_TricotNr"
        Me.Lbl_Word_Einst_Spieler_TricotNr.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Word_Einst_Spieler_TricotNr.Text = "Nr.:"
        Me.Lbl_Word_Einst_Spieler_Name.Location = New System.Drawing.Point(262, 95)
        Me.Lbl_Word_Einst_Spieler_Name.Name = "Lbl_Word_Einst_Spieler_Name"
        Me.Lbl_Word_Einst_Spieler_Name.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Word_Einst_Spieler_Name.Text = "Name:"
        Me.Lbl_Word_Einst_Spieler_GebDatum.Location = New System.Drawing.Point(262, 121)
        Me.Lbl_Word_Einst_Spieler_GebDatum.Name = "Lbl_Word_Einst_Spieler_GebDatum"
        Me.Lbl_Word_Einst_Spieler_GebDatum.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Word_Einst_Spieler_GebDatum.Text = "Geburtstag:"
        Me.Lbl_Word_Einst_Spieler_ID_Nr.Location = New System.Drawing.Point(262, 147)
        Me.Lbl_Word_Einst_Spieler_ID_Nr.Name = "Lbl_Word_Einst_Spieler_ID_Nr"
        Me.Lbl_Word_Einst_Spieler_ID_Nr.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Word_Einst_Spieler_ID_Nr.Text = "Pass-Nr.:"
        Me.Lbl_Word_Einst_Spieler_Notes.Location = New System.Drawing.Point(262, 173)
        Me.Lbl_Word_Einst_Spieler_Notes.Name = "Lbl_Word_Einst_Spieler_Notes"
        Me.Lbl_Word_Einst_Spieler_Notes.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Word_Einst_Spieler_Notes.Text = "Bemerkung:"
        Me.Frame_Word_Einst_Trainer.Controls.Add(Me.Cb_Word_Trainer_Name)
        Me.Frame_Word_Einst_Trainer.Controls.Add(Me.Cb_Word_Trainer_Strasse)
        Me.Frame_Word_Einst_Trainer.Controls.Add(Me.Cb_Word_Trainer_PLZ)
        Me.Frame_Word_Einst_Trainer.Controls.Add(Me.Cb_Word_Trainer_Ort)
        Me.Frame_Word_Einst_Trainer.Location = New System.Drawing.Point(84, 48)
        Me.Frame_Word_Einst_Trainer.Name = "Frame_Word_Einst_Trainer"
        Me.Frame_Word_Einst_Trainer.Size = New System.Drawing.Size(80, 124)
        Me.Frame_Word_Einst_Trainer.Text = "Trainer"
        Me.Cb_Word_Trainer_Name.Location = New System.Drawing.Point(31, 18)
        Me.Cb_Word_Trainer_Name.Name = "Cb_Word_Trainer_Name"
        Me.Cb_Word_Trainer_Name.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Trainer_Strasse.Location = New System.Drawing.Point(31, 44)
        Me.Cb_Word_Trainer_Strasse.Name = "Cb_Word_Trainer_Strasse"
        Me.Cb_Word_Trainer_Strasse.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Trainer_PLZ.Location = New System.Drawing.Point(31, 70)
        Me.Cb_Word_Trainer_PLZ.Name = "Cb_Word_Trainer_PLZ"
        Me.Cb_Word_Trainer_PLZ.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Trainer_Ort.Location = New System.Drawing.Point(31, 96)
        Me.Cb_Word_Trainer_Ort.Name = "Cb_Word_Trainer_Ort"
        Me.Cb_Word_Trainer_Ort.Size = New System.Drawing.Size(18, 20)
        Me.Frame_Word_Einst_Betreuer.Controls.Add(Me.Cb_Word_Betreuer_Name)
        Me.Frame_Word_Einst_Betreuer.Controls.Add(Me.Cb_Word_Betreuer_Strasse)
        Me.Frame_Word_Einst_Betreuer.Controls.Add(Me.Cb_Word_Betreuer_PLZ)
        Me.Frame_Word_Einst_Betreuer.Controls.Add(Me.Cb_Word_Betreuer_Ort)
        Me.Frame_Word_Einst_Betreuer.Location = New System.Drawing.Point(170, 48)
        Me.Frame_Word_Einst_Betreuer.Name = "Frame_Word_Einst_Betreuer"
        Me.Frame_Word_Einst_Betreuer.Size = New System.Drawing.Size(80, 124)
        Me.Frame_Word_Einst_Betreuer.Text = "Betreuer"
        Me.Cb_Word_Betreuer_Name.Location = New System.Drawing.Point(31, 18)
        Me.Cb_Word_Betreuer_Name.Name = "Cb_Word_Betreuer_Name"
        Me.Cb_Word_Betreuer_Name.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Betreuer_Strasse.Location = New System.Drawing.Point(31, 44)
        Me.Cb_Word_Betreuer_Strasse.Name = "Cb_Word_Betreuer_Strasse"
        Me.Cb_Word_Betreuer_Strasse.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Betreuer_PLZ.Location = New System.Drawing.Point(31, 70)
        Me.Cb_Word_Betreuer_PLZ.Name = "Cb_Word_Betreuer_PLZ"
        Me.Cb_Word_Betreuer_PLZ.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Betreuer_Ort.Location = New System.Drawing.Point(31, 96)
        Me.Cb_Word_Betreuer_Ort.Name = "Cb_Word_Betreuer_Ort"
        Me.Cb_Word_Betreuer_Ort.Size = New System.Drawing.Size(18, 20)
        Me.Frame_Word_Einst_Spieler.Controls.Add(Me.Cb_Word_Spieler_TricotNr)
        Me.Frame_Word_Einst_Spieler.Controls.Add(Me.Cb_Word_Spieler_Name)
        Me.Frame_Word_Einst_Spieler.Controls.Add(Me.Cb_Word_Spieler_GebDatum)
        Me.Frame_Word_Einst_Spieler.Controls.Add(Me.Cb_Word_Spieler_ID_Nr)
        Me.Frame_Word_Einst_Spieler.Controls.Add(Me.Cb_Word_Spieler_Notes)
        Me.Frame_Word_Einst_Spieler.Location = New System.Drawing.Point(350, 48)
        Me.Frame_Word_Einst_Spieler.Name = "Frame_Word_Einst_Spieler"
        Me.Frame_Word_Einst_Spieler.Size = New System.Drawing.Size(80, 150)
        Me.Frame_Word_Einst_Spieler.Text = "Spieler"
        Me.Cb_Word_Spieler_TricotNr.Location = New System.Drawing.Point(31, 18)
        Me.Cb_Word_Spieler_TricotNr.Name = "Cb_Word_Spieler_TricotNr"
        Me.Cb_Word_Spieler_TricotNr.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Spieler_Name.Location = New System.Drawing.Point(31, 44)
        Me.Cb_Word_Spieler_Name.Name = "Cb_Word_Spieler_Name"
        Me.Cb_Word_Spieler_Name.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Spieler_GebDatum.Location = New System.Drawing.Point(31, 70)
        Me.Cb_Word_Spieler_GebDatum.Name = "Cb_Word_Spieler_GebDatum"
        Me.Cb_Word_Spieler_GebDatum.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Spieler_ID_Nr.Location = New System.Drawing.Point(31, 96)
        Me.Cb_Word_Spieler_ID_Nr.Name = "Cb_Word_Spieler_ID_Nr"
        Me.Cb_Word_Spieler_ID_Nr.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Spieler_Notes.Location = New System.Drawing.Point(31, 122)
        Me.Cb_Word_Spieler_Notes.Name = "Cb_Word_Spieler_Notes"
        Me.Cb_Word_Spieler_Notes.Size = New System.Drawing.Size(18, 20)
        Me.Frame_Word_Einst_Reserve.Controls.Add(Me.Cb_Word_Einst_Reserve_TricotNr)
        Me.Frame_Word_Einst_Reserve.Controls.Add(Me.Cb_Word_Einst_Reserve_Name)
        Me.Frame_Word_Einst_Reserve.Controls.Add(Me.Cb_Word_Einst_Reserve_GebDatum)
        Me.Frame_Word_Einst_Reserve.Controls.Add(Me.Cb_Word_Einst_Reserve_ID_Nr)
        Me.Frame_Word_Einst_Reserve.Controls.Add(Me.Cb_Word_Einst_Reserve_Notes)
        Me.Frame_Word_Einst_Reserve.Location = New System.Drawing.Point(436, 48)
        Me.Frame_Word_Einst_Reserve.Name = "Frame_Word_Einst_Reserve"
        Me.Frame_Word_Einst_Reserve.Size = New System.Drawing.Size(80, 150)
        Me.Frame_Word_Einst_Reserve.Text = "Reserve"
        Me.Cb_Word_Einst_Reserve_TricotNr.Location = New System.Drawing.Point(31, 18)
        Me.Cb_Word_Einst_Reserve_TricotNr.Name = "Cb_Word_Einst_Reserve_TricotNr"
        Me.Cb_Word_Einst_Reserve_TricotNr.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Einst_Reserve_Name.Location = New System.Drawing.Point(31, 44)
        Me.Cb_Word_Einst_Reserve_Name.Name = "Cb_Word_Einst_Reserve_Name"
        Me.Cb_Word_Einst_Reserve_Name.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Einst_Reserve_GebDatum.Location = New System.Drawing.Point(31, 70)
        Me.Cb_Word_Einst_Reserve_GebDatum.Name = "Cb_Word_Einst_Reserve_GebDatum"
        Me.Cb_Word_Einst_Reserve_GebDatum.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Einst_Reserve_ID_Nr.Location = New System.Drawing.Point(31, 96)
        Me.Cb_Word_Einst_Reserve_ID_Nr.Name = "Cb_Word_Einst_Reserve_ID_Nr"
        Me.Cb_Word_Einst_Reserve_ID_Nr.Size = New System.Drawing.Size(18, 20)
        Me.Cb_Word_Einst_Reserve_Notes.Location = New System.Drawing.Point(31, 122)
        Me.Cb_Word_Einst_Reserve_Notes.Name = "Cb_Word_Einst_Reserve_Notes"
        Me.Cb_Word_Einst_Reserve_Notes.Size = New System.Drawing.Size(18, 20)
        Me.Lbl_Word_Textmarken.Location = New System.Drawing.Point(10, 206)
        Me.Lbl_Word_Textmarken.Name = "Lbl_Word_Textmarken"
        Me.Lbl_Word_Textmarken.Size = New System.Drawing.Size(504, 86)
        Me.Lbl_Word_Textmarken.Text = "Textmarken der Vorlage (bei zwei Mannschaften mit _H bzw. _G davor):" & vbCrLf & "_Mannschaft, _Vereinsnr, _Kategorie" & vbCrLf & "_Trainer_Name, _Trainer_Strasse, _Trainer_Plz, _Trainer_Ort (ebenso _Betreuer_...)" & vbCrLf & "_Spieler01_Nr, _Spieler01_Name, _Spieler01_Geb, _Spieler01_Pass, _Spieler01_Bem" & vbCrLf & "(ebenso _Reserve01_...; 01, 02, ... ist die laufende Nummer)"
        Me.Lbl_Heim_Verein.Location = New System.Drawing.Point(8, 13)
        Me.Lbl_Heim_Verein.Name = "Lbl_Heim_Verein"
        Me.Lbl_Heim_Verein.Size = New System.Drawing.Size(50, 17)
        Me.Lbl_Heim_Verein.Text = "Verein:"
        Me.Txt_Heim_Verein.Location = New System.Drawing.Point(60, 10)
        Me.Txt_Heim_Verein.Name = "Txt_Heim_Verein"
        Me.Txt_Heim_Verein.Size = New System.Drawing.Size(300, 20)
        Me.Lbl_Heim_Vereinsnummer.Location = New System.Drawing.Point(380, 13)
        Me.Lbl_Heim_Vereinsnummer.Name = "Lbl_Heim_Vereinsnummer"
        Me.Lbl_Heim_Vereinsnummer.Size = New System.Drawing.Size(70, 17)
        Me.Lbl_Heim_Vereinsnummer.Text = "Vereinsnr.:"
        Me.Txt_Heim_Vereinsnummer.Location = New System.Drawing.Point(452, 10)
        Me.Txt_Heim_Vereinsnummer.Name = "Txt_Heim_Vereinsnummer"
        Me.Txt_Heim_Vereinsnummer.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_Heim_Kategorie.Location = New System.Drawing.Point(572, 13)
        Me.Lbl_Heim_Kategorie.Name = "Lbl_Heim_Kategorie"
        Me.Lbl_Heim_Kategorie.Size = New System.Drawing.Size(62, 17)
        Me.Lbl_Heim_Kategorie.Text = "Kategorie:"
        Me.Txt_Heim_Kategorie.Location = New System.Drawing.Point(636, 10)
        Me.Txt_Heim_Kategorie.Name = "Txt_Heim_Kategorie"
        Me.Txt_Heim_Kategorie.Size = New System.Drawing.Size(120, 20)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Lbl_Heim_Trainer_Name)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Txt_Heim_Trainer_Vorname)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Txt_Heim_Trainer_Nachname)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Lbl_Heim_Trainer_Strasse)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Txt_Heim_Trainer_Strasse)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Lbl_Heim_Trainer_PLZ_Ort)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Txt_Heim_Trainer_PLZ)
        Me.Frame_Heim_Trainer.Controls.Add(Me.Txt_Heim_Trainer_Ort)
        Me.Frame_Heim_Trainer.Location = New System.Drawing.Point(8, 40)
        Me.Frame_Heim_Trainer.Name = "Frame_Heim_Trainer"
        Me.Frame_Heim_Trainer.Size = New System.Drawing.Size(424, 102)
        Me.Frame_Heim_Trainer.Text = "Trainer"
        Me.Lbl_Heim_Trainer_Name.Location = New System.Drawing.Point(10, 23)
        Me.Lbl_Heim_Trainer_Name.Name = "Lbl_Heim_Trainer_Name"
        Me.Lbl_Heim_Trainer_Name.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Heim_Trainer_Name.Text = "Vorname, Name:"
        Me.Txt_Heim_Trainer_Vorname.Location = New System.Drawing.Point(104, 20)
        Me.Txt_Heim_Trainer_Vorname.Name = "Txt_Heim_Trainer_Vorname"
        Me.Txt_Heim_Trainer_Vorname.Size = New System.Drawing.Size(150, 20)
        Me.Txt_Heim_Trainer_Nachname.Location = New System.Drawing.Point(260, 20)
        Me.Txt_Heim_Trainer_Nachname.Name = "Txt_Heim_Trainer_Nachname"
        Me.Txt_Heim_Trainer_Nachname.Size = New System.Drawing.Size(154, 20)
        Me.Lbl_Heim_Trainer_Strasse.Location = New System.Drawing.Point(10, 49)
        Me.Lbl_Heim_Trainer_Strasse.Name = "Lbl_Heim_Trainer_Strasse"
        Me.Lbl_Heim_Trainer_Strasse.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Heim_Trainer_Strasse.Text = "Strasse:"
        Me.Txt_Heim_Trainer_Strasse.Location = New System.Drawing.Point(104, 46)
        Me.Txt_Heim_Trainer_Strasse.Name = "Txt_Heim_Trainer_Strasse"
        Me.Txt_Heim_Trainer_Strasse.Size = New System.Drawing.Size(310, 20)
        Me.Lbl_Heim_Trainer_PLZ_Ort.Location = New System.Drawing.Point(10, 75)
        Me.Lbl_Heim_Trainer_PLZ_Ort.Name = "Lbl_Heim_Trainer_PLZ_Ort"
        Me.Lbl_Heim_Trainer_PLZ_Ort.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Heim_Trainer_PLZ_Ort.Text = "PLZ, Ort:"
        Me.Txt_Heim_Trainer_PLZ.Location = New System.Drawing.Point(104, 72)
        Me.Txt_Heim_Trainer_PLZ.Name = "Txt_Heim_Trainer_PLZ"
        Me.Txt_Heim_Trainer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Heim_Trainer_Ort.Location = New System.Drawing.Point(170, 72)
        Me.Txt_Heim_Trainer_Ort.Name = "Txt_Heim_Trainer_Ort"
        Me.Txt_Heim_Trainer_Ort.Size = New System.Drawing.Size(244, 20)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Lbl_Heim_Betreuer_Name)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Txt_Heim_Betreuer_Vorname)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Txt_Heim_Betreuer_Nachname)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Lbl_Heim_Betreuer_Strasse)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Txt_Heim_Betreuer_Strasse)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Lbl_Heim_Betreuer_PLZ_Ort)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Txt_Heim_Betreuer_PLZ)
        Me.Frame_Heim_Betreuer.Controls.Add(Me.Txt_Heim_Betreuer_Ort)
        Me.Frame_Heim_Betreuer.Location = New System.Drawing.Point(440, 40)
        Me.Frame_Heim_Betreuer.Name = "Frame_Heim_Betreuer"
        Me.Frame_Heim_Betreuer.Size = New System.Drawing.Size(424, 102)
        Me.Frame_Heim_Betreuer.Text = "Betreuer"
        Me.Lbl_Heim_Betreuer_Name.Location = New System.Drawing.Point(10, 23)
        Me.Lbl_Heim_Betreuer_Name.Name = "Lbl_Heim_Betreuer_Name"
        Me.Lbl_Heim_Betreuer_Name.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Heim_Betreuer_Name.Text = "Vorname, Name:"
        Me.Txt_Heim_Betreuer_Vorname.Location = New System.Drawing.Point(104, 20)
        Me.Txt_Heim_Betreuer_Vorname.Name = "Txt_Heim_Betreuer_Vorname"
        Me.Txt_Heim_Betreuer_Vorname.Size = New System.Drawing.Size(150, 20)
        Me.Txt_Heim_Betreuer_Nachname.Location = New System.Drawing.Point(260, 20)
        Me.Txt_Heim_Betreuer_Nachname.Name = "Txt_Heim_Betreuer_Nachname"
        Me.Txt_Heim_Betreuer_Nachname.Size = New System.Drawing.Size(154, 20)
        Me.Lbl_Heim_Betreuer_Strasse.Location = New System.Drawing.Point(10, 49)
        Me.Lbl_Heim_Betreuer_Strasse.Name = "Lbl_Heim_Betreuer_Strasse"
        Me.Lbl_Heim_Betreuer_Strasse.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Heim_Betreuer_Strasse.Text = "Strasse:"
        Me.Txt_Heim_Betreuer_Strasse.Location = New System.Drawing.Point(104, 46)
        Me.Txt_Heim_Betreuer_Strasse.Name = "Txt_Heim_Betreuer_Strasse"
        Me.Txt_Heim_Betreuer_Strasse.Size = New System.Drawing.Size(310, 20)
        Me.Lbl_Heim_Betreuer_PLZ_Ort.Location = New System.Drawing.Point(10, 75)
        Me.Lbl_Heim_Betreuer_PLZ_Ort.Name = "Lbl_Heim_Betreuer_PLZ_Ort"
        Me.Lbl_Heim_Betreuer_PLZ_Ort.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Heim_Betreuer_PLZ_Ort.Text = "PLZ, Ort:"
        Me.Txt_Heim_Betreuer_PLZ.Location = New System.Drawing.Point(104, 72)
        Me.Txt_Heim_Betreuer_PLZ.Name = "Txt_Heim_Betreuer_PLZ"
        Me.Txt_Heim_Betreuer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Heim_Betreuer_Ort.Location = New System.Drawing.Point(170, 72)
        Me.Txt_Heim_Betreuer_Ort.Name = "Txt_Heim_Betreuer_Ort"
        Me.Txt_Heim_Betreuer_Ort.Size = New System.Drawing.Size(244, 20)
        Me.DataGridView_Heim.AutoGenerateColumns = False
        Me.DataGridView_Heim.Location = New System.Drawing.Point(8, 150)
        Me.DataGridView_Heim.Name = "DataGridView_Heim"
        Me.DataGridView_Heim.Size = New System.Drawing.Size(856, 440)
        Me.DataGridView_Heim.DataSource = Me.ClsXmlSpielerBindingSourceHeim
        Me.DataGridView_Heim.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgvH_Tb_RecordId, Me.DgvH_Cb_IsStartPlayer, Me.DgvH_Cb_IsSubstitude, Me.DgvH_Tb_TricotNr, Me.DgvH_Cb_IsCaptain, Me.DgvH_Cb_IsKeeper, Me.DgvH_Tb_Nachname, Me.DgvH_Tb_Vorname, Me.DgvH_Tb_Birthday, Me.DgvH_Tb_IDnr, Me.DgvH_Tb_Notes})
        Me.DgvH_Tb_RecordId.DataPropertyName = "RecordId"
        Me.DgvH_Tb_RecordId.HeaderText = "Id"
        Me.DgvH_Tb_RecordId.Name = "DgvH_Tb_RecordId"
        Me.DgvH_Tb_RecordId.ReadOnly = True
        Me.DgvH_Tb_RecordId.Width = 30
        Me.DgvH_Cb_IsStartPlayer.DataPropertyName = "IsStartPlayer"
        Me.DgvH_Cb_IsStartPlayer.HeaderText = "Spieler"
        Me.DgvH_Cb_IsStartPlayer.Name = "DgvH_Cb_IsStartPlayer"
        Me.DgvH_Cb_IsStartPlayer.Width = 50
        Me.DgvH_Cb_IsSubstitude.DataPropertyName = "IsSubstitude"
        Me.DgvH_Cb_IsSubstitude.HeaderText = "Reserve"
        Me.DgvH_Cb_IsSubstitude.Name = "DgvH_Cb_IsSubstitude"
        Me.DgvH_Cb_IsSubstitude.Width = 50
        Me.DgvH_Tb_TricotNr.DataPropertyName = "TricotNr"
        Me.DgvH_Tb_TricotNr.HeaderText = "Nr."
        Me.DgvH_Tb_TricotNr.Name = "DgvH_Tb_TricotNr"
        Me.DgvH_Tb_TricotNr.Width = 40
        Me.DgvH_Cb_IsCaptain.DataPropertyName = "IsCaptain"
        Me.DgvH_Cb_IsCaptain.HeaderText = "Captain"
        Me.DgvH_Cb_IsCaptain.Name = "DgvH_Cb_IsCaptain"
        Me.DgvH_Cb_IsCaptain.Width = 50
        Me.DgvH_Cb_IsKeeper.DataPropertyName = "IsKeeper"
        Me.DgvH_Cb_IsKeeper.HeaderText = "Torwart"
        Me.DgvH_Cb_IsKeeper.Name = "DgvH_Cb_IsKeeper"
        Me.DgvH_Cb_IsKeeper.Width = 50
        Me.DgvH_Tb_Nachname.DataPropertyName = "Nachname"
        Me.DgvH_Tb_Nachname.HeaderText = "Nachname"
        Me.DgvH_Tb_Nachname.Name = "DgvH_Tb_Nachname"
        Me.DgvH_Tb_Nachname.Width = 140
        Me.DgvH_Tb_Vorname.DataPropertyName = "Vorname"
        Me.DgvH_Tb_Vorname.HeaderText = "Vorname"
        Me.DgvH_Tb_Vorname.Name = "DgvH_Tb_Vorname"
        Me.DgvH_Tb_Vorname.Width = 140
        Me.DgvH_Tb_Birthday.DataPropertyName = "Birthday"
        Me.DgvH_Tb_Birthday.HeaderText = "Geburtstag"
        Me.DgvH_Tb_Birthday.Name = "DgvH_Tb_Birthday"
        Me.DgvH_Tb_Birthday.Width = 80
        Me.DgvH_Tb_IDnr.DataPropertyName = "IDnr"
        Me.DgvH_Tb_IDnr.HeaderText = "Pass-Nr."
        Me.DgvH_Tb_IDnr.Name = "DgvH_Tb_IDnr"
        Me.DgvH_Tb_IDnr.Width = 90
        Me.DgvH_Tb_Notes.DataPropertyName = "Notes"
        Me.DgvH_Tb_Notes.HeaderText = "Bemerkung"
        Me.DgvH_Tb_Notes.Name = "DgvH_Tb_Notes"
        Me.DgvH_Tb_Notes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CmdDelPlayerHeim.Location = New System.Drawing.Point(8, 598)
        Me.CmdDelPlayerHeim.Name = "CmdDelPlayerHeim"
        Me.CmdDelPlayerHeim.Size = New System.Drawing.Size(130, 26)
        Me.CmdDelPlayerHeim.Text = "Spieler löschen"
        Me.Lbl_Gast_Verein.Location = New System.Drawing.Point(8, 13)
        Me.Lbl_Gast_Verein.Name = "Lbl_Gast_Verein"
        Me.Lbl_Gast_Verein.Size = New System.Drawing.Size(50, 17)
        Me.Lbl_Gast_Verein.Text = "Verein:"
        Me.Txt_Gast_Verein.Location = New System.Drawing.Point(60, 10)
        Me.Txt_Gast_Verein.Name = "Txt_Gast_Verein"
        Me.Txt_Gast_Verein.Size = New System.Drawing.Size(300, 20)
        Me.Lbl_Gast_Vereinsnummer.Location = New System.Drawing.Point(380, 13)
        Me.Lbl_Gast_Vereinsnummer.Name = "Lbl_Gast_Vereinsnummer"
        Me.Lbl_Gast_Vereinsnummer.Size = New System.Drawing.Size(70, 17)
        Me.Lbl_Gast_Vereinsnummer.Text = "Vereinsnr.:"
        Me.Txt_Gast_Vereinsnummer.Location = New System.Drawing.Point(452, 10)
        Me.Txt_Gast_Vereinsnummer.Name = "Txt_Gast_Vereinsnummer"
        Me.Txt_Gast_Vereinsnummer.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_Gast_Kategorie.Location = New System.Drawing.Point(572, 13)
        Me.Lbl_Gast_Kategorie.Name = "Lbl_Gast_Kategorie"
        Me.Lbl_Gast_Kategorie.Size = New System.Drawing.Size(62, 17)
        Me.Lbl_Gast_Kategorie.Text = "Kategorie:"
        Me.Txt_Gast_Kategorie.Location = New System.Drawing.Point(636, 10)
        Me.Txt_Gast_Kategorie.Name = "Txt_Gast_Kategorie"
        Me.Txt_Gast_Kategorie.Size = New System.Drawing.Size(120, 20)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Lbl_Gast_Trainer_Name)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Txt_Gast_Trainer_Vorname)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Txt_Gast_Trainer_Nachname)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Lbl_Gast_Trainer_Strasse)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Txt_Gast_Trainer_Strasse)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Lbl_Gast_Trainer_PLZ_Ort)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Txt_Gast_Trainer_PLZ)
        Me.Frame_Gast_Trainer.Controls.Add(Me.Txt_Gast_Trainer_Ort)
        Me.Frame_Gast_Trainer.Location = New System.Drawing.Point(8, 40)
        Me.Frame_Gast_Trainer.Name = "Frame_Gast_Trainer"
        Me.Frame_Gast_Trainer.Size = New System.Drawing.Size(424, 102)
        Me.Frame_Gast_Trainer.Text = "Trainer"
        Me.Lbl_Gast_Trainer_Name.Location = New System.Drawing.Point(10, 23)
        Me.Lbl_Gast_Trainer_Name.Name = "Lbl_Gast_Trainer_Name"
        Me.Lbl_Gast_Trainer_Name.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Gast_Trainer_Name.Text = "Vorname, Name:"
        Me.Txt_Gast_Trainer_Vorname.Location = New System.Drawing.Point(104, 20)
        Me.Txt_Gast_Trainer_Vorname.Name = "Txt_Gast_Trainer_Vorname"
        Me.Txt_Gast_Trainer_Vorname.Size = New System.Drawing.Size(150, 20)
        Me.Txt_Gast_Trainer_Nachname.Location = New System.Drawing.Point(260, 20)
        Me.Txt_Gast_Trainer_Nachname.Name = "Txt_Gast_Trainer_Nachname"
        Me.Txt_Gast_Trainer_Nachname.Size = New System.Drawing.Size(154, 20)
        Me.Lbl_Gast_Trainer_Strasse.Location = New System.Drawing.Point(10, 49)
        Me.Lbl_Gast_Trainer_Strasse.Name = "Lbl_Gast_Trainer_Strasse"
        Me.Lbl_Gast_Trainer_Strasse.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Gast_Trainer_Strasse.Text = "Strasse:"
        Me.Txt_Gast_Trainer_Strasse.Location = New System.Drawing.Point(104, 46)
        Me.Txt_Gast_Trainer_Strasse.Name = "Txt_Gast_Trainer_Strasse"
        Me.Txt_Gast_Trainer_Strasse.Size = New System.Drawing.Size(310, 20)
        Me.Lbl_Gast_Trainer_PLZ_Ort.Location = New System.Drawing.Point(10, 75)
        Me.Lbl_Gast_Trainer_PLZ_Ort.Name = "Lbl_Gast_Trainer_PLZ_Ort"
        Me.Lbl_Gast_Trainer_PLZ_Ort.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Gast_Trainer_PLZ_Ort.Text = "PLZ, Ort:"
        Me.Txt_Gast_Trainer_PLZ.Location = New System.Drawing.Point(104, 72)
        Me.Txt_Gast_Trainer_PLZ.Name = "Txt_Gast_Trainer_PLZ"
        Me.Txt_Gast_Trainer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Gast_Trainer_Ort.Location = New System.Drawing.Point(170, 72)
        Me.Txt_Gast_Trainer_Ort.Name = "Txt_Gast_Trainer_Ort"
        Me.Txt_Gast_Trainer_Ort.Size = New System.Drawing.Size(244, 20)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Lbl_Gast_Betreuer_Name)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Txt_Gast_Betreuer_Vorname)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Txt_Gast_Betreuer_Nachname)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Lbl_Gast_Betreuer_Strasse)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Txt_Gast_Betreuer_Strasse)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Lbl_Gast_Betreuer_PLZ_Ort)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Txt_Gast_Betreuer_PLZ)
        Me.Frame_Gast_Betreuer.Controls.Add(Me.Txt_Gast_Betreuer_Ort)
        Me.Frame_Gast_Betreuer.Location = New System.Drawing.Point(440, 40)
        Me.Frame_Gast_Betreuer.Name = "Frame_Gast_Betreuer"
        Me.Frame_Gast_Betreuer.Size = New System.Drawing.Size(424, 102)
        Me.Frame_Gast_Betreuer.Text = "Betreuer"
        Me.Lbl_Gast_Betreuer_Name.Location = New System.Drawing.Point(10, 23)
        Me.Lbl_Gast_Betreuer_Name.Name = "Lbl_Gast_Betreuer_Name"
        Me.Lbl_Gast_Betreuer_Name.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Gast_Betreuer_Name.Text = "Vorname, Name:"
        Me.Txt_Gast_Betreuer_Vorname.Location = New System.Drawing.Point(104, 20)
        Me.Txt_Gast_Betreuer_Vorname.Name = "Txt_Gast_Betreuer_Vorname"
        Me.Txt_Gast_Betreuer_Vorname.Size = New System.Drawing.Size(150, 20)
        Me.Txt_Gast_Betreuer_Nachname.Location = New System.Drawing.Point(260, 20)
        Me.Txt_Gast_Betreuer_Nachname.Name = "Txt_Gast_Betreuer_Nachname"
        Me.Txt_Gast_Betreuer_Nachname.Size = New System.Drawing.Size(154, 20)
        Me.Lbl_Gast_Betreuer_Strasse.Location = New System.Drawing.Point(10, 49)
        Me.Lbl_Gast_Betreuer_Strasse.Name = "Lbl_Gast_Betreuer_Strasse"
        Me.Lbl_Gast_Betreuer_Strasse.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Gast_Betreuer_Strasse.Text = "Strasse:"
        Me.Txt_Gast_Betreuer_Strasse.Location = New System.Drawing.Point(104, 46)
        Me.Txt_Gast_Betreuer_Strasse.Name = "Txt_Gast_Betreuer_Strasse"
        Me.Txt_Gast_Betreuer_Strasse.Size = New System.Drawing.Size(310, 20)
        Me.Lbl_Gast_Betreuer_PLZ_Ort.Location = New System.Drawing.Point(10, 75)
        Me.Lbl_Gast_Betreuer_PLZ_Ort.Name = "Lbl_Gast_Betreuer_PLZ_Ort"
        Me.Lbl_Gast_Betreuer_PLZ_Ort.Size = New System.Drawing.Size(90, 17)
        Me.Lbl_Gast_Betreuer_PLZ_Ort.Text = "PLZ, Ort:"
        Me.Txt_Gast_Betreuer_PLZ.Location = New System.Drawing.Point(104, 72)
        Me.Txt_Gast_Betreuer_PLZ.Name = "Txt_Gast_Betreuer_PLZ"
        Me.Txt_Gast_Betreuer_PLZ.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Gast_Betreuer_Ort.Location = New System.Drawing.Point(170, 72)
        Me.Txt_Gast_Betreuer_Ort.Name = "Txt_Gast_Betreuer_Ort"
        Me.Txt_Gast_Betreuer_Ort.Size = New System.Drawing.Size(244, 20)
        Me.DataGridView_Gast.AutoGenerateColumns = False
        Me.DataGridView_Gast.Location = New System.Drawing.Point(8, 150)
        Me.DataGridView_Gast.Name = "DataGridView_Gast"
        Me.DataGridView_Gast.Size = New System.Drawing.Size(856, 440)
        Me.DataGridView_Gast.DataSource = Me.ClsXmlSpielerBindingSourceGast
        Me.DataGridView_Gast.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgvG_Tb_RecordId, Me.DgvG_Cb_IsStartPlayer, Me.DgvG_Cb_IsSubstitude, Me.DgvG_Tb_TricotNr, Me.DgvG_Cb_IsCaptain, Me.DgvG_Cb_IsKeeper, Me.DgvG_Tb_Nachname, Me.DgvG_Tb_Vorname, Me.DgvG_Tb_Birthday, Me.DgvG_Tb_IDnr, Me.DgvG_Tb_Notes})
        Me.DgvG_Tb_RecordId.DataPropertyName = "RecordId"
        Me.DgvG_Tb_RecordId.HeaderText = "Id"
        Me.DgvG_Tb_RecordId.Name = "DgvG_Tb_RecordId"
        Me.DgvG_Tb_RecordId.ReadOnly = True
        Me.DgvG_Tb_RecordId.Width = 30
        Me.DgvG_Cb_IsStartPlayer.DataPropertyName = "IsStartPlayer"
        Me.DgvG_Cb_IsStartPlayer.HeaderText = "Spieler"
        Me.DgvG_Cb_IsStartPlayer.Name = "DgvG_Cb_IsStartPlayer"
        Me.DgvG_Cb_IsStartPlayer.Width = 50
        Me.DgvG_Cb_IsSubstitude.DataPropertyName = "IsSubstitude"
        Me.DgvG_Cb_IsSubstitude.HeaderText = "Reserve"
        Me.DgvG_Cb_IsSubstitude.Name = "DgvG_Cb_IsSubstitude"
        Me.DgvG_Cb_IsSubstitude.Width = 50
        Me.DgvG_Tb_TricotNr.DataPropertyName = "TricotNr"
        Me.DgvG_Tb_TricotNr.HeaderText = "Nr."
        Me.DgvG_Tb_TricotNr.Name = "DgvG_Tb_TricotNr"
        Me.DgvG_Tb_TricotNr.Width = 40
        Me.DgvG_Cb_IsCaptain.DataPropertyName = "IsCaptain"
        Me.DgvG_Cb_IsCaptain.HeaderText = "Captain"
        Me.DgvG_Cb_IsCaptain.Name = "DgvG_Cb_IsCaptain"
        Me.DgvG_Cb_IsCaptain.Width = 50
        Me.DgvG_Cb_IsKeeper.DataPropertyName = "IsKeeper"
        Me.DgvG_Cb_IsKeeper.HeaderText = "Torwart"
        Me.DgvG_Cb_IsKeeper.Name = "DgvG_Cb_IsKeeper"
        Me.DgvG_Cb_IsKeeper.Width = 50
        Me.DgvG_Tb_Nachname.DataPropertyName = "Nachname"
        Me.DgvG_Tb_Nachname.HeaderText = "Nachname"
        Me.DgvG_Tb_Nachname.Name = "DgvG_Tb_Nachname"
        Me.DgvG_Tb_Nachname.Width = 140
        Me.DgvG_Tb_Vorname.DataPropertyName = "Vorname"
        Me.DgvG_Tb_Vorname.HeaderText = "Vorname"
        Me.DgvG_Tb_Vorname.Name = "DgvG_Tb_Vorname"
        Me.DgvG_Tb_Vorname.Width = 140
        Me.DgvG_Tb_Birthday.DataPropertyName = "Birthday"
        Me.DgvG_Tb_Birthday.HeaderText = "Geburtstag"
        Me.DgvG_Tb_Birthday.Name = "DgvG_Tb_Birthday"
        Me.DgvG_Tb_Birthday.Width = 80
        Me.DgvG_Tb_IDnr.DataPropertyName = "IDnr"
        Me.DgvG_Tb_IDnr.HeaderText = "Pass-Nr."
        Me.DgvG_Tb_IDnr.Name = "DgvG_Tb_IDnr"
        Me.DgvG_Tb_IDnr.Width = 90
        Me.DgvG_Tb_Notes.DataPropertyName = "Notes"
        Me.DgvG_Tb_Notes.HeaderText = "Bemerkung"
        Me.DgvG_Tb_Notes.Name = "DgvG_Tb_Notes"
        Me.DgvG_Tb_Notes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CmdDelPlayerGast.Location = New System.Drawing.Point(8, 598)
        Me.CmdDelPlayerGast.Name = "CmdDelPlayerGast"
        Me.CmdDelPlayerGast.Size = New System.Drawing.Size(130, 26)
        Me.CmdDelPlayerGast.Text = "Spieler löschen"
        Me.CmdTest.Location = New System.Drawing.Point(892, 50)
        Me.CmdTest.Name = "CmdTest"
        Me.CmdTest.Size = New System.Drawing.Size(100, 26)
        Me.CmdTest.Text = "Prüfen"
        Me.CmdPrint.Location = New System.Drawing.Point(892, 84)
        Me.CmdPrint.Name = "CmdPrint"
        Me.CmdPrint.Size = New System.Drawing.Size(100, 26)
        Me.CmdPrint.Text = "Drucken"
        Me.CmdQuit.Location = New System.Drawing.Point(892, 664)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(100, 26)
        Me.CmdQuit.Text = "Beenden"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.CmdTest)
        Me.Controls.Add(Me.CmdPrint)
        Me.Controls.Add(Me.CmdQuit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MainMenu
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Spielerliste"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.SSTab.ResumeLayout(False)
        CType(Me.DataGridView_Heim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsXmlSpielerBindingSourceHeim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Gast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsXmlSpielerBindingSourceGast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
