' Holds the form's designer-declared controls and its working state: a tooltip, open and save file
' dialogs, and two parallel sets of grid columns with G and H prefixes. Each set has record id,
' start player, substitute, tricot number, captain, keeper, Vorname, Nachname, birthday, ID number
' and notes columns. Option Strict Off permits late binding and implicit narrowing conversions
' throughout this part of the class.
Option Strict Off
Option Explicit On

Imports System.Drawing.Color
Imports System.Windows.Forms
Imports Spielerliste.My.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public CommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public CommonDialogSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StrIDnrDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents StrNotesDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents IntRecordIdDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents BlnIsStartPlayerDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents BlnIsSubstitudeDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents BlnIsCaptainDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents BlnIsKeeperDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents StrBirthdayDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents StrIDnrDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents StrNotesDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DgvGTb_RecordId As DataGridViewTextBoxColumn
    Friend WithEvents DgvGCb_IsStartPlayer As DataGridViewCheckBoxColumn
    Friend WithEvents DgvGCb_IsSubstitude As DataGridViewCheckBoxColumn
    Friend WithEvents DgvGTb_TricotNr As DataGridViewTextBoxColumn
    Friend WithEvents DgvGCb_IsCaptain As DataGridViewCheckBoxColumn
    Friend WithEvents DgvGCb_IsKeeper As DataGridViewCheckBoxColumn
    Friend WithEvents DgvGTb_Vorname As DataGridViewTextBoxColumn
    Friend WithEvents DgvGTb_Nachname As DataGridViewTextBoxColumn
    Friend WithEvents DgvGTb_Birthday As DataGridViewTextBoxColumn
    Friend WithEvents DgvGTb_IDnr As DataGridViewTextBoxColumn
    Friend WithEvents DgvGTb_Notes As DataGridViewTextBoxColumn
    Friend WithEvents DgvHTb_RecordId As DataGridViewTextBoxColumn
    Friend WithEvents DgvHCb_IsStartPlayer As DataGridViewCheckBoxColumn
    Friend WithEvents DgvHCb_IsSubstitude As DataGridViewCheckBoxColumn
    Friend WithEvents DgvHTb_TricotNr As DataGridViewTextBoxColumn
    Friend WithEvents DgvHCb_IsCaptain As DataGridViewCheckBoxColumn
    Friend WithEvents DgvHCb_IsKeeper As DataGridViewCheckBoxColumn
    Friend WithEvents DgvHTb_Vorname As DataGridViewTextBoxColumn
    Friend WithEvents DgvHTb_Nachname As DataGridViewTextBoxColumn
    Friend WithEvents DgvHTb_Birthday As DataGridViewTextBoxColumn
    Friend WithEvents DgvHTb_IDnr As DataGridViewTextBoxColumn
    Friend WithEvents DgvHTb_Notes As DataGridViewTextBoxColumn

#Region "member constants"
    ''' <summary>
    ''' These values match the positions of the checkbox fields in the declaration order of each Dgv
    ''' column set: record id is at 0, start player at 1, substitute at 2, tricot number at 3,
    ''' captain at 4 and keeper at 5. Short constants allow direct comparison with a grid column
    ''' index.
    ''' </summary>
    Private Const C_COL_IS_PLAYER As Short = 1
    Private Const C_COL_IS_SUBSTITUDE As Short = 2
    Private Const C_COL_IS_CAPTAIN As Short = 4
    Private Const C_COL_IS_KEEPER As Short = 5
#End Region ' member constants

#Region "Member Variables"
    ''' <summary>
    ''' Two separate ClsXmlMannschaft references allow two team data sets to be held at once,
    ''' alongside the single ClsXml kept in mXml.
    ''' </summary>
    Private mobjAll As ClsAll
    Private mXml As ClsXml
    Private mXmlHeim As ClsXmlMannschaft
    Private mXmlGast As ClsXmlMannschaft

    ''' <summary>
    ''' Both flags start as False, the Boolean default, until code sets them.
    ''' </summary>
    Private blnInit As Boolean

    Private pwChecked As Boolean

    ''' <summary>
    ''' This is an Integer, so it starts at 0, the first tab index, until it is assigned.
    ''' </summary>
    Private SSTabPrevIndex As Integer
    'Wird benötigt, um die zuletzt aufgerufene Tabpage in der SSTab-Klasse abzufragen
    Private tabPageG As TabPage
#End Region ' Member variables

End Class
