Option Explicit On

''' <summary>
'''  Klasse zum Datenaustausch mit Excel
''' </summary>
''' <remarks>Neben den öffentlichen Methoden gibt es statische Methoden,
''' um Excel zu connecten, den Namen des Namensformats in Excel zu suchen
''' und um Excel zu beenden</remarks>
Friend Class ClsExcel
  '''<summary>Zentralobjekt</summary>
  Private ReadOnly mobjAll As ClsAll
  Private mobjAllWorkbooks As Microsoft.Office.Interop.Excel.Workbooks = Nothing
  Private mobjWorkbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
  Private mobjAllSheets As Microsoft.Office.Interop.Excel.Sheets = Nothing
  Private mobjActiveSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
  ''' <summary>
  ''' Shared, so every ClsExcel object works on the same Excel process, while the workbook and sheet
  ''' fields belong to each object.
  ''' </summary>
  Private Shared mAppExcel As Microsoft.Office.Interop.Excel.Application = Nothing

#Region "Methoden zur Excel-Steuerung"

    ''' <summary>
    '''  Excel starten (wenn nötig)
    ''' </summary>
    ''' <returns>Erfolg der Operation</returns>
    ''' <remarks>Globalen Pointer setzen. Excel wird nur einmal gestartet und nie beendet.</remarks>
    Private Shared Function ConnectExcel() As Boolean
      On Error GoTo L0
      ' The instance is shared by all ClsExcel objects and is only created when none exists yet.
      If mAppExcel Is Nothing Then
        'connect to Excel
        mAppExcel = DirectCast(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
      End If
      mAppExcel.Visible = False
      Return True
' Only reached after a failure, because the success path returns just above.
L0:   MessageBox.Show("Interner Fehler (Öffnen der Excel-Datei): " & CStr(Err.Number) & " - " & Err.Description & vbCrLf & vbCrLf &
       "Bitte überprüfen Sie, ob Microsoft Excel auf Ihrem Rechner installiert ist.", "Excel-Problem",
       MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End Function

    ''' <remarks>Betrachte: http://www.add-in-express.com/creating-addins-blog/2011/05/05/excel-automation-mistakes/</remarks>
    Private Sub DisconnectExcel()
      If mAppExcel Is Nothing Then Exit Sub
      Try
        LibAssume(mobjActiveSheet Is Nothing, "DisconnectExcel: mobjActiveSheet ist nicht leer.")
        LibAssume(mobjAllSheets Is Nothing, "DisconnectExcel: mobjAllSheets ist nicht leer.")
        LibAssume(mobjWorkbook Is Nothing, "DisconnectExcel: mobjWorkbook ist nicht leer.")
        ' The sheet and workbook references must already be released before Quit, as the asserts
        ' check.
        mAppExcel.Quit()
      Finally
        If Not (mobjAllWorkbooks Is Nothing) Then ReleaseComObject(mobjAllWorkbooks)
        ReleaseComObject(mAppExcel)
      End Try
    End Sub

    ''' <summary>
    '''  Excel Workbook (Tabellenblatt) besorgen, Workbook aktivieren
    ''' </summary>
    ''' <param name="strWorkbook">Name des Tabellenblatts</param>
    ''' <returns>Erfolg der Operation</returns>
    Private Function OpenWorkbook(ByRef strWorkbook As String) As Boolean
      ' FullName in Excel is an absolute path, so a relative path from the settings must be
      ' resolved before the compare.
      Dim strAbsWorkbook As String = LibAbsPath(strWorkbook)

      If Not ConnectExcel() Then Return False
      mobjAllWorkbooks = mAppExcel.Workbooks

      'check whether Workbook is open
      For Each mobjWorkbook In mobjAllWorkbooks
        ' A plain string compare between FullName and the resolved path.
        If mobjWorkbook.FullName = strAbsWorkbook Then
          Exit For
        End If
      Next mobjWorkbook

      'The Workbook could not be found, so we must open it. After a loop without a match the
      'variable still holds the last workbook, whose path then differs.
      If mobjWorkbook Is Nothing OrElse mobjWorkbook.FullName <> strAbsWorkbook Then
        mobjWorkbook = mobjAllWorkbooks.Open(strAbsWorkbook)
      End If
      ' A workbook that is already open is reused, not opened a second time.
      mobjWorkbook.Activate()

      Return True
    End Function

    ''' <summary>
    '''  Workbook schliessen und ggfs. ausdrucken
    ''' </summary>
    ''' <param name="blnPrintOut">Tabelle ausdrucken (wenn TRUE)</param>
    ''' <param name="strVerein">Vereinsname</param>
    ''' <param name="blnSave">Datei abspeichern (wenn TRUE)</param>
    ''' <remarks>Aktivsheet und der Workbook werden hier freigegeben, weil dieser
    ''' anschliessend vom Sender wieder geöffnet werden kann.</remarks>
    Public Sub CloseWorkbook(ByVal blnPrintOut As Boolean, ByVal blnSave As Boolean, ByRef strVerein As String)
      Dim objActiveWorkbook As Microsoft.Office.Interop.Excel.Workbook
      Dim strPath As String
      Dim strFilename As String
      Dim dsa As Boolean

      Try
        If Not (mobjWorkbook Is Nothing) Then
          objActiveWorkbook = mobjWorkbook
          If blnPrintOut Then
            objActiveWorkbook.PrintOut()
          End If
          If blnSave Then
            ' The copy is saved under a name built from the club, in the directory of the opened
            ' workbook.
            strFilename = LibOutputFilename(strVerein, ".xlsx")
            strPath = LibCheckDir(LibAbsDir(mobjWorkbook.FullName))
            strFilename = IO.Path.Combine(strPath, strFilename)
            ' DisplayAlerts is switched off so that SaveAs overwrites an existing file of the same
            ' name without asking. The earlier setting is restored afterwards.
            dsa = mAppExcel.DisplayAlerts
            mAppExcel.DisplayAlerts = False
            objActiveWorkbook.SaveAs(strFilename)
            mAppExcel.DisplayAlerts = dsa
          End If
          ' Close(False) discards the changes in the opened file. With blnSave, they are kept only
          ' in the copy written by SaveAs.
          objActiveWorkbook.Close(False)
          objActiveWorkbook = Nothing
        End If
      Finally
        If Not (mobjActiveSheet Is Nothing) Then ReleaseComObject(mobjActiveSheet)
        If Not (mobjAllSheets Is Nothing) Then ReleaseComObject(mobjAllSheets)
        ReleaseComObject(mobjWorkbook)
        ' Closing the workbook also quits the shared Excel instance.
        DisconnectExcel()
      End Try
    End Sub

    ''' <summary>
    '''  String value in Excel-Cell anzeigen
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <returns>Inhalt der Zelle</returns>
    ''' <remarks>Für die temporären globalen Objekte gibt es Workarounds.
    ''' ActiveCell (chked) darf auch über PrintCell() gelesen werden, Sheet (Arg. strSheet) werden weitergereicht.
    ''' Die Variablen PrintCell und PrintSheet werden erzeugt, um den Aufruf in den Folgefunktionen zu vereinfachen.
    ''' ActiveWorkbook kann nicht ersetzt werden.</remarks>
    Private Function GetStringValue(ByVal strCell As String) As String
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range

      ' A blank address returns "" without touching Excel. An empty cell and an Excel error after
      ' its message box also return "".
      If strCell Is Nothing OrElse strCell.Trim.Length = 0 Then Return ""
      GetStringValue = ""
      ' DEBUG Werte aus der zu durchsuchenden Zelle auslesen
      On Error GoTo L0
      LibAssume(mobjActiveSheet IsNot Nothing, "GetStringValue: mobjActiveSheet ist leer.")
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      ' Merged cells keep their value only in the top-left cell, so reads and writes always go
      ' through Cells(1, 1) of the MergeArea. For an unmerged cell the MergeArea is the cell
      ' itself.
      With objTarget.Cells(1, 1)
        If Not (.Value Is Nothing) Then
          If .value.ToString.Length > 0 Then
            GetStringValue = CStr(.value).Trim
          End If
        End If
      End With
      ReleaseComObject(objTarget)
      Return GetStringValue
L0:   MessageBox.Show("Interner Fehler (GetStringValue): " & CStr(Err.Number) & " - " & Err.Description,
        "Fehler beim Auslesen der Zelle " & strCell, MessageBoxButtons.OK, MessageBoxIcon.Error)
      If Not (objTarget Is Nothing) Then ReleaseComObject(objTarget)
      GetStringValue = ""
      Exit Function
    End Function

    ''' <summary>
    '''  Integer value von Excel-Cell ermitteln
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <returns>Inhalt der Zelle</returns>
    ''' <remarks>Siehe GetStringValue. CStr wird verwendet, weil ein direkter
    ''' Zugriffsszugriff auf Value misslingt</remarks>
    Private Function GetIntValue(ByVal strCell As String) As Integer
      Dim strText As String

      strText = GetStringValue(strCell)
      ' An empty cell yields 0.
      If strText.Length = 0 Then Return 0
      GetIntValue = LibCvtToInt(strText)
      Exit Function
    End Function

    ''' <summary>
    '''  Datewert aus Excel-Cell holen
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <returns>Inhalt der Zelle</returns>
    ''' <remarks>Siehe GetStringValue</remarks>
    Private Function GetDateValue(ByVal strCell As String) As Date
      GetDateValue = LibCvtToDate(GetStringValue(strCell))
    End Function

    ''' <summary>
    ''' Testen, ob Zelle eines Excel-Sheets leer ist
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <param name="strParam">Bezeichnung des Felds</param>
    ''' <returns>exit code. Resultatwert enthält Anzahl gefundener Felder (selbstverständlich 0)</returns>
    ''' <remarks>Die global benutzen Variablen werden nicht freigegeben, sondern nur in Form geleert. Siehe FillCell dafür</remarks>
    Private Function TestCell(ByRef strCell As String, ByRef strParam As String, ByRef strTitle As String) As ClsStatusblock
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range
      Dim objStatus As New ClsStatusblock

      'DEBUG Werte aus den Feldern auslesen
      If strCell Is Nothing OrElse strCell.Trim.Length = 0 Then Return objStatus

      On Error GoTo L0
      LibAssume(mobjActiveSheet IsNot Nothing, "TestCell: mobjActiveSheet ist leer.")
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      With objTarget.Cells(1, 1)
        If Not (.Value Is Nothing) Then
          If .value.ToString.Length > 0 Then
            objStatus.ErrCount = 1
            ' ErrCount 1 marks the field as occupied. Rtc holds the user's answer: OK lets the
            ' caller go on with the next field, Cancel stops it.
            objStatus.Rtc = MessageBox.Show(strParam & " (Zelle " & strCell & ") ist nicht leer.",
              strTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
          End If
        End If
      End With
      ReleaseComObject(objTarget)
      Return objStatus
L0:   MessageBox.Show("Interner Fehler (TestCell): " & CStr(Err.Number) & " - " & Err.Description,
        "Fehler beim Prüfen der Zelle " & strCell, MessageBoxButtons.OK, MessageBoxIcon.Error)
      objStatus.ErrCount = 1
      ' A failure inside the check always ends as Abort, so the caller stops all further checks.
      objStatus.Rtc = DialogResult.Abort
      ReleaseComObject(objTarget)

      Return objStatus
    End Function

    ''' <summary>
    ''' Unterstreichungen prüfen
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <param name="strParam">Bezeichnung des Felds</param>
    ''' <returns>exit code. Resultatwert enthält Anzahl gefundener Felder (selbstverständlich 0)</returns>
    ''' <remarks>Die global benutzen Variablen werden nicht freigegeben, sondern nur in Form geleert. Siehe FillCell dafür</remarks>
    Private Function TestUnderLine(ByRef strCell As String, ByRef strParam As String, ByRef strTitle As String) As ClsStatusblock
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range
      Dim objStatus As New ClsStatusblock
      Dim blnUserError As Boolean

      'DEBUG Werte aus den Feldern auslesen
      If strCell Is Nothing OrElse strCell.Trim.Length = 0 Then Return objStatus

      On Error GoTo L0
      LibAssume(mobjActiveSheet IsNot Nothing, "TestUnderLine: mobjActiveSheet ist leer.")
      blnUserError = False
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      With objTarget.Cells(1, 1)
        ' blnUserError is True only around the format write. A failure there is reported to the
        ' user as "not allowed", and any failure before it is reported as an internal error.
        blnUserError = True
        ' The probe writes "no underline" to the cell. It only tests whether the cell accepts a
        ' font change.
        .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone
        blnUserError = False
      End With
      ReleaseComObject(objTarget)
      Return objStatus
L0:   If blnUserError Then
        objStatus.Rtc = MessageBox.Show("Unterstreichen von " & strParam & " (Zelle " & strCell & ") ist nicht erlaubt.",
            strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
        MessageBox.Show("Interner Fehler (TestUnderLine): " & CStr(Err.Number) & " - " & Err.Description,
        "Fehler beim Prüfen der Zelle " & strCell, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
      objStatus.ErrCount = 1
      ' After either message the status ends as Abort with ErrCount 1, and the caller stops.
      objStatus.Rtc = DialogResult.Abort
      ReleaseComObject(objTarget)

      Return objStatus
    End Function

    ''' <summary>
    ''' Fettdruck prüfen
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <param name="strParam">Bezeichnung des Felds</param>
    ''' <returns>exit code. Resultatwert enthält Anzahl gefundener Felder (selbstverständlich 0)</returns>
    ''' <remarks>Die global benutzen Variablen werden nicht freigegeben, sondern nur in Form geleert. Siehe FillCell dafür</remarks>
    Private Function TestBold(ByRef strCell As String, ByRef strParam As String, ByRef strTitle As String) As ClsStatusblock
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range
      Dim objStatus As New ClsStatusblock
      Dim blnUserError As Boolean

      'DEBUG Werte aus den Feldern auslesen
      If strCell Is Nothing OrElse strCell.Trim.Length = 0 Then Return objStatus

      On Error GoTo L0
      LibAssume(mobjActiveSheet IsNot Nothing, "TestBold: mobjActiveSheet ist leer.")
      blnUserError = False
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      With objTarget.Cells(1, 1)
        blnUserError = True
        ' The probe sets the cell to bold, then gives it back its own format.
        Dim blnBold As Boolean = .Font.Bold
        .Font.Bold = True
        .Font.Bold = blnBold
        blnUserError = False
      End With
      ReleaseComObject(objTarget)
      Return objStatus
L0:   If blnUserError Then
        objStatus.Rtc = MessageBox.Show("Fettschrift von " & strParam & " (Zelle " & strCell & ") ist nicht erlaubt.",
            strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
        MessageBox.Show("Interner Fehler (TestBold): " & CStr(Err.Number) & " - " & Err.Description,
        "Fehler beim Prüfen der Zelle " & strCell, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
      objStatus.ErrCount = 1
      ' After either message the status ends as Abort with ErrCount 1, and the caller stops.
      objStatus.Rtc = DialogResult.Abort
      ReleaseComObject(objTarget)

      Return objStatus
    End Function

    ''' <summary>
    ''' Einkreisung prüfen
    ''' </summary>
    ''' <remarks>
    ''' Das Objekt shpCircle wird in einem Try-Catch Block belassen,
    ''' weil die cells öfters als einmal vergeben werden.
    ''' </remarks>
    Private Function TestCircle(ByRef strCell As String, ByRef strParam As String, ByRef strTitle As String) As ClsStatusblock
      Dim objShapes As Microsoft.Office.Interop.Excel.Shapes
      Dim shpCircle As Microsoft.Office.Interop.Excel.Shape
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range
      Dim objStatus As New ClsStatusblock
      Dim blnUserError As Boolean

      'DEBUG Werte aus den Feldern auslesen
      If strCell Is Nothing OrElse strCell.Trim.Length = 0 Then Return objStatus

      On Error GoTo L0
      LibAssume(mobjActiveSheet IsNot Nothing, "TestCircle: mobjActiveSheet ist leer.")
      blnUserError = False
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      With objTarget
        Dim sngOffsetX As Single = .Width * 0.1
        Dim sngOffsetY As Single = .Height * 0.1
        Dim sngShapeX As Single = .Left - sngOffsetX
        Dim sngShapeY As Single = .Top - sngOffsetY
        Dim sngShapeWidth As Single = .Width + 2 * sngOffsetX
        Dim sngShapeHeight As Single = .Height + 2 * sngOffsetY

        ' The probe draws a real oval on the sheet and deletes it again.
        blnUserError = True
        objShapes = mobjActiveSheet.Shapes
        ' AddShape takes Left, Top, Width, Height. The oval ends up 20% wider and 20% taller than
        ' the merged area. Example: a cell 50 wide and 15 high at (100, 200) gives an oval at
        ' (95, 198.5), 60 wide and 18 high.
        shpCircle = objShapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, sngShapeX, sngShapeY, sngShapeWidth, sngShapeHeight)
        shpCircle.Fill.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
        shpCircle.Delete()
        blnUserError = False
      End With
      ReleaseComObject(shpCircle)
      ReleaseComObject(objShapes)
      ReleaseComObject(objTarget)
      Return objStatus
L0:   If blnUserError Then
        objStatus.Rtc = MessageBox.Show("Einkreisen von " & strParam & " (Zelle " & strCell & ") ist nicht erlaubt.",
            strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
        MessageBox.Show("Interner Fehler (TestCircle): " & CStr(Err.Number) & " - " & Err.Description,
        "Fehler beim Prüfen der Zelle " & strCell, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
      If Not (shpCircle Is Nothing) Then ReleaseComObject(shpCircle)
      If Not (objShapes Is Nothing) Then ReleaseComObject(objShapes)
      If Not (objTarget Is Nothing) Then ReleaseComObject(objTarget)
      ' After either message the status ends as Abort with ErrCount 1, and the caller stops.
      objStatus.ErrCount = 1
      objStatus.Rtc = DialogResult.Abort

      Return objStatus
    End Function

    ''' <summary>
    '''  Zelle im Excel-Sheet leer machen
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <returns>Erfolg der Operation</returns>
    Private Function ClearCell(ByRef strCell As String) As Boolean
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range

      ' strCell must not be Nothing. Only a blank address is skipped as success.
      If strCell.Trim.Length = 0 Then Return True
      On Error GoTo L0
      ClearCell = True
      LibAssume(mobjActiveSheet IsNot Nothing, "ClearCell: mobjActiveSheet ist leer.")
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      With objTarget.Cells(1, 1)
        ' A non-empty cell is never cleared. It is reported and the method returns False, so the
        ' caller stops before filling the form.
        If Not (.value Is Nothing) AndAlso .value.ToString.Length > 0 Then
          MessageBox.Show("Zelle '" & strCell & "' ist nicht leer.", "Parametrierfehler",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          ClearCell = False
        Else
          .Value = ""
        End If
      End With
      ReleaseComObject(objTarget)
      Exit Function
L0:   Dim strErr As String = CStr(Err.Number) & " - " & Err.Description
      MessageBox.Show("Interner Fehler (clearCell): " & strErr, "Fehler beim Initialiseren der Zelle " & strCell,
        MessageBoxButtons.OK, MessageBoxIcon.Error)
      ReleaseComObject(objTarget)
      Return False
    End Function

    ''' <summary>
    '''  Zelle im Excel-Sheet beschreiben
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <param name="strValue">Inhalt der Zelle</param>
    ''' <param name="underlined">True: Zeichenkette ist unterstrichen</param>
    ''' <param name="bold">True: Zeichenkette ist fett gedruckt</param>
    ''' <returns>Erfolg der Operation</returns>
    ''' <remarks>Achtung: PrintCell und PrintSheet werden nicht gekapselt</remarks>
    Private Function FillCell(ByRef strCell As String, ByRef strValue As String, Optional ByVal underlined As Boolean = False,
                          Optional ByVal bold As Boolean = False, Optional ByRef strSep As String = Nothing) As Boolean
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range

      ' strCell must not be Nothing. A blank address means the field is not on the form and counts
      ' as success.
      If strCell.Trim.Length = 0 Then Return True
      On Error GoTo L0
      LibAssume(mobjActiveSheet IsNot Nothing, "FillCell: mobjActiveSheet ist leer.")
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      With objTarget.Cells(1, 1)
        ' There are three cases. A cell with no value is written. A non-empty cell is an error
        ' unless strSep is given, in which case the value is appended after the separator. A cell
        ' holding an empty string is overwritten.
        If .Value Is Nothing Then
          .Value = strValue.Trim
        ElseIf .Value.ToString.Length > 0 Then
          If strSep Is Nothing Then
            MessageBox.Show("Zelle '" & strCell & "' ist nicht leer.", "Parametrierfehler",
                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ReleaseComObject(objTarget)
            Return False
          Else
            ' Example: the cell holds " 3000 ", strSep is " " and strValue is "Bern ", so the cell
            ' becomes "3000 Bern".
            .value = .value.ToString.Trim & strSep & strValue.Trim
          End If
        Else
          .value = strValue.Trim
        End If
        ' Bold takes precedence. With both flags set, the cell becomes bold and is not underlined.
        If bold Then
          .font.bold = True
        ElseIf underlined Then
          'Underlining only have effect, if the text is not bold
          .Font.Underline = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleSingle
        End If
      End With
      ReleaseComObject(objTarget)
      Return True
L0:   MessageBox.Show("Fehler beim Füllen der Zelle " & strCell & ": " & CStr(Err.Number) & " - " & Err.Description,
             "Problem mit Excel-Datei", MessageBoxButtons.OK, MessageBoxIcon.Error)
      ReleaseComObject(objTarget)
      Return False
    End Function

    ''' <summary>
    '''  Kreis in Excel-Cell zeichnen
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <remarks>Ich weiss nicht, weshalb die y-Achse spiegelverkehrt erscheint.</remarks>
    Private Function DrawCircle(ByVal strCell As String) As Boolean
      Dim objShapes As Microsoft.Office.Interop.Excel.Shapes
      Dim shpCircle As Microsoft.Office.Interop.Excel.Shape
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range

      ' A blank address means no circle is configured and counts as success.
      If strCell.Trim.Length = 0 Then Return True
      On Error GoTo L0
      LibAssume(mobjActiveSheet IsNot Nothing, "DrawCircle: mobjActiveSheet ist leer.")
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      With objTarget
        Dim sngOffsetX As Single = .Width * 0.1
        Dim sngOffsetY As Single = .Height * 0.1
        Dim sngShapeX As Single = .Left - sngOffsetX
        Dim sngShapeY As Single = .Top - sngOffsetY
        Dim sngShapeWidth As Single = .Width + 2 * sngOffsetX
        Dim sngShapeHeight As Single = .Height + 2 * sngOffsetY

        objShapes = mobjActiveSheet.Shapes
        ' Same geometry as in TestCircle: the cell's width and height plus 20%. The oval
        ' reaches 10% past every edge, so IsCircled finds it again because its box encloses the
        ' merged area.
        shpCircle = objShapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, sngShapeX, sngShapeY, sngShapeWidth, sngShapeHeight)
        shpCircle.Fill.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
      End With
      ReleaseComObject(shpCircle)
      ReleaseComObject(objShapes)
      ReleaseComObject(objTarget)
      Return True
L0:   MessageBox.Show("Fehler: " & CStr(Err.Number) & " - " & Err.Description,
              "Fehler beim Zeichnen des Kreises in der Zelle " & strCell,
              MessageBoxButtons.OK, MessageBoxIcon.Error)
      If Not (shpCircle Is Nothing) Then ReleaseComObject(shpCircle)
      If Not (objShapes Is Nothing) Then ReleaseComObject(objShapes)
      If Not (objTarget Is Nothing) Then ReleaseComObject(objTarget)
      Return False
    End Function

    ''' <summary>
    '''  Prüfen, ob Excel-Cell eingekreist ist
    ''' </summary>
    ''' <param name="strCell">Cell-Adresse von Excel</param>
    ''' <remarks>TRUE, wenn ein Objekt vorhanden ist, dessen vier Eckwerte die mergeArea
    ''' einschliessen</remarks>
    Private Function IsCircled(ByVal strCell As String) As Boolean
      Dim objShapes As Microsoft.Office.Interop.Excel.Shapes
      Dim shpTemp As Microsoft.Office.Interop.Excel.Shape
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range
      Dim blnIsCircled As Boolean

      If strCell.Trim.Length = 0 Then Return False
      On Error GoTo L0
      blnIsCircled = False
      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      Dim l As Single, t As Single, r As Single, b As Single
      With objTarget
        l = CSng(.Left)
        r = CSng(.Left + .Width)
        t = CSng(.Top)
        b = CSng(.Top + .Height)
      End With
      objShapes = mobjActiveSheet.Shapes
      shpTemp = Nothing
      For Each shpTemp In objShapes
        'Hypothese
        Dim blnEinkreisung As Boolean = True

        With shpTemp
          ' Any shape whose bounding box fully encloses the merged area counts as a circle,
          ' whatever its type. Edges that touch exactly still count, because only a strictly
          ' larger Left or Top, or a strictly smaller right or bottom edge, rules a shape out.
          If .Left > l OrElse .Left + .Width < r OrElse .Top > t OrElse .Top + .Height < b Then
            blnEinkreisung = False
          End If
        End With
        If blnEinkreisung Then
          blnIsCircled = True
          Exit For
        End If
      Next
      If Not (shpTemp Is Nothing) Then ReleaseComObject(shpTemp)
      ReleaseComObject(objShapes)
      ReleaseComObject(objTarget)
      Return blnIsCircled
L0:   MessageBox.Show("Fehler: " & CStr(Err.Number) & " - " & Err.Description,
              "Fehler bei Kreisprüfung in der Zelle " & strCell,
              MessageBoxButtons.OK, MessageBoxIcon.Error)
      If Not (shpTemp Is Nothing) Then ReleaseComObject(shpTemp)
      If Not (objShapes Is Nothing) Then ReleaseComObject(objShapes)
      If Not (objTarget Is Nothing) Then ReleaseComObject(objTarget)
      Return False
    End Function

    Private Function IsUnderLined(ByRef strCell As String) As Boolean
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range
      Dim blnTemp As Boolean
      Dim bytTemp As Microsoft.Office.Interop.Excel.XlUnderlineStyle

      ' There is no error handler, so a COM error goes to the caller.
      If strCell Is Nothing OrElse strCell.Trim.Length = 0 Then Return False

      LibAssume(mobjActiveSheet IsNot Nothing, "IsUnderLined: mobjActiveSheet ist leer.")

      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      blnTemp = False
      With objTarget.Cells(1, 1)
        ' Only the first cell of the merged area is looked at. An empty cell never counts as
        ' underlined.
        bytTemp = CType(.font.underline, Microsoft.Office.Interop.Excel.XlUnderlineStyle)
        If Not (.value Is Nothing) AndAlso bytTemp <> Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone Then
          blnTemp = True
        End If
      End With
      ReleaseComObject(objTarget)
      Return blnTemp
    End Function

#End Region ' Methoden zur Excel-Steuerung


    Private Function IsBold(ByRef strCell As String) As Boolean
      Dim objRange As Microsoft.Office.Interop.Excel.Range
      Dim objTarget As Microsoft.Office.Interop.Excel.Range
      Dim blnTemp As Boolean

      If strCell Is Nothing OrElse strCell.Trim.Length = 0 Then Return False

      LibAssume(mobjActiveSheet IsNot Nothing, "IsBold: mobjActiveSheet ist leer.")

      objRange = mobjActiveSheet.Range(strCell)
      objTarget = objRange.MergeArea
      blnTemp = False
      With objTarget.Cells(1, 1)
        ' An empty cell never counts as bold. A COM error goes to the caller.
        If Not (.value Is Nothing) AndAlso CBool(.font.bold) Then
          blnTemp = True
        End If
      End With
      ReleaseComObject(objTarget)
      Return blnTemp
    End Function


#Region "Methoden zum Verein"
    ''' <summary>
    ''' Prüft, ob die Vereins-Werte leer sind.
    ''' </summary>
    ''' <param name="coordVerein">Koordinaten der Vereins-Daten</param>
    ''' <param name="strTeamName">Name des Vereins</param>
    ''' <param name="strTitle">Fenstertitel</param>
    ''' <returns>PropertyObject. RTC-Property enthält den Exit-Code</returns>
    ''' <remarks>
    ''' Wenn Status Abort ist in einem Verein, soll die Prüfung aber nicht abgebrochen werden,
    ''' weil es ja auch noch den zweiten Verein geben kann
    ''' </remarks>
    Private Function TestVerein(ByRef coordVerein As ClsXmlCoordVerein, ByRef strTeamName As String, ByRef strTitle As String) As ClsStatusblock
      Dim objStatus As New ClsStatusblock

      ' With no club coordinates there is nothing to check, and the fresh status is returned.
      If coordVerein Is Nothing Then Return objStatus

      With coordVerein
        ' Each further cell is only checked while the status is still OK, so the first Cancel or
        ' Abort stops the remaining checks of the club.
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Name, "Name von " & strTeamName, strTitle))
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Nummer, "Vereinsnummer von " & strTeamName, strTitle))
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Kategorie, "Kategorie von " & strTeamName, strTitle))
      End With

      Return objStatus
    End Function

    ''' <summary>
    ''' Für eine Liste von Verein-Zellen im Excel die Zellen leeren und beim Sender abmelden.
    ''' </summary>
    Private Function ClearVerein(ByRef coordVerein As ClsXmlCoordVerein) As Boolean
      With coordVerein
        If Not ClearCell(.Name) Then Return False
        If Not ClearCell(.Nummer) Then Return False
        If Not ClearCell(.Kategorie) Then Return False
      End With

      Return True
    End Function

    ''' <summary>
    '''  Excel-Zellen für die Verein-Daten beschreiben
    ''' </summary>
    ''' <param name="coordVerein">Koordinaten der Verein-Zellen</param>
    ''' <param name="dataVerein">Daten der Verein-Zellen</param>
    ''' <returns>Erfolg der Operation</returns>
    ''' <remarks>Die Untergruppen (Verein, Trainer, Betreuer) werden
    ''' einzeln verwendet, weil repetitiv mehrere Spieler abgefragt werden.</remarks>
    Private Function FillVerein(ByRef coordVerein As ClsXmlCoordVerein,
                  ByRef dataVerein As ClsXmlVerein) As Boolean
      With coordVerein
        If Not FillCell(.Name, dataVerein.Name) Then Return False
        If Not FillCell(.Nummer, dataVerein.Nummer) Then Return False
        If Not FillCell(.Kategorie, dataVerein.Kategorie) Then Return False
      End With

      Return True
    End Function

    ''' <summary>
    ''' Daten aus dem Excel-Namensblock auslesen
    ''' </summary>
    ''' <param name="coordVerein">Koordinaten im Excel-File</param>
    ''' <returns>Verdaten in ClsXmlVerein(das Objekt ist nicht NULL)</returns>
    Private Function ImportVerein(ByVal coordVerein As ClsXmlCoordVerein) As ClsXmlVerein
      Dim dataVerein As New ClsXmlVerein

      With dataVerein
        .Name = GetStringValue(coordVerein.Name)
        .Nummer = GetStringValue(coordVerein.Nummer)
        .Kategorie = GetStringValue(coordVerein.Kategorie)
        ImportVerein = dataVerein
      End With
    End Function

#End Region ' Methoden zum Verein

#Region "Methoden zur Person"
    ''' <summary>
    ''' Prüft, ob die Daten-Werte leer sind.
    ''' </summary>
    ''' <param name="coordPerson">Zelle</param>
    ''' <param name="strPerson">Name der Person</param>
    ''' <param name="strTitle">Fenstertitel</param>
    ''' <returns>PropertyObject. RTC-Property enthält den Exit-Code</returns>
    Private Function TestPerson(ByRef coordPerson As ClsXmlCoordPerson, ByRef strPerson As String, ByRef strTitle As String) As ClsStatusblock
      Dim objStatus As New ClsStatusblock

      With coordPerson
        ' The first result replaces the fresh status. The later fields are checked only while it
        ' stays OK.
        objStatus = TestCell(.Name, "Name von " & strPerson, strTitle)
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Strasse, "Strasse von " & strPerson, strTitle))
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Plz, "PLZ von " & strPerson, strTitle))
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Wohnort, "Wohnort von " & strPerson, strTitle))
      End With

      Return objStatus
    End Function

    ''' <summary>
    ''' Für eine Map von Vereinsdaten die Zellen leeren und beim Sender abmelden.
    ''' </summary>
    ''' <param name="coordPerson">Daten-map</param>
    Private Function ClearPerson(ByRef coordPerson As ClsXmlCoordPerson) As Boolean
      With coordPerson
        If Not ClearCell(.Name) Then Return False
        If Not ClearCell(.Strasse) Then Return False
        If Not ClearCell(.Plz) Then Return False
        If Not ClearCell(.Wohnort) Then Return False
      End With
      Return True
    End Function

    ''' <summary>
    ''' Excel-Zellen für eine Personendaten beschreiben
    ''' </summary>
    ''' <param name="nameNotation">Vornamen-Nachnamen-Trennung im Excel File</param>
    ''' <param name="coordPerson">Koordinaten der Personen-Datenk im Excel-File</param>
    ''' <param name="dataPerson">Zelleninhalt der Person-Zellen</param>
    ''' <returns>Erfolg der Operation</returns>
    ''' <remarks>Alle Zeilen für Verein, Trainer und Betreuer können als repetitive
    ''' behandlet werden. Das Excel-Sheet kann mit mehreren Personen ausgefüllt werden</remarks>
    Private Function FillPerson(ByVal nameNotation As EnFormatName, ByRef coordPerson As ClsXmlCoordPerson,
                  ByRef dataPerson As ClsXmlPerson) As Boolean

      With coordPerson
        If Not FillCell(.Name, dataPerson.Name(nameNotation)) Then Return False
        If Not FillCell(.Strasse, dataPerson.Strasse) Then Return False
        If Not FillCell(.Plz, dataPerson.PLZ) Then Return False
        ' Wohnort neu als blank getrennte Zelle, sonst schliessen sich die Zellen zusammen
        If Not FillCell(.Wohnort, dataPerson.Wohnort, strSep:=" ") Then Return False
      End With

      Return True
    End Function

    ''' <summary>
    ''' Daten aus dem Excel-Namensblock auslesen
    ''' </summary>
    ''' <param name="nameNotation">Vorname-Nachnamen-Syntax</param>
    ''' <param name="coordPerson">Koordinaten im Excel-File</param>
    ''' <returns>Verdaten in ClsXmlPerson (das Objekt ist nicht NULL)</returns>
    Private Function ImportPerson(nameNotation As EnFormatName,
                ByRef coordPerson As ClsXmlCoordPerson) As ClsXmlPerson
      Dim dataPerson As New ClsXmlPerson
      Dim strName As String = GetStringValue(coordPerson.Name)

      ' The name cell holds the full name, which is split according to the configured first-name
      ' and last-name order.
      dataPerson.SplittedName(strName, nameNotation)
      dataPerson.Strasse = GetStringValue(coordPerson.Strasse)
      dataPerson.PLZ = GetStringValue(coordPerson.Plz)
      dataPerson.Wohnort = GetStringValue(coordPerson.Wohnort)
      ImportPerson = dataPerson
    End Function

#End Region ' Methoden zur Person

#Region "Methoden zum Spieler"
    ''' <summary>
    ''' Prüft, ob die Spieler Daten leer sind.
    ''' </summary>
    ''' <param name="mForm">Konfiguration</param>
    ''' <param name="coordSpieler">Zelle</param>
    ''' <param name="strTitle">Fenstertitel</param>
    ''' <returns>PropertyObject. RTC-Property enthält den Exit-Code</returns>
    Private Function TestSpieler(ByRef mForm As MainForm,
        ByRef coordSpieler As ClsXmlCoordSpieler, ByRef strTitle As String) As ClsStatusblock
      Dim objStatus As New ClsStatusblock
      Dim strTmp As String

      ' Without coordinates for a player row there is nothing to check, and the fresh status is
      ' returned.
      If coordSpieler Is Nothing Then Return objStatus

      ' The combo box index is cast straight to EnMarkCaptain, so the order of the combo items
      ' must match the enum.
      Dim intMark As EnMarkCaptain = CType(mForm.Cb_Einst_MarkCaptain.SelectedIndex, EnMarkCaptain)
      With coordSpieler
        objStatus.Update(TestCell(.TricotNr, "Trikotnummer", strTitle))
        If objStatus.Rtc = DialogResult.OK Then
          strTmp = "Trikotnummern"
          ' The checked marks mirror FillSpieler. Circle is checked on the number only, bold on
          ' both number and name, and underline on the name only.
          Select Case intMark
            Case EnMarkCaptain.CIRCLED
              objStatus.Update(TestCircle(.TricotNr, strTmp, strTitle))
            Case EnMarkCaptain.BOLD
              objStatus.Update(TestBold(.TricotNr, strTmp, strTitle))
          End Select
        End If
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Name, "Spielername", strTitle))
        If objStatus.Rtc = DialogResult.OK Then
          strTmp = "Spielernamen"
          Select Case intMark
            Case EnMarkCaptain.UNDERLINED
              objStatus.Update(TestUnderLine(.Name, strTmp, strTitle))
            Case EnMarkCaptain.BOLD
              objStatus.Update(TestBold(.Name, strTmp, strTitle))
          End Select
        End If
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Birthday, "Geburtstag von Spieler", strTitle))
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.IDnr, "Passnr. von Spieler", strTitle))
        If objStatus.Rtc = DialogResult.OK Then objStatus.Update(TestCell(.Notes, "Bemerkung von Spieler", strTitle))
      End With

      Return objStatus
    End Function

    ''' <summary>
    ''' Für eine Liste von Spieler-Zellen im Excel die Zellen leeren und beim Sender abmelden.
    ''' </summary>
    ''' <param name="coordSpieler">Eigenschaften map</param>
    Private Function ClearSpieler(ByRef coordSpieler As ClsXmlCoordSpieler) As Boolean
      ' Without coordinates for a player row there is nothing to clear, and this counts as
      ' success.
      If coordSpieler Is Nothing Then Return True

      With coordSpieler
        If Not ClearCell(.TricotNr) Then Return False
        If Not ClearCell(.Name) Then Return False
        If Not ClearCell(.Birthday) Then Return False
        If Not ClearCell(.IDnr) Then Return False
        If Not ClearCell(.Notes) Then Return False
      End With

      Return True
    End Function

    ''' <summary>
    '''  Excel-Zellen für die Spieler beschreiben
    ''' </summary>
    ''' <param name="nameNotation">Name_Notation (Pascal oder Cobol)</param>
    ''' <param name="coordSpieler">Koordinaten der Spieler-Zellen</param>
    ''' <param name="dataSpieler">Daten der Spieler-Zellen</param>
    ''' <returns>Erfolg der Operation</returns>
    ''' <remarks>Die Zeile für einen Trainer und einen Betreuer kann als repetitive
    ''' behandlet werden. Das Excel-Sheet kann mit mehreren Trainern und/oder Betreuern ausgefüllt werden</remarks>
    Private Function FillSpieler(ByVal nameNotation As EnFormatName, ByVal markCaptain As EnMarkCaptain,
                  ByVal markGoalie As EnMarkGoalie, ByRef coordSpieler As ClsXmlCoordSpieler,
                  ByRef dataSpieler As ClsXmlSpieler) As Boolean
      Dim blnUnderline As Boolean, blnBold As Boolean, blnCircled As Boolean

      blnUnderline = False  'Dient der Initialisierung
      blnBold = False : blnCircled = False
      With coordSpieler
        ' Bold marks both number and name, underline marks only the name, and the circle is drawn
        ' around the number after it has been written.
        If dataSpieler.IsCaptain Then
          Select Case markCaptain
            Case EnMarkCaptain.CIRCLED
              blnCircled = True
            Case EnMarkCaptain.UNDERLINED
              blnUnderline = True
            Case EnMarkCaptain.BOLD
              blnBold = True
          End Select
        End If
        If Not FillCell(.TricotNr, dataSpieler.MaskedTricotNumber(True, markCaptain, markGoalie), bold:=blnBold) Then Return False
        If blnCircled Then
          If Not DrawCircle(coordSpieler.TricotNr) Then Return False
        End If
        If Not FillCell(.Name, dataSpieler.Name(nameNotation, markGoalie), blnUnderline, blnBold) Then Return False
        If Not FillCell(.Birthday, dataSpieler.Birthday) Then Return False
        If Not FillCell(.IDnr, dataSpieler.IDnr) Then Return False
        If Not FillCell(.Notes, dataSpieler.Notes) Then Return False
      End With

      Return True
    End Function

    ''' <summary>
    ''' Daten aus dem Excel-Namensblock auslesen
    ''' </summary>
    ''' <param name="nameNotation">Name_Notation (Pascal oder Cobol)</param>
    ''' <param name="markCaptain">Wie zeichnet Mannschaft Captain aus?</param>
    ''' <param name="markGoalie">Maskierung des Goalies</param>
    ''' <param name="coordSpieler">Koordinaten im Excel-File</param>
    ''' <returns>Verdaten in ClsXmlSpieler(  das Objekt ist nicht NULL)</returns>
    Private Function ImportSpieler(ByVal nameNotation As EnFormatName,
                ByVal markCaptain As EnMarkCaptain, ByVal markGoalie As EnMarkGoalie,
                ByRef coordSpieler As ClsXmlCoordSpieler) As ClsXmlSpieler
      Dim dataSpieler As New ClsXmlSpieler
      With dataSpieler
        Dim blnTemp As Boolean

        .IsCaptain = False
        .IsKeeper = False
        .UnMaskedTricotnr(GetStringValue(coordSpieler.TricotNr))
        ' Captain detection does not depend on markCaptain. A circle around the number, a bold
        ' name or an underlined name each sets IsCaptain, checked in that order, and the first hit
        ' skips the rest.
        blnTemp = IsCircled(coordSpieler.TricotNr)
        If Not blnTemp Then blnTemp = IsBold(coordSpieler.Name)
        If Not blnTemp Then blnTemp = IsUnderLined(coordSpieler.Name)
        If blnTemp Then .IsCaptain = True
        .SplittedName(GetStringValue(coordSpieler.Name), nameNotation)
        .Birthday = GetStringValue(coordSpieler.Birthday)
        .IDnr = GetStringValue(coordSpieler.IDnr)
        .Notes = GetStringValue(coordSpieler.Notes)
      End With

      Return dataSpieler
    End Function
#End Region ' Methoden zur Spieler

    ''' <summary>
    ''' Prüfen, ob das Excel Sheet leer ist
    ''' </summary>
    Public Function TestSheet(ByRef xmlExcel As ClsXmlExcel, ByRef mForm As MainForm) As ClsStatusblock
      If xmlExcel Is Nothing Then Throw New ArgumentNullException("xmlExcel")
      If mForm Is Nothing Then Throw New ArgumentNullException("mForm")

      Dim objStatus As New ClsStatusblock
      Dim strTmp As String

      If Not OpenWorkbook(mForm.Txt_Einst_Filename.Text) Then
        objStatus.Rtc = DialogResult.Abort
        objStatus.ErrCount = 1
        Return objStatus
      End If
      mobjAllSheets = mobjWorkbook.Sheets
      ' Unlike ImportTeam, there is no fallback to the first sheet here. An unknown sheet name
      ' raises a COMException to the caller.
      mobjActiveSheet = CType(mobjAllSheets.Item(mForm.Cb_Einst_ExcelSheet.Text), Microsoft.Office.Interop.Excel.Worksheet)
      mobjActiveSheet.Activate()

      ' With one team the messages say "Mannschaft". With two or more they say "Heimmannschaft"
      ' and the guest team is checked as well.
      If LibCvtToInt(mForm.Txt_Einst_TeamCount.Text) = 1 Then
        strTmp = "Mannschaft"
      Else
        strTmp = "Heimmannschaft"
      End If
      objStatus = TestMannschaft(mForm, xmlExcel.CoordTeam_Heim, strTmp)
      ' A Cancel or Abort on the home team skips the guest team.
      If objStatus.Rtc <> DialogResult.OK Then
        Return objStatus
      End If

      If LibCvtToInt(mForm.Txt_Einst_TeamCount.Text) >= 2 Then
        objStatus.Update(TestMannschaft(mForm, xmlExcel.CoordTeam_Gast, "Gastmannschaft"))
      End If
      Return objStatus
    End Function

    ''' <summary>
    ''' Die Felder einer Mannschaft ab Excel auslesen
    ''' </summary>
    ''' <remarks>Mannschaft kann als repetitiv behandelt werden, kann also aus
    ''' mehreren Mannschaften bestehen. Die Zeilen strPlayerFmt, strReserveFmt und strJuniorFmt
    ''' werden zurückgegeben, um die Format-Info nicht komplett als globale Variable führen
    ''' zu müssen</remarks>
    Private Function TestMannschaft(ByRef mForm As MainForm,
          ByRef objCoordTeam As ClsXmlCoordMannschaft, ByVal strTitle As String) As ClsStatusblock
      If mForm Is Nothing Then Throw New ArgumentNullException("mForm")
      If objCoordTeam Is Nothing Then Throw New ArgumentNullException("objCoordTeam")
      If strTitle Is Nothing Then Throw New ArgumentNullException("strTitle")

      Dim objStatus As New ClsStatusblock
      Dim intSpielerZeilen As Integer, intReservenZeilen As Integer
      Dim i As Integer
      Dim objCoords As ClsXmlCoordSpieler

      objStatus.Update(TestVerein(objCoordTeam.CoordVerein, "Mannschaft", strTitle))
      If objStatus.Rtc <> DialogResult.OK Then Return objStatus
      objStatus.Update(TestPerson(objCoordTeam.CoordTrainer, "Trainer", strTitle))
      If objStatus.Rtc <> DialogResult.OK Then Return objStatus
      objStatus.Update(TestPerson(objCoordTeam.CoordBetreuer, "Betreuer", strTitle))
      If objStatus.Rtc <> DialogResult.OK Then Return objStatus

      intSpielerZeilen = LibCvtToInt(mForm.Txt_Einst_AnzSpieler.Text)
      For i = 1 To intSpielerZeilen
        ' Row i uses offset i - 1 from the first player row, so row 1 is CoordSpieler1 itself.
        objCoords = ClsXmlCoordMannschaft.PlayerCoords(objCoordTeam.CoordSpieler1, i - 1)
        objStatus.Update(TestSpieler(mForm, objCoords, strTitle))
        If objStatus.Rtc <> DialogResult.OK Then Return objStatus
      Next
      intReservenZeilen = LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
      For i = 1 To intReservenZeilen
        objCoords = ClsXmlCoordMannschaft.PlayerCoords(objCoordTeam.CoordReserve1, i - 1)
        objStatus.Update(TestSpieler(mForm, objCoords, strTitle))
        If objStatus.Rtc <> DialogResult.OK Then Return objStatus
      Next

      Return objStatus
    End Function

    ''' <summary>
    '''  Excel-Sheet mit den gelesenen Werten dynamisch ausfüllen
    ''' </summary>
    ''' <returns>Erfolg der Operation</returns>
    ''' <remarks>Hauptprogramm zum Ausfüllen des Excel</remarks>
    Public Function FillSheet(ByRef xmlExcel As ClsXmlExcel, ByRef xmlHeim As ClsXmlMannschaft,
                 ByRef xmlGast As ClsXmlMannschaft, ByRef mForm As MainForm) As Boolean
      If xmlExcel Is Nothing Then Throw New ArgumentNullException("xmlExcel")
      If xmlHeim Is Nothing Then Throw New ArgumentNullException("xmlHeim")
      If xmlGast Is Nothing Then Throw New ArgumentNullException("xmlGast")
      If mForm Is Nothing Then Throw New ArgumentNullException("mForm")

      Dim strErrmsg As String

      If Not OpenWorkbook(mForm.Txt_Einst_Filename.Text) Then Return False
      ' After TestSheet the sheet reference is still set and is reused here. The lookup by name
      ' only runs when FillSheet is called without a prior TestSheet.
      If (mobjActiveSheet Is Nothing) Then
        mobjActiveSheet = DirectCast(mobjWorkbook.Sheets(mForm.Cb_Einst_ExcelSheet.Text),
                             Microsoft.Office.Interop.Excel.Worksheet)
        mobjActiveSheet.Activate()
      End If
      ' The sheet in use must be the one selected in the settings. A reused reference from an
      ' earlier call for another sheet would break this rule.
      LibAssume(mobjActiveSheet.Name = mForm.Cb_Einst_ExcelSheet.Text, "FillSheet: Falsches Tabellenblatt")

      strErrmsg = ""
      If Not FillMannschaft(mForm, xmlExcel.CoordTeam_Heim, xmlHeim) Then
        strErrmsg = "Fehler beim Ausfüllen des Formulars." & vbCrLf & "Bitte Excel-Einstellungen überprüfen."
      End If
      ' The guest team is only filled when the home team succeeded and at least two teams are
      ' configured. xmlGast must not be Nothing even with one team.
      If (strErrmsg.Length = 0) AndAlso (LibCvtToInt(mForm.Txt_Einst_TeamCount.Text) >= 2) Then
        If Not FillMannschaft(mForm, xmlExcel.CoordTeam_Gast, xmlGast) Then
          strErrmsg = "Fehler beim Ausfüllen des Formulars." & vbCrLf & "Bitte Excel-Einstellungen überprüfen."
        End If
      End If
      If strErrmsg.Length > 0 Then
        MessageBox.Show("Fehler beim Ausfüllen des Formulars." & vbCrLf &
              "Bitte Excel-Einstellungen überprüfen.")
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    '''  Suche nach Exceldaten, dynamisch weitersuchen, wenn ein Verein gefunden wurde
    ''' </summary>
    ''' <param name="mForm">Konfiguration</param>
    ''' <param name="objCoordTeam">Coord-Maps</param>
    ''' <param name="objTeam">Dataset</param>
    ''' <returns>Erfolg der Operation</returns>
    ''' <remarks>Ein Verein liegt im Sheet vor, wenn Name Verein vorliegt</remarks>
    Private Function FillMannschaft(ByRef mForm As MainForm,
         ByRef objCoordTeam As ClsXmlCoordMannschaft,
         ByRef objTeam As ClsXmlMannschaft) As Boolean
      If mForm Is Nothing Then Throw New ArgumentNullException("mForm")
      If objCoordTeam Is Nothing Then Throw New ArgumentNullException("objCoordTeam")
      If objTeam Is Nothing Then Throw New ArgumentNullException("objTeam")

      Dim i As Integer
      Dim intZeilen As Integer

      With objCoordTeam
        ' Each block is cleared before it is filled. ClearCell refuses any cell that already has
        ' content, so a form that is already filled stops the export before anything is written
        ' into it.
        If Not ClearVerein(.CoordVerein) Then Return False
        If Not FillVerein(.CoordVerein, objTeam.Verein) Then Return False
        If Not ClearPerson(.CoordTrainer) Then Return False
        If Not FillPerson(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName), .CoordTrainer, objTeam.Trainer) Then Return False
        If Not ClearPerson(.CoordBetreuer) Then Return False
        If Not FillPerson(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName), .CoordBetreuer, objTeam.Betreuer) Then Return False
        intZeilen = LibCvtToInt(mForm.Txt_Einst_AnzSpieler.Text)
        For i = 1 To intZeilen
          If Not ClearSpieler(ClsXmlCoordMannschaft.PlayerCoords(.CoordSpieler1, i - 1)) Then Return False
        Next

        Dim colSpieler As New ClsSpielerliste
        For i = 1 To objTeam.PlayerCount
          Dim objSpieler As ClsXmlSpieler = objTeam(i - 1)
          ' Only players flagged as start players go into the start rows. Empty entries are
          ' skipped.
          If objSpieler IsNot Nothing AndAlso objSpieler.IsStartPlayer Then colSpieler.Add(objSpieler)
        Next

        intZeilen = LibCvtToInt(mForm.Txt_Einst_AnzSpieler.Text)
        If colSpieler.PlayerCount > intZeilen Then
          ' Es ist nicht die Aufgabe der Export-Klasse zu entscheiden, ob der Benutzer zu viele Spieler gewählt hat
          MessageBox.Show("Es können maximal " & CStr(intZeilen) & " Spieler gemeldet werden.", objTeam.Verein.Name)
        Else
          intZeilen = colSpieler.PlayerCount
        End If

        ' Only the first intZeilen players are written. intZeilen is the number of configured rows
        ' when the list is too long, and otherwise the number of players. Example: 14 start
        ' players and 12 rows show the warning, fill rows 1 to 12 and leave players 13 and 14 out
        ' of the form.
        For i = 1 To intZeilen
          Dim objCoords As ClsXmlCoordSpieler = ClsXmlCoordMannschaft.PlayerCoords(.CoordSpieler1, i - 1)
          Dim dOut As ClsXmlSpieler = colSpieler(i - 1)
          If dOut IsNot Nothing Then
            If Not FillSpieler(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName),
                         CType(mForm.Cb_Einst_MarkCaptain.SelectedIndex, EnMarkCaptain),
                         CType(mForm.Cb_Einst_MarkGoalie.SelectedIndex, EnMarkGoalie),
                         objCoords,
                         dOut) Then
              Return False
            End If
          End If
        Next

        intZeilen = LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
        For i = 1 To intZeilen
          If Not ClearSpieler(ClsXmlCoordMannschaft.PlayerCoords(.CoordReserve1, i - 1)) Then Return False
        Next

        ' Zunächst Reservespieler ermitteln
        colSpieler = New ClsSpielerliste
        For i = 1 To objTeam.PlayerCount
          Dim objSpieler As ClsXmlSpieler = objTeam(i - 1)
          ' Only players flagged as substitutes go into the reserve rows. Empty entries are
          ' skipped.
          If objSpieler IsNot Nothing AndAlso objSpieler.IsSubstitude Then colSpieler.Add(objSpieler)
        Next

        intZeilen = LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
        If colSpieler.PlayerCount > intZeilen Then
          ' Es ist nicht die Aufgabe der Export-Klasse zu entscheiden, ob der Benutzer zu viele Spieler gewählt hat
          If intZeilen = 0 Then
            MessageBox.Show("Es werden keine Reservespieler berücksichtigt.", objTeam.Verein.Name)
          Else
            MessageBox.Show("Es können maximal " & CStr(intZeilen) & " Reservespieler gemeldet werden.", objTeam.Verein.Name)
          End If
        Else
          ' Fewer reserves than rows: only that many rows are filled, and the remaining cleared
          ' rows stay empty.
          intZeilen = colSpieler.PlayerCount
        End If

        For i = 1 To intZeilen
          Dim objCoords As ClsXmlCoordSpieler = ClsXmlCoordMannschaft.PlayerCoords(.CoordReserve1, i - 1)
          Dim dOut As ClsXmlSpieler = colSpieler(i - 1)
          If dOut IsNot Nothing Then
            If Not FillSpieler(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName),
                         CType(mForm.Cb_Einst_MarkCaptain.SelectedIndex, EnMarkCaptain),
                         CType(mForm.Cb_Einst_MarkGoalie.SelectedIndex, EnMarkGoalie),
                         objCoords,
                         dOut) Then
              Return False
            End If
          End If
        Next
      End With
      Return True
    End Function

    ''' <summary>
    '''  Namen aller Excel-Tabellenblätter ermitteln
    ''' </summary>
    ''' <param name="strFilename">Dateipfad von Excel-Datei</param>
    ''' <returns>Liste aller Namen</returns>
    Public Function SheetNames(ByRef strFilename As String) As Collections.ArrayList
      If strFilename Is Nothing Then Throw New ArgumentNullException("strFilename")
      Dim colNameList As New Collections.ArrayList
      Dim i As Integer
      Dim intCount As Integer

      ' On failure the list is returned empty.
      If Not OpenWorkbook(strFilename) Then
        MessageBox.Show("Fehler beim Öffnen der Excel-Datei " & strFilename)
        Return colNameList
      End If
      mobjAllSheets = mobjWorkbook.Sheets
      intCount = mobjAllSheets.Count
      ' Sheets are numbered from 1 in Excel.
      For i = 1 To intCount
        ' A chart sheet is no worksheet and is left out of the list.
        mobjActiveSheet = TryCast(mobjAllSheets(i), Microsoft.Office.Interop.Excel.Worksheet)
        If mobjActiveSheet IsNot Nothing Then colNameList.Add(mobjActiveSheet.Name)
      Next

      ' Closing here quits Excel, so a later call starts a new instance.
      CloseWorkbook(False, False, "")
      Return colNameList
    End Function

    ''' <summary>
    ''' Namensblock aus Excel-Datei als Team importieren
    ''' </summary>
    ''' <param name="coordTeam">Coord-Maps</param>
    ''' <param name="dataTeam">Dataset</param>
    ''' <returns>Success</returns>
    ''' <remarks>Wenn der eingestellte Worksheet-Name vorhanden ist, muss dieser verwendet werden</remarks>
    Public Function ImportTeam(ByVal strFile As String, ByRef coordTeam As ClsXmlCoordMannschaft,
                   ByRef dataTeam As ClsXmlMannschaft, ByRef mForm As MainForm) As Boolean
      If Not OpenWorkbook(strFile) Then Return False

      Dim blnRtc As Boolean = True

      mobjAllSheets = mobjWorkbook.Sheets
      Try
        mobjActiveSheet = CType(mobjAllSheets.Item(mForm.Cb_Einst_ExcelSheet.Text), Microsoft.Office.Interop.Excel.Worksheet)
      Catch ex As System.Runtime.InteropServices.COMException
        If MessageBox.Show("Tabellenblatt """ & mForm.Cb_Einst_ExcelSheet.Text & """ ist nicht vorhanden." & vbCrLf &
               " Es wird versucht, aus dem ersten Tabellenblatt zu lesen.", "Konfigurationsproblem", MessageBoxButtons.OKCancel,
               MessageBoxIcon.Exclamation) = DialogResult.OK Then
          Try
            ' Only reached when the user confirms with OK. Cancel makes the import return False
            ' without reading anything.
            mobjActiveSheet = CType(mobjAllSheets.Item(1), Microsoft.Office.Interop.Excel.Worksheet)
          Catch exi As System.Runtime.InteropServices.COMException
            MessageBox.Show("Lesen aus erstem Tabellenblatt ist gescheitert: " & exi.Message, "Konfigurationsproblem",
                  MessageBoxButtons.OK, MessageBoxIcon.Error)

            mobjActiveSheet = Nothing
            blnRtc = False
          End Try
        Else
          blnRtc = False
        End If
      End Try
      ' Without a usable sheet, dataTeam is left untouched.
      If mobjActiveSheet IsNot Nothing Then
        mobjActiveSheet.Activate()

        ' Nur bei gültigem Worksheet-Name den Import von Multiteam durchführen
        blnRtc = ImportTeamData(mForm, coordTeam, dataTeam)
      End If

      ' The workbook is always closed without saving, and Excel is quit.
      CloseWorkbook(False, False, "")
      Return blnRtc
    End Function

    ''' <summary>
    '''  Player aus Excel-Datei als Team importieren
    ''' </summary>
    ''' <param name="mForm">Konfiguration</param>
    ''' <param name="coordTeam">Coord-Maps</param>
    ''' <param name="dataTeam">Dataset</param>
    Private Function ImportTeamData(ByRef mForm As MainForm, ByRef coordTeam As ClsXmlCoordMannschaft,
                    ByRef dataTeam As ClsXmlMannschaft) As Boolean
      ' Verein
      dataTeam.Verein = ImportVerein(coordTeam.CoordVerein)
      ' Trainer
      dataTeam.Trainer = ImportPerson(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName), coordTeam.CoordTrainer)
      ' Betreuer
      dataTeam.Betreuer = ImportPerson(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName), coordTeam.CoordBetreuer)

      ' The import replaces the player list and does not add to it.
      dataTeam.PlayerList.Clear()
      Dim intRecId As Integer = 0
      Dim intSpielerzeilen As Integer = LibCvtToInt(mForm.Txt_Einst_AnzSpieler.Text)
      For i As Integer = 1 To intSpielerzeilen
        Dim xmlCoordSpieler As ClsXmlCoordSpieler = ClsXmlCoordMannschaft.PlayerCoords(coordTeam.CoordSpieler1, i - 1)
        Dim xmlSpieler As ClsXmlSpieler = ImportSpieler(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName),
                                        CType(mForm.Cb_Einst_MarkCaptain.SelectedIndex, EnMarkCaptain),
                                        CType(mForm.Cb_Einst_MarkGoalie.SelectedIndex, EnMarkGoalie), xmlCoordSpieler)
        ' A row becomes a player only if the number or either name part is non-empty, so blank
        ' rows between filled ones create no record.
        If xmlSpieler.TricotNr.Length > 0 OrElse xmlSpieler.Vorname.Length > 0 OrElse xmlSpieler.Nachname.Length > 0 Then
          ' RecordId counts on across start and reserve rows. Example: two filled start rows and
          ' one filled reserve row get ids 1, 2 and 3.
          intRecId += 1
          xmlSpieler.RecordId = intRecId
          xmlSpieler.IsStartPlayer = True
          dataTeam.PlayerList.Add(xmlSpieler)
        End If
      Next i

      intSpielerzeilen = LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
      For i As Integer = 1 To intSpielerzeilen
        Dim xmlCoordSpieler As ClsXmlCoordSpieler = ClsXmlCoordMannschaft.PlayerCoords(coordTeam.CoordReserve1, i - 1)
        Dim xmlSpieler As ClsXmlSpieler = ImportSpieler(CType(mForm.Cb_Einst_Spielernamen.SelectedIndex, EnFormatName),
                                        CType(mForm.Cb_Einst_MarkCaptain.SelectedIndex, EnMarkCaptain),
                                        CType(mForm.Cb_Einst_MarkGoalie.SelectedIndex, EnMarkGoalie), xmlCoordSpieler)
        If xmlSpieler.TricotNr.Length > 0 OrElse xmlSpieler.Vorname.Length > 0 OrElse xmlSpieler.Nachname.Length > 0 Then
          intRecId += 1
          xmlSpieler.RecordId = intRecId
          xmlSpieler.IsSubstitude = True
          dataTeam.PlayerList.Add(xmlSpieler)
        End If
      Next i

      Return True
    End Function

    Public Shared Sub ReleaseExcel()
      If mAppExcel Is Nothing Then Exit Sub
      ' Reaching this with a live instance is reported through LibAssume. The reference is
      ' released anyway.
      LibAssume(False, "ReleaseExcel: mappExcel ist nicht leer.")
      ReleaseComObject(mAppExcel)
    End Sub

End Class
