' Stand-in for Microsoft Excel's automation interface (Microsoft.Office.Interop.Excel) as the
' program calls it: not Excel itself. ClosedXML does the work on .xlsx files, a workbook is
' worked on as an in-memory copy of its file, and the printer is standard output. Drawn shapes
' stay with the open workbook only: SaveAs does not write them.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlUnderlineStyle
        xlUnderlineStyleNone = -4142
        xlUnderlineStyleSingle = 2
    End Enum

    ''' <summary>Made by CreateObject("Excel.Application").</summary>
    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>Closes every open workbook without saving.</summary>
        Public Sub Quit()
            For Each objBook As Workbook In Workbooks.mcolBooks.ToArray()
                objBook.Close(False)
            Next
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Friend ReadOnly mcolBooks As New List(Of Workbook)

        Public Function Open(Filename As String) As Workbook
            Dim objBook As New Workbook(Me, Filename)
            mcolBooks.Add(objBook)
            Return objBook
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mcolBooks.GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly mobjBooks As Workbooks
        Private ReadOnly mobjBook As XLWorkbook
        Friend mobjActiveSheet As Worksheet

        Public ReadOnly Property FullName As String
        Public ReadOnly Property Sheets As Sheets

        Friend Sub New(objBooks As Workbooks, strFile As String)
            mobjBooks = objBooks
            FullName = strFile
            mobjBook = New XLWorkbook(New MemoryStream(File.ReadAllBytes(strFile)))
            Sheets = New Sheets(Me, mobjBook)
            mobjActiveSheet = Sheets(1)
        End Sub

        ''' <summary>
        ''' An empty body: unlike Excel, which makes this the active workbook, this stub changes
        ''' nothing.
        ''' </summary>
        Public Sub Activate()
        End Sub

        ''' <summary>Prints the filled cells of the active sheet: address and text.</summary>
        Public Sub PrintOut()
            For Each objCell As IXLCell In mobjActiveSheet.mobjSheet.CellsUsed()
                Console.WriteLine(objCell.Address.ToStringRelative() & vbTab & objCell.GetFormattedString())
            Next
        End Sub

        ''' <summary>
        ''' FullName keeps the path that was opened, unlike Excel, where SaveAs makes the workbook
        ''' refer to the new file from then on.
        ''' </summary>
        Public Sub SaveAs(Filename As String)
            mobjBook.SaveAs(Filename)
        End Sub

        ''' <summary>Closes without saving: the program only ever closes that way.</summary>
        Public Sub Close(SaveChanges As Boolean)
            mobjBook.Dispose()
            mobjBooks.mcolBooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly mcolSheets As New List(Of Worksheet)

        Friend Sub New(objBook As Workbook, objXlBook As XLWorkbook)
            For Each objSheet As IXLWorksheet In objXlBook.Worksheets
                mcolSheets.Add(New Worksheet(objBook, objSheet))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mcolSheets.Count
            End Get
        End Property

        ''' <summary>By number from 1 or by name; an unknown one throws, as Excel does.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Dim objSheet As Worksheet = Nothing
                If TypeOf Index Is String Then
                    objSheet = mcolSheets.Find(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                ElseIf CInt(Index) >= 1 AndAlso CInt(Index) <= mcolSheets.Count Then
                    objSheet = mcolSheets(CInt(Index) - 1)
                End If
                If objSheet Is Nothing Then Throw New COMException("Index außerhalb des gültigen Bereichs", &H8002000B)
                Return objSheet
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly mobjBook As Workbook
        Friend ReadOnly mobjSheet As IXLWorksheet

        Public ReadOnly Property Shapes As New Shapes

        Friend Sub New(objBook As Workbook, objSheet As IXLWorksheet)
            mobjBook = objBook
            mobjSheet = objSheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mobjSheet.Name
            End Get
        End Property

        Public Sub Activate()
            mobjBook.mobjActiveSheet = Me
        End Sub

        Public ReadOnly Property Range(Cell1 As String) As Range
            Get
                Return New Range(mobjSheet.Range(Cell1))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly mobjRange As IXLRange

        Friend Sub New(objRange As IXLRange)
            mobjRange = objRange
        End Sub

        ''' <summary>The merged area that holds the first cell, or the range itself.</summary>
        Public ReadOnly Property MergeArea As Range
            Get
                Dim objMerged As IXLRange = mobjRange.FirstCell().MergedRange()
                If objMerged Is Nothing Then Return Me
                Return New Range(objMerged)
            End Get
        End Property

        Public ReadOnly Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Range
            Get
                Return New Range(mobjRange.Cell(RowIndex, ColumnIndex).AsRange())
            End Get
        End Property

        ''' <summary>The first cell's value, Nothing when it is empty; "" or Nothing empties the range.</summary>
        Public Property Value As Object
            Get
                ' Excel gives a two-dimensional array for a range of more than one cell; this stub
                ' always reads the first cell alone.
                Dim objValue As XLCellValue = mobjRange.FirstCell().Value
                Select Case objValue.Type
                    Case XLDataType.Blank
                        Return Nothing
                    Case XLDataType.Number
                        Return objValue.GetNumber()
                    Case XLDataType.Boolean
                        Return objValue.GetBoolean()
                    Case XLDataType.DateTime
                        Return objValue.GetDateTime()
                    Case Else
                        Return objValue.ToString()
                End Select
            End Get
            Set(value As Object)
                For Each objCell As IXLCell In mobjRange.Cells()
                    If CStr(value) = "" Then
                        objCell.Value = Blank.Value
                    Else
                        ' Every value is stored as text, so a number written here reads back as a
                        ' String; Excel stores a number given as a number, and also turns a
                        ' numeric string into one.
                        objCell.Value = CStr(value)
                    End If
                Next
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(mobjRange)
            End Get
        End Property

        ' Positions in points: a column of width w (characters) is (7 w + 5) pixels of 3/4 point.
        Public ReadOnly Property Left As Double
            Get
                Return ColumnPoints(1, mobjRange.RangeAddress.FirstAddress.ColumnNumber - 1)
            End Get
        End Property

        Public ReadOnly Property Top As Double
            Get
                Return RowPoints(1, mobjRange.RangeAddress.FirstAddress.RowNumber - 1)
            End Get
        End Property

        Public ReadOnly Property Width As Double
            Get
                Return ColumnPoints(mobjRange.RangeAddress.FirstAddress.ColumnNumber, mobjRange.RangeAddress.LastAddress.ColumnNumber)
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                Return RowPoints(mobjRange.RangeAddress.FirstAddress.RowNumber, mobjRange.RangeAddress.LastAddress.RowNumber)
            End Get
        End Property

        Private Function ColumnPoints(intFrom As Integer, intTo As Integer) As Double
            Dim dblSum As Double = 0
            For i As Integer = intFrom To intTo
                dblSum += (mobjRange.Worksheet.Column(i).Width * 7 + 5) * 0.75
            Next
            Return dblSum
        End Function

        Private Function RowPoints(intFrom As Integer, intTo As Integer) As Double
            Dim dblSum As Double = 0
            For i As Integer = intFrom To intTo
                dblSum += mobjRange.Worksheet.Row(i).Height
            Next
            Return dblSum
        End Function
    End Class

    ''' <summary>Reads the first cell's font, sets the whole range's.</summary>
    Public Class Font
        Private ReadOnly mobjRange As IXLRange

        Friend Sub New(objRange As IXLRange)
            mobjRange = objRange
        End Sub

        Public Property Bold As Boolean
            Get
                ' Excel gives Null when the cells of the range differ in boldness; this stub never
                ' does.
                Return mobjRange.FirstCell().Style.Font.Bold
            End Get
            Set(value As Boolean)
                mobjRange.Style.Font.Bold = value
            End Set
        End Property

        Public Property Underline As XlUnderlineStyle
            Get
                ' Any underline but none, double for example, reads as single here; Excel reports
                ' the style that is set.
                If mobjRange.FirstCell().Style.Font.Underline = XLFontUnderlineValues.None Then Return XlUnderlineStyle.xlUnderlineStyleNone
                Return XlUnderlineStyle.xlUnderlineStyleSingle
            End Get
            Set(value As XlUnderlineStyle)
                If value = XlUnderlineStyle.xlUnderlineStyleNone Then
                    mobjRange.Style.Font.Underline = XLFontUnderlineValues.None
                Else
                    mobjRange.Style.Font.Underline = XLFontUnderlineValues.Single
                End If
            End Set
        End Property
    End Class

    ''' <summary>The sheet's drawn shapes, kept in memory with the open workbook.</summary>
    Public Class Shapes
        Implements IEnumerable

        Private ReadOnly mcolShapes As New List(Of Shape)

        ''' <summary>
        ''' Type is ignored and not kept, so every shape is alike here; Excel draws and remembers
        ''' the type asked for.
        ''' </summary>
        Public Function AddShape(Type As MsoAutoShapeType, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Dim objShape As New Shape With {.Left = Left, .Top = Top, .Width = Width, .Height = Height, .mcolOwner = mcolShapes}
            mcolShapes.Add(objShape)
            Return objShape
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mcolShapes.GetEnumerator()
        End Function
    End Class

    Public Class Shape
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public ReadOnly Property Fill As New FillFormat
        Friend mcolOwner As List(Of Shape)

        Public Sub Delete()
            mcolOwner.Remove(Me)
        End Sub
    End Class

    Public Class FillFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
    End Class

End Namespace
