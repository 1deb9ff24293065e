' Holds one person's name and address as plain strings and converts between the stored first/last
' name pair and a single formatted name. SplittedName parses a combined name into the two fields,
' and Name builds one back in either notation. LoadDisplay and UpdateFromDisplay copy all five
' values to and from a set of text boxes in the same order.
Option Strict On
Option Explicit On
Option Infer Off

Imports libString

Friend Class ClsXmlPerson
    Private mstrVorname As String
    Private mstrNachname As String
    Private mstrStrasse As String
    Private mstrPLZ As String
    Private mstrWohnort As String

    ''' <summary>
    ''' Splits only at the first separator. For FIRST_SUR, "A B C" gives Vorname "A" and Nachname "B
    ''' C" with no trimming, and a name without a space becomes Nachname with Vorname emptied. Any
    ''' other notation value leaves both fields unchanged. For the two handled notations strName
    ''' must not be Nothing, since IndexOf is called on it.
    ''' </summary>
    Public Sub SplittedName(ByRef strName As String, ByVal nameNotation As libDefinition.EnFormatName)
        Dim strTemp As String = strName
        Select Case nameNotation
            Case libDefinition.EnFormatName.C_CB_IDX_NAME_SUR_FIRST
                Dim idxTemp As Integer
                idxTemp = strTemp.IndexOf(",")
                If idxTemp = -1 Then
                    mstrVorname = ""
                    mstrNachname = strTemp
                Else
                    ' Both parts are trimmed, so "B, A" gives Nachname "B" and Vorname "A".
                    mstrNachname = LibLeft(strTemp, idxTemp).Trim
                    mstrVorname = strTemp.Substring(idxTemp + 1).Trim
                End If

            Case libDefinition.EnFormatName.C_CB_IDX_NAME_FIRST_SUR
                Dim idxTemp As Integer
                idxTemp = strTemp.IndexOf(" ")
                If idxTemp = -1 Then
                    mstrVorname = ""
                    mstrNachname = strTemp
                Else
                    mstrVorname = LibLeft(strTemp, idxTemp)
                    mstrNachname = strTemp.Substring(idxTemp + 1)
                End If
        End Select
    End Sub 'SplittedName

    Public Property Vorname() As String
        Get
            Return mstrVorname
        End Get
        Set(ByVal Value As String)
            mstrVorname = Value
        End Set
    End Property 'Vorname() As String

    Public Property Nachname() As String
        Get
            Return mstrNachname
        End Get
        Set(ByVal Value As String)
            mstrNachname = Value
        End Set
    End Property 'Nachname() As String

    ''' <summary>
    ''' Inverse of SplittedName. With Vorname "A" and Nachname "B", SUR_FIRST gives "B, A" and drops
    ''' the comma part when Vorname is empty; any other notation gives "A B". A Nothing Nachname
    ''' leaves just Vorname, with no trailing space.
    ''' </summary>
    Friend Function Name(ByVal Notation As libDefinition.EnFormatName) As String
        Dim strName As String
        If Notation = libDefinition.EnFormatName.C_CB_IDX_NAME_SUR_FIRST Then
            strName = Nachname
            If Vorname.Length > 0 Then strName += ", " & Vorname
        Else
            strName = Vorname
            ' --- ANFANG Pruefung notwendig, da es sich uA um einen Bug in der Bundesliga handelt!
            If Nachname IsNot Nothing Then strName += " " & Nachname
            ' --- ENDE   Pruefung notwendig, da es sich uA um einen Bug in der Bundesliga handelt!
        End If
        Return strName
    End Function 'Name

    Public Property Strasse() As String
        Get
            Return mstrStrasse
        End Get
        Set(ByVal Value As String)
            mstrStrasse = Value
        End Set
    End Property 'Strasse() As String

    Public Property PLZ() As String
        Get
            Return mstrPLZ
        End Get
        Set(ByVal Value As String)
            mstrPLZ = Value
        End Set
    End Property 'PLZ() As String

    Public Property Wohnort() As String
        Get
            Return mstrWohnort
        End Get
        Set(ByVal Value As String)
            mstrWohnort = Value
        End Set
    End Property 'Wohnort() As String

    Public Sub LoadDisplay(ByRef txtVorName As MyTextBox, ByRef txtNachname As MyTextBox,
            ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        txtVorName.Text = Vorname
        txtNachname.Text = Nachname
        txtStrasse.Text = Strasse
        txtPLZ.Text = PLZ
        txtOrt.Text = Wohnort
    End Sub 'LoadDisplay

    ''' <summary>
    ''' Overwrites all five fields from the boxes, so a box the user emptied replaces the old value
    ''' instead of keeping it.
    ''' </summary>
    Public Sub UpdateFromDisplay(ByRef txtVorName As MyTextBox, ByRef txtNachname As MyTextBox,
            ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        Vorname = txtVorName.Text
        Nachname = txtNachname.Text
        Strasse = txtStrasse.Text
        PLZ = txtPLZ.Text
        Wohnort = txtOrt.Text
    End Sub 'UpdateFromDisplay
End Class 'ClsXmlPerson
