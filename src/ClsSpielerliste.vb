Option Explicit On
Option Infer Off
Option Strict On

Imports libDefinition
Imports Microsoft.VisualBasic.FileIO

Class ClsSpielerliste
    Private ReadOnly mListPlayer As New ArrayList

#Region "Property"

    ReadOnly Property PlayerCount As Integer
        Get
            Return mListPlayer.Count
        End Get
    End Property

    ''' <summary>
    ''' A negative index returns Nothing, and an index past the end returns a new empty player
    ''' instead of throwing.
    ''' </summary>
    Default ReadOnly Property Player(idx As Integer) As ClsXmlSpieler
        Get
            Dim obj As ClsXmlSpieler
            If idx < 0 Then
                obj = Nothing
            ElseIf idx >= mListPlayer.Count Then
                obj = New ClsXmlSpieler
            Else
                obj = CType(mListPlayer(idx), ClsXmlSpieler)
            End If
            Return obj
        End Get
    End Property

#End Region

    Public Sub Clear()
        mListPlayer.Clear()
    End Sub

    Private Function FindRecIdx(ByRef recId As Integer) As Integer
        ' Record ids of zero or below never match, so such players are always appended as new
        ' entries.
        If recId > 0 Then
            For ix As Integer = 0 To mListPlayer.Count - 1
                Dim obj As ClsXmlSpieler = CType(mListPlayer(ix), ClsXmlSpieler)
                If Not obj Is Nothing AndAlso obj.RecordId = recId Then
                    Return ix
                End If
            Next
        End If
        Return -1
    End Function

    Public Sub Add(ByRef Player As ClsXmlSpieler)
        Dim recIdx As Integer = FindRecIdx(Player.RecordId)
        Dim objSpieler As New ClsXmlSpieler
        With objSpieler
            .RecordId = Player.RecordId
            .IsStartPlayer = Player.IsStartPlayer
            .IsSubstitude = Player.IsSubstitude
            .TricotNr = Player.TricotNr
            .Vorname = Player.Vorname
            .Nachname = Player.Nachname
            .IsCaptain = Player.IsCaptain
            .IsKeeper = Player.IsKeeper
            .Birthday = Player.Birthday
            .IDnr = Player.IDnr
            .Notes = Player.Notes
        End With

        ' An unknown record id appends the copy; a known id puts the copy in place of the entry at
        ' its existing position, so list order is kept.
        If recIdx < 0 Then
            mListPlayer.Add(objSpieler)
        Else
            mListPlayer(recIdx) = objSpieler
        End If
    End Sub

    ''' <summary>
    ''' lade einen Spieler in die Spielerliste
    ''' </summary>
    ''' <param name="recId">ID inkl. Spieldaten</param>
    ''' <param name="isStartPlayer">er gehört zu den Startspielern</param>
    ''' <param name="TricotNr">die Tricotnummer</param>
    ''' <param name="vorname">Vorname</param>
    ''' <param name="Nachname">Nachname</param>
    ''' <param name="IsCaptain">=True wenn er Captain ist</param>
    ''' <param name="IsKeeper">=True wenn er als Torwart eingesetzt wird</param>
    ''' <param name="geburtstag">Geburtsdatum, falls erfasst</param>
    ''' <param name="passnr">SVF-Nummer, Eidgenössische Nummer</param>
    ''' <param name="bemerkung">Bemerkung zum Spieler</param>
    Public Sub LoadPlayer(ByRef recId As Integer, ByRef isStartPlayer As Boolean, ByRef isSubstitude As Boolean, ByRef TricotNr As String, ByRef vorname As String, ByRef Nachname As String,
                          ByRef IsCaptain As Boolean, ByRef IsKeeper As Boolean, ByRef geburtstag As String, ByRef passnr As String, ByRef bemerkung As String)
        Dim Spieler As New ClsXmlSpieler
        With Spieler
            .RecordId = recId
            .IsStartPlayer = isStartPlayer
            .IsSubstitude = isSubstitude
            .TricotNr = TricotNr
            .Vorname = vorname
            .Nachname = Nachname
            .IsCaptain = IsCaptain
            .IsKeeper = IsKeeper
            ' A blank birthday is stored as an empty string; any other text is parsed by CDate
            ' with the current culture and rewritten as a short date, and unparsable text throws.
            If geburtstag Is Nothing OrElse geburtstag.Trim.Length = 0 Then
                .Birthday = ""
            Else
                .Birthday = FormatDateTime(CDate(geburtstag), DateFormat.ShortDate)
            End If
            .IDnr = passnr
            .Notes = bemerkung
        End With

        Add(Spieler)
    End Sub

#Region "Dialog-Funktionen"

    ''' <summary>
    ''' lade das DataGrid mit der Spielerliste
    ''' </summary>
    ''' <param name="dgv"></param>
    Public Sub LoadSpielerliste(ByRef dgv As DataGridView)
        ' The grid is disabled and its layout suspended while all rows are rebuilt, then both are
        ' restored.
        With dgv
            .Enabled = False
            .SuspendLayout()
            ' The rows are cleared through the bound list, and the new-entry row is off while the
            ' players are added: Mono's grid neither empties the list on Rows.Clear nor takes new
            ' items while that row is shown.
            .AllowUserToAddRows = False
            CType(.DataSource, BindingSource).Clear()
            For recIdx As Integer = 0 To mListPlayer.Count - 1
                DgvAddLine(dgv, CType(mListPlayer(recIdx), ClsXmlSpieler))
            Next
            .AllowUserToAddRows = True
            ' The grid then builds its rows anew from the list: after a new row the user had
            ' entered, Mono's grid would leave a player out.
            CType(.DataSource, BindingSource).ResetBindings(False)
            .ResumeLayout()
            .Enabled = True
        End With
    End Sub

    Public Sub CheckBirthday(enCheckOption As libDefinition.EnAltersPrüfung, ByRef chkDate As Date)
        ' Checking stops at the first player whose result is not OK, so later players are not
        ' checked.
        For Each Spieler As ClsXmlSpieler In mListPlayer
            Dim Rtc As DialogResult = Spieler.CheckBirthday(enCheckOption, chkDate)
            If Rtc <> DialogResult.OK Then
                MessageBox.Show("Die Altersprüfung wird abgebrochen.", "Altersprüfung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next
    End Sub

#End Region

#Region "Support von DGV"
    ' --------- Datagrid von der Spielerliste
    Private Shared Sub DgvAddLine(ByRef dgv As DataGridView, ByRef Spieler As ClsXmlSpieler)

        ' The grid's DataSource must already be a BindingSource, since each player is added to it
        ' directly.
        Dim bindSrc As BindingSource = CType(dgv.DataSource, BindingSource)
        bindSrc.Add(Spieler)

    End Sub

#End Region

End Class

Class ClsStatusblock
    Private mlngErrCount As Long
    Private mobjRtc As DialogResult

#Region "Properties"
    Public Property ErrCount() As Long
        Get
            Return mlngErrCount
        End Get
        Set(Value As Long)
            mlngErrCount = Value
        End Set
    End Property

    Public Property Rtc() As DialogResult
        Get
            Return mobjRtc
        End Get
        Set(Value As DialogResult)
            mobjRtc = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The dialog result is overwritten by the incoming one while error counts add up, e.g. 2 here
    ''' plus 3 incoming gives 5.
    ''' </summary>
    Public Sub Update(ByRef prop As ClsStatusblock)
        Rtc = prop.Rtc
        ErrCount = mlngErrCount + prop.ErrCount
    End Sub

    ''' <summary>
    ''' Starts as OK with no errors, so merging into a fresh block just copies the incoming values.
    ''' </summary>
    Public Sub New()
        mobjRtc = DialogResult.OK
        mlngErrCount = 0
    End Sub
End Class
