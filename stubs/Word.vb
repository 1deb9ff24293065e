' Stand-in for Microsoft Word's automation interface (Microsoft.Office.Interop.Word) as the
' program calls it: not Word itself. DocumentFormat.OpenXml does the work on .docx files, a
' document is worked on as an in-memory copy of its file, and the printer is standard output.
' A bookmark's range is the runs between its start and end; an oval drawn at a range is a VML
' oval in a run of that range, so it is saved with the document.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports Microsoft.Office.Core
Imports V = DocumentFormat.OpenXml.Vml
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Microsoft.Office.Interop.Word

    Public Enum WdAlertLevel
        wdAlertsNone = 0
        wdAlertsAll = -1
    End Enum

    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
    End Enum

    Public Enum WdUnderline
        wdUnderlineNone = 0
        wdUnderlineSingle = 1
    End Enum

    ''' <summary>Made by CreateObject("Word.Application").</summary>
    <ProgId("Word.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public Property DisplayAlerts As WdAlertLevel = WdAlertLevel.wdAlertsAll
        Public ReadOnly Property Documents As New Documents

        ''' <summary>Closes every open document without saving.</summary>
        Public Sub Quit()
            For Each objDoc As Document In Documents.mcolDocs.ToArray()
                objDoc.Close(WdSaveOptions.wdDoNotSaveChanges)
            Next
        End Sub
    End Class

    Public Class Documents
        Implements IEnumerable

        Friend ReadOnly mcolDocs As New List(Of Document)

        Public Function Open(FileName As String) As Document
            Dim objDoc As New Document(Me, FileName)
            mcolDocs.Add(objDoc)
            Return objDoc
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mcolDocs.GetEnumerator()
        End Function
    End Class

    Public Class Document
        Private ReadOnly mobjDocs As Documents
        Private ReadOnly mobjPackage As WordprocessingDocument
        Friend ReadOnly mobjBody As W.Body

        Public ReadOnly Property FullName As String
        Public ReadOnly Property Bookmarks As Bookmarks
        Public ReadOnly Property Shapes As New Shapes

        Friend Sub New(objDocs As Documents, strFile As String)
            Dim objStream As New MemoryStream()
            Dim bytFile As Byte() = File.ReadAllBytes(strFile)
            objStream.Write(bytFile, 0, bytFile.Length)
            mobjDocs = objDocs
            FullName = strFile
            mobjPackage = WordprocessingDocument.Open(objStream, True)
            mobjBody = mobjPackage.MainDocumentPart.Document.Body
            Bookmarks = New Bookmarks(mobjBody)
        End Sub

        ''' <summary>
        ''' An empty body: unlike Word, which makes this the active document, this stub changes
        ''' nothing.
        ''' </summary>
        Public Sub Activate()
        End Sub

        ''' <summary>Prints the document's text, a line for each paragraph.</summary>
        Public Sub PrintOut()
            For Each objPara As W.Paragraph In mobjBody.Descendants(Of W.Paragraph)()
                Console.WriteLine(objPara.InnerText)
            Next
        End Sub

        ''' <summary>
        ''' FullName keeps the path that was opened, unlike Word, where SaveAs makes the document
        ''' refer to the new file.
        ''' </summary>
        Public Sub SaveAs(FileName As String)
            mobjPackage.Clone(FileName).Dispose()
        End Sub

        ''' <summary>
        ''' SaveChanges is ignored and nothing is written; Word saves first when told to.
        ''' </summary>
        Public Sub Close(SaveChanges As WdSaveOptions)
            mobjPackage.Dispose()
            mobjDocs.mcolDocs.Remove(Me)
        End Sub
    End Class

    ''' <summary>The bookmarks of the main text, by name (as in Word, in any case).</summary>
    Public Class Bookmarks
        Private ReadOnly mobjBody As W.Body

        Friend Sub New(objBody As W.Body)
            mobjBody = objBody
        End Sub

        Private Function FindStart(strName As String) As W.BookmarkStart
            Return mobjBody.Descendants(Of W.BookmarkStart)().FirstOrDefault(
                Function(b) String.Equals(b.Name?.Value, strName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Exists(Name As String) As Boolean
            Return FindStart(Name) IsNot Nothing
        End Function

        ''' <summary>
        ''' Only a name is accepted; Word also takes a position number.
        ''' </summary>
        Public Function Item(Index As String) As Bookmark
            Dim objStart As W.BookmarkStart = FindStart(Index)
            If objStart Is Nothing Then Throw New COMException("Das angeforderte Element der Auflistung ist nicht vorhanden.", &H800A1735)
            Return New Bookmark(mobjBody, objStart)
        End Function

        ''' <summary>Puts the bookmark around the range; an older one of that name goes.</summary>
        Public Function Add(Name As String, Range As Range) As Bookmark
            ' Any name is accepted; Word raises an error for one that is not a valid bookmark
            ' name.
            Dim objOld As W.BookmarkStart = FindStart(Name)
            If objOld IsNot Nothing Then
                Bookmark.FindEnd(mobjBody, objOld)?.Remove()
                objOld.Remove()
            End If
            Dim intId As Integer = 0
            For Each objMark As W.BookmarkStart In mobjBody.Descendants(Of W.BookmarkStart)()
                intId = System.Math.Max(intId, CInt(objMark.Id.Value) + 1)
            Next
            Dim objStart As New W.BookmarkStart With {.Name = Name, .Id = CStr(intId)}
            Range.mcolRuns.First().InsertBeforeSelf(objStart)
            Range.mcolRuns.Last().InsertAfterSelf(New W.BookmarkEnd With {.Id = CStr(intId)})
            Return New Bookmark(mobjBody, objStart)
        End Function
    End Class

    Public Class Bookmark
        Private ReadOnly mobjBody As W.Body
        Private ReadOnly mobjStart As W.BookmarkStart

        Friend Sub New(objBody As W.Body, objStart As W.BookmarkStart)
            mobjBody = objBody
            mobjStart = objStart
        End Sub

        Friend Shared Function FindEnd(objBody As W.Body, objStart As W.BookmarkStart) As W.BookmarkEnd
            Return objBody.Descendants(Of W.BookmarkEnd)().FirstOrDefault(Function(e) e.Id.Value = objStart.Id.Value)
        End Function

        ''' <summary>The runs between start and end; an empty bookmark gets an empty run.</summary>
        Public ReadOnly Property Range As Range
            Get
                Dim objEnd As W.BookmarkEnd = FindEnd(mobjBody, mobjStart)
                Dim colRuns As New List(Of W.Run)
                Dim blnInside As Boolean = False
                For Each objElement As OpenXmlElement In mobjBody.Descendants()
                    If objElement Is mobjStart Then
                        blnInside = True
                    ElseIf objElement Is objEnd Then
                        Exit For
                    ElseIf blnInside AndAlso TypeOf objElement Is W.Run AndAlso Not objElement.Ancestors(Of W.Run)().Any() Then
                        colRuns.Add(DirectCast(objElement, W.Run))
                    End If
                Next
                If colRuns.Count = 0 Then
                    colRuns.Add(mobjStart.InsertAfterSelf(New W.Run()))
                End If
                Return New Range(colRuns, mobjStart, objEnd)
            End Get
        End Property
    End Class

    Public Class Range
        Friend mcolRuns As List(Of W.Run)
        Private mobjStart As W.BookmarkStart
        Private mobjEnd As W.BookmarkEnd

        Friend Sub New(colRuns As List(Of W.Run), objStart As W.BookmarkStart, objEnd As W.BookmarkEnd)
            mcolRuns = colRuns
            mobjStart = objStart
            mobjEnd = objEnd
        End Sub

        Private ReadOnly Property TextRuns As IEnumerable(Of W.Run)
            Get
                Return mcolRuns.Where(Function(r) r.Elements(Of W.Text)().Any())
            End Get
        End Property

        ''' <summary>Set: one run with the first run's format replaces the runs (and their
        ''' shapes); as in Word, the bookmark the range came from goes.</summary>
        Public Property Text As String
            Get
                Return String.Concat(mcolRuns.Select(Function(r) String.Concat(r.Elements(Of W.Text)().Select(Function(t) t.Text))))
            End Get
            Set(value As String)
                ' The whole value goes into one text element, so a carriage return in it does not
                ' start a new paragraph as it does in Word.
                Dim objRun As New W.Run(New W.Text(value) With {.Space = SpaceProcessingModeValues.Preserve})
                Dim objFirst As W.Run = If(TextRuns.FirstOrDefault(), mcolRuns(0))
                If objFirst.RunProperties IsNot Nothing Then
                    objRun.RunProperties = DirectCast(objFirst.RunProperties.CloneNode(True), W.RunProperties)
                End If
                mcolRuns(0).InsertBeforeSelf(objRun)
                mcolRuns.ForEach(Sub(r) r.Remove())
                mcolRuns = New List(Of W.Run) From {objRun}
                mobjStart?.Remove()
                mobjEnd?.Remove()
                mobjStart = Nothing
                mobjEnd = Nothing
            End Set
        End Property

        ''' <summary>True (-1) when all its text is bold.</summary>
        Public Property Bold As Integer
            Get
                ' Only each run's own properties are read, so bold from a style is missed, and
                ' mixed text reads as 0 where Word gives wdUndefined.
                If TextRuns.Any() AndAlso TextRuns.All(Function(r) r.RunProperties?.Bold IsNot Nothing AndAlso
                        (r.RunProperties.Bold.Val Is Nothing OrElse r.RunProperties.Bold.Val.Value)) Then Return -1
                Return 0
            End Get
            Set(value As Integer)
                For Each objRun As W.Run In TextRuns
                    If objRun.RunProperties Is Nothing Then objRun.RunProperties = New W.RunProperties()
                    ' Setting 0 only drops the run's own bold, so bold from a style still shows;
                    ' Word makes the text plain.
                    objRun.RunProperties.Bold = If(value <> 0, New W.Bold(), Nothing)
                Next
            End Set
        End Property

        ''' <summary>Single when all its text is underlined.</summary>
        Public Property Underline As WdUnderline
            Get
                ' Any underline but none, double for example, reads as single, and mixed text as
                ' none; Word reports the actual style or wdUndefined.
                If TextRuns.Any() AndAlso TextRuns.All(Function(r) r.RunProperties?.Underline IsNot Nothing AndAlso
                        Not W.UnderlineValues.None.Equals(r.RunProperties.Underline.Val?.Value)) Then Return WdUnderline.wdUnderlineSingle
                Return WdUnderline.wdUnderlineNone
            End Get
            Set(value As WdUnderline)
                For Each objRun As W.Run In TextRuns
                    If objRun.RunProperties Is Nothing Then objRun.RunProperties = New W.RunProperties()
                    objRun.RunProperties.Underline = If(value = WdUnderline.wdUnderlineNone, Nothing, New W.Underline With {.Val = W.UnderlineValues.Single})
                Next
            End Set
        End Property

        ''' <summary>The ovals anchored in the range.</summary>
        Public ReadOnly Property ShapeRange As ShapeRange
            Get
                Return New ShapeRange(mcolRuns.SelectMany(Function(r) r.Descendants(Of V.Oval)()).Select(Function(o) New Shape(o)).ToList())
            End Get
        End Property
    End Class

    Public Class Shapes
        ''' <summary>Only ovals: a VML oval in a new run at the start of the anchor range, placed
        ''' relative to that character and line.</summary>
        Public Function AddShape(Type As MsoAutoShapeType, Left As Single, Top As Single, Width As Single, Height As Single, Anchor As Range) As Shape
            ' Type is ignored and an oval is always drawn; Word draws the type asked for.
            Dim objOval As New V.Oval With {.Style = String.Format(CultureInfo.InvariantCulture,
                "position:absolute;margin-left:{0}pt;margin-top:{1}pt;width:{2}pt;height:{3}pt;z-index:1;" &
                "mso-position-horizontal-relative:char;mso-position-vertical-relative:line", Left, Top, Width, Height)}
            Anchor.mcolRuns.First().InsertBeforeSelf(New W.Run(New W.Picture(objOval)))
            Return New Shape(objOval)
        End Function
    End Class

    Public Class ShapeRange
        Implements IEnumerable

        Private ReadOnly mcolShapes As List(Of Shape)

        Friend Sub New(colShapes As List(Of Shape))
            mcolShapes = colShapes
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mcolShapes.GetEnumerator()
        End Function
    End Class

    Public Class Shape
        Private ReadOnly mobjOval As V.Oval

        Friend Sub New(objOval As V.Oval)
            mobjOval = objOval
        End Sub

        Public ReadOnly Property AutoShapeType As MsoAutoShapeType
            Get
                Return MsoAutoShapeType.msoShapeOval
            End Get
        End Property

        Public ReadOnly Property Fill As FillFormat
            Get
                Return New FillFormat(mobjOval)
            End Get
        End Property
    End Class

    Public Class FillFormat
        Private ReadOnly mobjOval As V.Oval

        Friend Sub New(objOval As V.Oval)
            mobjOval = objOval
        End Sub

        Public Property Visible As MsoTriState
            Get
                If mobjOval.Filled Is Nothing OrElse mobjOval.Filled.Value Then Return MsoTriState.msoTrue
                Return MsoTriState.msoFalse
            End Get
            Set(value As MsoTriState)
                mobjOval.Filled = (value <> MsoTriState.msoFalse)
            End Set
        End Property
    End Class

End Namespace
