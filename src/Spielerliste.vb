''' <summary>
''' Shared enums, structures and constants used across the project, reachable without qualification
''' because they sit in a Module. The constants supply file-dialog filters, file extensions, file
''' type tags and the element or attribute names for the team and settings files. Many names share
''' one string value, such as "NAME", "RESERVE", "DATEI", "SPIELER" and "VERSION", so only the
''' context in which each is used tells them apart.
''' </summary>
Public Module libDefinition

''' <summary>
''' Backed by Short with implicit values 0, 1 and 2, so reordering members changes their numbers.
''' </summary>
Public Enum EnSSTAB As Short
    C_TAB_CONTROL
    C_TAB_HOME
    C_TAB_GUEST
End Enum

''' <summary>
''' Holds a path split into directory and file name; FileInfo3 below also keeps a type string.
''' </summary>
Public Structure FileInfo2
    Public strDir As String
    Public strFilename As String
End Structure

''' <summary>
''' No access modifier is given, so this structure is Friend and visible only inside the assembly.
''' </summary>
Structure FileInfo3
    Public strDir As String
    Public strFName As String
    Public strFType As String
End Structure

''' <summary>
''' Implicit values 0 to 2 in declaration order; inserting a member shifts every later value.
''' </summary>
Public Enum EnAltersPrüfung As Short
    C_CB_IDX_KEINE_ALTERSPRÜFUNG
    C_CB_IDX_MINDESTALTER
    C_CB_IDX_HÖCHSTALTER
End Enum

Public Enum EnFormatName As Short
    C_CB_IDX_NAME_SUR_FIRST
    C_CB_IDX_NAME_FIRST_SUR
End Enum

''' <summary>
''' Values run from NONE = 0 to ASTERISK = 5.
''' </summary>
Public Enum EnMarkCaptain As Short
    NONE
    CIRCLED
    UNDERLINED
    BOLD
    BRACKET
    ASTERISK
End Enum

''' <summary>
''' NONE also exists in EnMarkCaptain, so references must be qualified with the enum name.
''' </summary>
Public Enum EnMarkGoalie As Short
    NONE
    SIGN_TRICOTNR
    SIGN_NAME
End Enum

Public Enum EnFileType As Short
    C_CB_IDX_EXCEL
    C_CB_IDX_WORD
End Enum

Public Const C_MANUAL As String = "Spielerliste.pdf"

Public Const C_INI_FILE As String = "Spielerliste.ini"

Public Const C_STD_PWD As String = "0000"

''' <summary>
''' Filters follow the FileDialog "description|pattern" form, and extensions carry a leading
''' lowercase dot.
''' </summary>
Public Const C_FILTER_TEAMLIST_FILE As String = "Mannschaftsdatei (*.TEAM)|*.team"
Public Const C_FILEEXT_TEAM As String = ".team"

Public Const C_FILTER_CTRL_FILE As String = "Einstellungen (*.CTRL)|*.ctrl"
Public Const C_FILEEXT_CTRL As String = ".ctrl"

''' <summary>
''' Type tags are uppercase without a dot, unlike the extension constants, so comparisons must allow
''' for both forms.
''' </summary>
Public Const C_FILETYPE_EXCEL_NEW As String = "XLSX"
Public Const C_FILEEXT_EXCEL_NEW As String = ".xlsx"
Public Const C_FILETYPE_EXCEL_FILTER As String = "Microsoft Excel-Dateien (*.xls*;*.xlt*)|*.xls*;*.xlt*"

Public Const C_FILETYPE_WORD_OLD As String = "DOC"
Public Const C_FILETYPE_WORD_NEW As String = "DOCX"
Public Const C_FILEEXT_WORD_NEW As String = ".docx"
Public Const C_FILETYPE_WORD_FILTER As String = "Microsoft Word-Dateien (*.doc;*.doc*;*.dot;*.dotx)|*.doc;*.doc*;*.dot;*.dotx"

Public Const C_XMLSTR_CTRL_VERSION As String = "VERSION"
''' <summary>
''' An Integer, whereas the list version below is the String "2.0".
''' </summary>
Public Const C_XMLSTR_CTRL_VERSION_ID As Integer = 2

Public Const C_XMLSTR_SPIELER_LISTE As String = "SPIELERLISTE"
Public Const C_XMLSTR_SPIELER_LISTE_VERSION As String = "2.0"

Public Const C_XMLSTR_VERSION As String = "VERSION"

Public Const C_XMLSTR_VEREIN As String = "VEREIN"
Public Const C_XMLSTR_VEREIN_NAME As String = "NAME"
Public Const C_XMLSTR_VEREIN_NUMMER As String = "NUMMER"
Public Const C_XMLSTR_VEREIN_KATEGORIE As String = "KATEGORIE"

Public Const C_XMLSTR_COACH As String = "TRAINER"
Public Const C_XMLSTR_BETREUER As String = "BETREUER"

''' <summary>
''' Same value as C_XMLSTR_BC_NAME_V1 and several other NAME constants.
''' </summary>
Public Const C_XMLSTR_BC_TOTAL_NAME As String = "NAME"
Public Const C_XMLSTR_BC_NAME_V1 As String = "NAME"
Public Const C_XMLSTR_BC_VORNAME As String = "VORNAME"
Public Const C_XMLSTR_BC_NACHNAME As String = "NACHNAME"
Public Const C_XMLSTR_BC_STRASSE As String = "STRASSE"
Public Const C_XMLSTR_BC_PLZ As String = "PLZ"
Public Const C_XMLSTR_BC_WOHNORT As String = "WOHNORT"

Public Const C_XMLSTR_PLAYER As String = "SPIELER"
Public Const C_XMLSTR_SUBSTITUDE As String = "RESERVE"

Public Const C_XMLSTR_RECID As String = "RECID"
Public Const C_XMLSTR_STAMM As String = "STAMM"
Public Const C_XMLSTR_RESERVE As String = "RESERVE"
Public Const C_XMLSTR_TRICOTNR As String = "TRIKOTNUMMER"
Public Const C_XMLSTR_PLAYER_FIRSTNAME As String = "VORNAME"
Public Const C_XMLSTR_PLAYER_SURNAME As String = "NACHNAME"
Public Const C_XMLSTR_PLAYER_TOTAL_NAME As String = "NAME"
Public Const C_XMLSTR_CAPTAIN As String = "SPIELFUEHRER"
Public Const C_XMLSTR_KEEPER As String = "TORWART"
Public Const C_XMLSTR_BIRTHDAY As String = "GEBURTSTAG"
Public Const C_XMLSTR_ID_NR As String = "PASSNR"
Public Const C_XMLSTR_NOTES As String = "BEMERKUNG"

Public Const C_XMLSTR_CONTROLS As String = "EINSTELLUNGEN"
Public Const C_XMLSTR_GENERAL As String = "ALLGEMEIN"

Public Const C_XMLSTR_EXCEL As String = "EXCEL"
Public Const C_XMLSTR_WORD As String = "WORD"

''' <summary>
''' The _V101 names sit beside current names; C_XMLSTR_FILE_NAME_V101 and C_XMLSTR_FILE are both
''' "DATEI".
''' </summary>
Public Const C_XMLSTR_FILE_TYPE_V101 As String = "DATEITYP"
Public Const C_XMLSTR_FILE_TYPE As String = "TYP"

Public Const C_XMLSTR_FILE_NAME_V101 As String = "DATEI"
Public Const C_XMLSTR_FILE As String = "DATEI"
Public Const C_XMLSTR_FILE_NAME As String = "NAME"
Public Const C_XMLSTR_EXCEL_SHEET As String = "TABELLE"

Public Const C_XMLSTR_TEAM_CATEGORY As String = "KATEGORIE"
Public Const C_XMLSTR_TEAM_CATEGORY_NAME As String = "NAME"

Public Const C_XMLSTR_ALTERSPRÜFUNG As String = "ALTERSPRÜFUNG"
Public Const C_XMLSTR_STICHTAG As String = "STICHTAG"
Public Const C_XMLSTR_NAME_NOTATION As String = "NAMEN_SCHREIBWEISE"

Public Const C_XMLSTR_TEAMS As String = "MANNSCHAFTEN"
''' <summary>
''' Equals C_XMLSTR_TEAMS, while the current count name is "ANZAHL".
''' </summary>
Public Const C_XMLSTR_TEAM_COUNT_V101 As String = "MANNSCHAFTEN"
Public Const C_XMLSTR_TEAM_COUNT As String = "ANZAHL"
Public Const C_XMLSTR_TEAM_NAME As String = "NAME"

''' <summary>
''' Same string as C_XMLSTR_PLAYER, just as C_XMLSTR_SUBSTITUDE_COUNT below equals
''' C_XMLSTR_SUBSTITUDE and C_XMLSTR_RESERVE.
''' </summary>
Public Const C_XMLSTR_PLAYER_COUNT As String = "SPIELER"
Public Const C_XMLSTR_PLAYER_NOTATION_V1 As String = "SPIELER_SCHREIBWEISE"
Public Const C_XMLSTR_MARK_CAPTAIN As String = "SF_MARKIERUNG"
Public Const C_XMLSTR_MARK_GOALIE As String = "TW_MARKIERUNG"
Public Const C_XMLSTR_SUBSTITUDE_COUNT As String = "RESERVE"

Public Const C_XMLSTR_PLAYER_HEIM As String = "HEIM"
Public Const C_XMLSTR_PLAYER_GAST As String = "GAST"

End Module
