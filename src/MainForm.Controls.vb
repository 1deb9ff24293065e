' Declares part of the MainForm window class: three file-name strings, the constructor, disposal,
' and WithEvents fields for its menus, buttons, labels, group boxes, tab pages and
' Spielerliste.MyTextBox inputs. The constructor's only work is calling InitializeComponent, so
' each control field stays Nothing until something assigns it. Because the fields are WithEvents,
' any Handles clause in the class is bound to whichever instance each field currently holds.
' Disposal frees the components container before handing off to the base Form.
Imports System.Xml.XPath
Imports Microsoft.VisualBasic.ApplicationServices

Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string comparisons and length checks on it
    ''' work before any file has been chosen.
    ''' </summary>
    Private strOldExcelFile As String = ""
    ''' <summary>
    ''' Starts empty, like its Gast counterpart below, and is kept separately from it.
    ''' </summary>
    Private strFileTeamH As String = ""
    Private strFileTeamG As String = ""

    ''' <summary>
    ''' Any work that touches controls must come after InitializeComponent, since the WithEvents
    ''' fields below are Nothing before it runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, where managed objects must not be touched; the
        ' Nothing check covers a form whose components container was never created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base Form always releases its own window resources even when
        ' components is Nothing.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field moves its Handles-bound event handlers to
    ''' that instance, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents MenLoad As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenDatei_Trenner_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MenLoad_Control As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenSaveAs_Control As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenDatei_Trenner_3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MenExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenManual As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Public WithEvents CmdPrint As System.Windows.Forms.Button
    Public WithEvents Lbl_Heim_Verein As System.Windows.Forms.Label
    ''' <summary>
    ''' Trainer address inputs use the Spielerliste.MyTextBox type rather than the standard TextBox,
    ''' and so do the Betreuer, Verein and Einst inputs.
    ''' </summary>
    Public WithEvents Txt_Heim_Trainer_PLZ As Spielerliste.MyTextBox
    Public WithEvents Txt_Heim_Trainer_Vorname As Spielerliste.MyTextBox
    Public WithEvents Txt_Heim_Trainer_Strasse As Spielerliste.MyTextBox
    Public WithEvents Txt_Heim_Trainer_Ort As Spielerliste.MyTextBox
    Public WithEvents Lbl_Heim_Trainer_PLZ_Ort As System.Windows.Forms.Label
    Public WithEvents Lbl_Heim_Trainer_Strasse As System.Windows.Forms.Label
    Public WithEvents Lbl_Heim_Trainer_Name As System.Windows.Forms.Label
    Public WithEvents Frame_Heim_Trainer As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Heim_Betreuer_Ort As Spielerliste.MyTextBox
    Public WithEvents Txt_Heim_Betreuer_Strasse As Spielerliste.MyTextBox
    Public WithEvents Txt_Heim_Betreuer_Vorname As Spielerliste.MyTextBox
    Public WithEvents Txt_Heim_Betreuer_PLZ As Spielerliste.MyTextBox
    Public WithEvents Lbl_Heim_Betreuer_Name As System.Windows.Forms.Label
    Public WithEvents Lbl_Heim_Betreuer_Strasse As System.Windows.Forms.Label
    Public WithEvents Lbl_Heim_Betreuer_PLZ_Ort As System.Windows.Forms.Label
    Public WithEvents Frame_Heim_Betreuer As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Heim_Verein As Spielerliste.MyTextBox
    Public WithEvents CmdDelPlayerHeim As System.Windows.Forms.Button
    ''' <summary>
    ''' The Heim controls above are grouped under this tab page, and the Gast set that follows
    ''' mirrors them field for field.
    ''' </summary>
    Public WithEvents SSTab_Heim As System.Windows.Forms.TabPage
    Public WithEvents Lbl_Gast_Verein As System.Windows.Forms.Label
    Public WithEvents Txt_Gast_Trainer_Ort As Spielerliste.MyTextBox
    Public WithEvents Txt_Gast_Trainer_Strasse As Spielerliste.MyTextBox
    Public WithEvents Txt_Gast_Trainer_Vorname As Spielerliste.MyTextBox
    Public WithEvents Txt_Gast_Trainer_PLZ As Spielerliste.MyTextBox
    Public WithEvents Lbl_Gast_Trainer_Name As System.Windows.Forms.Label
    Public WithEvents Lbl_Gast_Trainer_Strasse As System.Windows.Forms.Label
    Public WithEvents Lbl_Gast_Trainer_PLZ_Ort As System.Windows.Forms.Label
    Public WithEvents Frame_Gast_Trainer As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Gast_Verein As Spielerliste.MyTextBox
    Public WithEvents Txt_Gast_Betreuer_PLZ As Spielerliste.MyTextBox
    Public WithEvents Txt_Gast_Betreuer_Vorname As Spielerliste.MyTextBox
    Public WithEvents Txt_Gast_Betreuer_Strasse As Spielerliste.MyTextBox
    Public WithEvents Txt_Gast_Betreuer_Ort As Spielerliste.MyTextBox
    Public WithEvents Lbl_Gast_Betreuer_PLZ_Ort As System.Windows.Forms.Label
    Public WithEvents Lbl_Gast_Betreuer_Strasse As System.Windows.Forms.Label
    Public WithEvents Lbl_Gast_Betreuer_Name As System.Windows.Forms.Label
    Public WithEvents Frame_Gast_Betreuer As System.Windows.Forms.GroupBox
    Public WithEvents CmdDelPlayerGast As System.Windows.Forms.Button
    Public WithEvents SSTab_Gast As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The Einst_Heim fields hold a Teamname plus per-player Bemerkung, ID_Nr, Name, TricotNr and
    ''' Birthday inputs.
    ''' </summary>
    Public WithEvents Txt_Einst_Heim_Teamname As Spielerliste.MyTextBox
    Public WithEvents Txt_Einst_Heim_Spieler_Bemerkung As Spielerliste.MyTextBox
    Public WithEvents Txt_Einst_Heim_Spieler_ID_Nr As Spielerliste.MyTextBox
    Public WithEvents Txt_Einst_Heim_Spieler_Name As Spielerliste.MyTextBox
    Public WithEvents Txt_Einst_Heim_Spieler_TricotNr As Spielerliste.MyTextBox
    Public WithEvents Txt_Einst_Heim_Spieler_Birthday As Spielerliste.MyTextBox
End Class
