' Holds one player's record: jersey number, Vorname and Nachname, captain, keeper, start and
' substitute flags, birthday, IDnr and notes. MaskedTricotNumber and Name build display text with
' captain and goalkeeper marks. UnMaskedTricotnr and SplittedName parse such text back, and they
' set the flags as they go. CheckBirthday tests the birthday against a reference date and reports
' any problem in a message box.
Imports System.Windows.Forms
Imports System.String

Friend Class ClsXmlSpieler
    ''' <summary>
    ''' The captain and keeper flags are set through their properties, and also directly by
    ''' UnMaskedTricotnr and SplittedName when those find a mark.
    ''' </summary>
    Private mblnIsCaptain As Boolean
    Private mblnIsKeeper As Boolean
    Private mstrBirthday As String
    Private mstrIDnr As String
    Private mstrNotes As String
    Private mlngRecordID As Integer
    ''' <summary>
    ''' RecordId; internal link to playerrecords form
    ''' </summary>
    Public Property RecordId() As Integer
        Get
            Return mlngRecordID
        End Get
        Set(ByVal Value As Integer)
            mlngRecordID = Value
        End Set
    End Property
    Private mblnIsStartPlayer As Boolean
    ''' <summary>
    ''' IsStartPlayer: used to differ between first eleven and substitudes
    ''' </summary>
    Public Property IsStartPlayer() As Boolean
        Get
            Return mblnIsStartPlayer
        End Get
        Set(ByVal Value As Boolean)
            mblnIsStartPlayer = Value
        End Set
    End Property
    ''' <summary>
    ''' Set only by callers or by parsing an [Etw] mark; MaskedTricotNumber and Name pick [Tw] or
    ''' [Etw] from IsStartPlayer, not from this flag.
    ''' </summary>
    Private mblnIsSubstitude As Boolean
    Public Property IsSubstitude() As Boolean
        Get
            Return mblnIsSubstitude
        End Get
        Set(ByVal Value As Boolean)
            mblnIsSubstitude = Value
        End Set
    End Property
    Private mstrTricotNr As String
    Public Property TricotNr() As String
        Get
            Return mstrTricotNr
        End Get
        Set(ByVal Value As String)
            mstrTricotNr = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the jersey text from TricotNr, adding the captain mark chosen by markCaptain and,
    ''' with SIGN_TRICOTNR, a goalkeeper suffix. For example, "7" for a starting keeper who is
    ''' captain, with BRACKET and doItForExcel, becomes "'(7)[Tw]".
    ''' </summary>
    Friend Function MaskedTricotNumber(ByVal doItForExcel As Boolean, _
                                       ByVal markCaptain As libDefinition.EnMarkCaptain, _
                                       ByVal markGoalie As libDefinition.EnMarkGoalie) As String
        Dim strT As String = TricotNr
        If IsCaptain Then
            Select Case markCaptain
            Case libDefinition.EnMarkCaptain.BRACKET
                ' For Excel output the text gets a leading apostrophe, which UnMaskedTricotnr
                ' strips again when reading it back.
                If doItForExcel Then
                    strT = "'(" & strT & ")"
                Else
                    strT = "(" & strT & ")"
                End If
            Case libDefinition.EnMarkCaptain.ASTERISK
                If doItForExcel Then
                    strT = "'*" & strT
                Else
                    strT = "*" & strT
                End If
            End Select
        End If
        ' The keeper suffix goes here only with SIGN_TRICOTNR; with SIGN_NAME, Name adds it
        ' instead, so these two methods do not both mark the keeper.
        If IsKeeper AndAlso markGoalie = libDefinition.EnMarkGoalie.SIGN_TRICOTNR Then
            ' Start players get [Tw] and all others get [Etw].
            If IsStartPlayer Then
                strT = strT & "[Tw]"
            Else
                strT = strT & "[Etw]"
            End If
        End If
        Return strT
    End Function

    ''' <summary>
    ''' Reverses MaskedTricotNumber: it strips every mark and stores the bare number. "'(7)[Tw]"
    ''' sets IsCaptain and IsKeeper and leaves TricotNr "7". Flags are only ever set to True here,
    ''' so a True value from before survives parsing an unmarked number.
    ''' </summary>
    Friend Sub UnMaskedTricotnr(ByVal str As String)
        Dim iPos As Integer
        ' Apostrophes are removed only when the text starts with one, but Replace then drops every
        ' apostrophe in it.
        If str.IndexOf("'") = 0 Then
            str = str.Replace("'", "")
        End If
        If str.IndexOf("*") <> -1 Then
            mblnIsCaptain = True
            str = str.Replace("*", "")
        End If
        ' Any opening parenthesis counts as the bracket captain mark, and both kinds of
        ' parenthesis are then removed everywhere.
        iPos = str.IndexOf("(")
        If iPos <> -1 Then
            mblnIsCaptain = True
            str = str.Replace("(", "")
            str = str.Replace(")", "")
        End If
        ' The match ignores case through ToUpper, and Substring takes the actual casing so that
        ' Replace can remove it. "[TW]" cannot match inside "[ETW]", so the two checks stay
        ' independent.
        iPos = str.ToUpper.IndexOf("[TW]")
        If iPos <> -1 Then
            mblnIsKeeper = True
            str = str.Replace(str.Substring(iPos, 4), "")
        End If
        iPos = str.ToUpper.IndexOf("[ETW]")
        If iPos <> -1 Then
            mblnIsKeeper = True
            mblnIsSubstitude = True
            str = str.Replace(str.Substring(iPos, 5), "")
        End If
        ' Trim removes the spaces left around the marks; "(7) [Tw]" ends as "7".
        mstrTricotNr = str.Trim
    End Sub

    ''' <summary>
    ''' Removes the keeper marks from strName, then splits what remains into Vorname and Nachname by
    ''' nameNotation. strName is read but never written. With SUR_FIRST, "Roe, Jo [Tw]" sets
    ''' IsKeeper, Nachname "Roe" and Vorname "Jo".
    ''' </summary>
    Friend Sub SplittedName(ByRef strName As String, ByVal nameNotation As libDefinition.EnFormatName)
        Dim myIdx As Integer
        Dim str As String
        'determine GoalKeeper
        str = strName
        myIdx = str.ToUpper.IndexOf("[TW]")
        If myIdx <> -1 Then
            mblnIsKeeper = True
            str = str.Replace(str.Substring(myIdx, 4), "").Trim
        End If
        myIdx = str.ToUpper.IndexOf("[ETW]")
        If myIdx <> -1 Then
            mblnIsKeeper = True
            mblnIsSubstitude = True
            str = str.Replace(str.Substring(myIdx, 5), "").Trim
        End If
        'name splitten
        Select Case nameNotation
        ' The split is at the first space, so "Jo Ann Roe" gives Vorname "Jo" and Nachname "Ann
        ' Roe". Any notation other than the two handled here leaves both name fields unchanged.
        Case libDefinition.EnFormatName.C_CB_IDX_NAME_FIRST_SUR
            myIdx = str.IndexOf(" ")
            ' With no delimiter, the whole text becomes Nachname and Vorname is empty; the comma
            ' case below does the same.
            If myIdx = -1 Then
                mstrVorname = ""
                mstrNachname = str
            Else
                mstrVorname = LibLeft(str, myIdx)
                mstrNachname = str.Substring(myIdx + 1)
            End If
        ' Only the first comma splits, and both sides are trimmed, so "Roe ,  Jo" gives "Roe" and
        ' "Jo".
        Case libDefinition.EnFormatName.C_CB_IDX_NAME_SUR_FIRST
            myIdx = str.IndexOf(",")
            If myIdx = -1 Then
                mstrVorname = ""
                mstrNachname = str
            Else
                mstrNachname = LibLeft(str, myIdx).Trim
                mstrVorname = str.Substring(myIdx + 1).Trim
            End If
        End Select
    End Sub
    Private mstrVorname As String
    Public Property Vorname() As String
        Get
            Return mstrVorname
        End Get
        Set(ByVal Value As String)
            mstrVorname = Value
        End Set
    End Property
    Private mstrNachname As String
    Public Property Nachname() As String
        Get
            Return mstrNachname
        End Get
        Set(ByVal Value As String)
            mstrNachname = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the name text that SplittedName parses. SUR_FIRST gives "Roe, Jo", and any other
    ''' notation gives "Jo Roe". With SIGN_NAME, a keeper also gets a goalkeeper suffix.
    ''' </summary>
    Friend Function Name(ByVal Notation As libDefinition.EnFormatName, _
                         ByVal markGoalie As libDefinition.EnMarkGoalie) As String
        Dim strT As String
        Select Case Notation
        Case libDefinition.EnFormatName.C_CB_IDX_NAME_SUR_FIRST
            strT = Nachname
            ' The comma is added only when Vorname is non-empty, so a player with only a Nachname
            ' shows as "Roe" with no trailing comma.
            If Vorname.Length > 0 Then
                strT = strT & ", " & Vorname
            End If
        Case Else
            strT = Vorname
            If Not Nachname Is Nothing Then
                strT = strT & " " & Nachname
            End If
        End Select
        ' The suffix starts with a space, which SplittedName's Trim removes when the text is
        ' parsed back.
        If IsKeeper AndAlso markGoalie = libDefinition.EnMarkGoalie.SIGN_NAME Then
            If IsStartPlayer Then
                strT = strT & " [Tw]"
            Else
                strT = strT & " [Etw]"
            End If
        End If
        Return strT
    End Function

    Public Property IsCaptain() As Boolean
        Get
            Return mblnIsCaptain
        End Get
        Set(ByVal Value As Boolean)
            mblnIsCaptain = Value
        End Set
    End Property
    Public Property IsKeeper() As Boolean
        Get
            Return mblnIsKeeper
        End Get
        Set(ByVal Value As Boolean)
            mblnIsKeeper = Value
        End Set
    End Property
    Public Property Birthday() As String
        Get
            Return mstrBirthday
        End Get
        Set(ByVal Value As String)
            mstrBirthday = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns OK when the check passes or is switched off. Otherwise it returns the OK or Cancel
    ''' that the user clicks in the warning box, so the caller can decide whether to go on.
    ''' </summary>
    Public Function CheckBirthday(ByVal enChkOption As libDefinition.EnAltersPrüfung, ByRef chkDate As Date) As System.Windows.Forms.DialogResult
        Dim strText As String = ""
        Dim dgr As DialogResult = DialogResult.OK
        Dim dBirthday As Date = Nothing
        Select Case enChkOption
        ' The no-check option returns before the birthday is read.
        Case libDefinition.EnAltersPrüfung.C_CB_IDX_KEINE_ALTERSPRÜFUNG 'keine Prüfung
            Return dgr
        End Select
        ' If the birthday is empty, or LibCvtToDate yields the default Date value, the user is
        ' warned and that answer is returned without any age check.
        If mstrBirthday.Length = 0 Then
            strText = "Bei " & mstrVorname & " " & mstrNachname & " ist kein Geburtstdatum eingetragen."
        Else
            dBirthday = LibCvtToDate(mstrBirthday)
            If dBirthday = Nothing Then
                strText = "Bei " & mstrVorname & " " & mstrNachname & " ist kein korrektes Geburtstdatum eingetragen."
            End If
        End If
        If strText.Length > 0 Then
            dgr = MessageBox.Show(strText, "Altersprüfung", _
                                  MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            Return dgr 'return darf nur am Ende, ausser hier !
        End If

        'Altersprüfung
        Select Case enChkOption
        ' With C_CB_IDX_MINDESTALTER, a birthday on or after chkDate raises the warning; a
        ' birthday equal to chkDate already fails, so only earlier ones pass.
        Case libDefinition.EnAltersPrüfung.C_CB_IDX_MINDESTALTER
            If dBirthday >= chkDate Then
                strText = mstrVorname & " " & mstrNachname & " ist zu jung."
                dgr = MessageBox.Show(strText, "Altersprüfung", _
                                      MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            End If
        ' C_CB_IDX_HÖCHSTALTER mirrors this: only birthdays strictly after chkDate pass.
        Case libDefinition.EnAltersPrüfung.C_CB_IDX_HÖCHSTALTER
            If dBirthday <= chkDate Then
                strText = mstrVorname & " " & mstrNachname & " ist zu alt."
                dgr = MessageBox.Show(strText, "Altersprüfung", _
                                      MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            End If
        End Select
        ' chkDate is passed ByRef but only read.
        Return dgr
    End Function
    Public Property Notes() As String
        Get
            Return mstrNotes
        End Get
        Set(ByVal Value As String)
            mstrNotes = Value
        End Set
    End Property
    Public Property IDnr() As String
        Get
            Return mstrIDnr
        End Get
        Set(ByVal Value As String)
            mstrIDnr = Value
        End Set
    End Property
End Class
