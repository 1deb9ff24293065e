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
End Class
