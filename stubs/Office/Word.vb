' STAND-IN, not Word: Microsoft Word's object model (the interop namespaces
' Microsoft.Office.Interop.Word and Microsoft.Office.Core), which no registry serves and which needs
' Word itself. It holds only the members that src/ calls, and keeps the state those calls change so
' that the host (stubs/WordHost) and the tests can read every result back. It renders nothing.
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Core
    Public Enum MsoTriState
        msoFalse = 0
        msoTrue = -1
    End Enum

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum
End Namespace

Namespace Microsoft.Office.Interop.Word
    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
        wdAlignParagraphRight = 2
    End Enum

    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekCurrentPageHeader = 9
        wdSeekCurrentPageFooter = 10
    End Enum

    Public Enum WdViewType
        wdNormalView = 1
        wdOutlineView = 2
        wdPrintView = 3
    End Enum

    Public Enum WdHeaderFooterIndex
        wdHeaderFooterPrimary = 1
    End Enum

    Public Enum WdUnderline
        wdUnderlineSingle = 1
    End Enum

    Public Enum WdRecoveryType
        wdPasteDefault = 0
    End Enum

    ''' <summary>A collection that a For Each walks as a copy, so a Delete inside it is safe.</summary>
    Public MustInherit Class SnapshotCollection(Of T)
        Implements IEnumerable(Of T)

        Protected MustOverride Function Items() As IEnumerable(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count()
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Items().ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The running Word: its documents, the active one and its selection.</summary>
    Public Class Application
        Public ReadOnly Documents As Documents
        Public Property ScreenUpdating As Boolean = True
        ''' <summary>What Selection.Copy put on the clipboard.</summary>
        Friend Clipboard As InlineShape

        Public Sub New()
            Documents = New Documents(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>As in Word, asking for it with no document open is an error.</summary>
        Public ReadOnly Property ActiveDocument As Document
            Get
                If Documents.Active Is Nothing Then Throw New InvalidOperationException("This command is not available because no document is open.")
                Return Documents.Active
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveDocument.ActiveWindow
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return ActiveWindow.Selection
            End Get
        End Property

        Public Function MillimetersToPoints(ByVal Millimeters As Single) As Single
            Return Millimeters * 72.0F / 25.4F
        End Function
    End Class

    Public Class Documents
        Inherits SnapshotCollection(Of Document)
        Private ReadOnly mApp As Application
        Private ReadOnly mList As New List(Of Document)
        Private mUnsaved As Integer = 0
        Friend Active As Document

        Friend Sub New(ByVal app As Application)
            mApp = app
        End Sub

        ''' <summary>A new unsaved document, named Document1, Document2, ...</summary>
        Public Function Add() As Document
            mUnsaved += 1
            Return Opened(New Document(mApp, "Document" & mUnsaved, ""))
        End Function

        ''' <summary>Opens a file as the active document; its text is the file's text.</summary>
        Public Function Open(ByVal FileName As String, Optional ByVal [ReadOnly] As Boolean = False) As Document
            Dim fullName As String = Path.GetFullPath(FileName)
            ' The file is read as plain text and the ReadOnly argument is ignored. Word parses the
            ' document's own format and opens it read-only when asked.
            Return Opened(New Document(mApp, fullName, File.ReadAllText(fullName)))
        End Function

        Private Function Opened(ByVal doc As Document) As Document
            mList.Add(doc)
            Active = doc
            Return doc
        End Function

        Friend Sub Remove(ByVal doc As Document)
            mList.Remove(doc)
            If Active Is doc Then Active = mList.LastOrDefault()
        End Sub

        Protected Overrides Function Items() As IEnumerable(Of Document)
            Return mList
        End Function
    End Class

    Public Interface _Document
        Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
    End Interface

    Public Class Document
        Implements _Document
        Friend ReadOnly App As Application
        Public ReadOnly Property FullName As String
        Public ReadOnly PageSetup As New PageSetup()
        Public ReadOnly Sections As Sections
        Public ReadOnly ActiveWindow As Window
        ''' <summary>
        ''' Editing through Range never sets this to False here, while Word marks a document unsaved
        ''' after any change.
        ''' </summary>
        Public Property Saved As Boolean = True
        ''' <summary>The main text, a story of its own.</summary>
        Friend ReadOnly Body As Story
        ''' <summary>Every floating shape of every header and footer of the document.</summary>
        Friend ReadOnly HeaderFooterShapes As New List(Of Shape)
        ''' <summary>Floating shapes of the main text.</summary>
        Friend ReadOnly BodyShapes As New List(Of Shape)
        ''' <summary>The files ExportAsFixedFormat wrote, in order.</summary>
        Public ReadOnly ExportedFiles As New List(Of String)

        Friend Sub New(ByVal app As Application, ByVal fullName As String, ByVal text As String)
            Me.App = app
            _FullName = fullName
            Body = New Story(Me, Nothing)
            Body.Text.Append(text)
            Sections = New Sections(Me)
            ActiveWindow = New Window(Me)
        End Sub

        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return Body.InlineShapes
            End Get
        End Property

        Public Sub Activate()
            App.Documents.Active = Me
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing) Implements _Document.Close
            ' SaveChanges and the other arguments are ignored, so nothing is saved and nothing is
            ' asked. Word saves or prompts according to SaveChanges.
            App.Documents.Remove(Me)
        End Sub

        ''' <summary>Writes the document's text to the file; no PDF is rendered.</summary>
        Public Sub ExportAsFixedFormat(ByVal OutputFileName As String, ByVal ExportFormat As Integer,
                                       Optional ByVal OpenAfterExport As Boolean = False, Optional ByVal OptimizeFor As Integer = 0,
                                       Optional ByVal Range As Integer = 0, Optional ByVal From As Integer = 1, Optional ByVal [To] As Integer = 1,
                                       Optional ByVal Item As Integer = 0, Optional ByVal IncludeDocProps As Boolean = True,
                                       Optional ByVal KeepIRM As Boolean = True, Optional ByVal CreateBookmarks As Integer = 0,
                                       Optional ByVal DocStructureTags As Boolean = True, Optional ByVal BitmapMissingFonts As Boolean = True,
                                       Optional ByVal UseISO19005_1 As Boolean = False)
            ' ExportFormat and every option are ignored, and the same plain text is written
            ' whatever is asked. Word writes a PDF or XPS file.
            File.WriteAllText(OutputFileName, Body.Text.ToString())
            ExportedFiles.Add(OutputFileName)
        End Sub
    End Class

    ''' <summary>A4 in points, Word's usual margins.</summary>
    Public Class PageSetup
        Public Property PageWidth As Single = 595.3F
        Public Property PageHeight As Single = 841.9F
        Public Property TopMargin As Single = 72
        Public Property BottomMargin As Single = 72
        Public Property LeftMargin As Single = 72
        Public Property RightMargin As Single = 72
        Public Property HeaderDistance As Single = 36
        Public Property FooterDistance As Single = 36
    End Class

    Public Class Window
        Public ReadOnly ActivePane As Pane
        Public ReadOnly Selection As Selection

        Friend Sub New(ByVal doc As Document)
            Selection = New Selection(doc)
            ActivePane = New Pane(doc, Selection)
        End Sub
    End Class

    Public Class Pane
        Public ReadOnly View As View

        Friend Sub New(ByVal doc As Document, ByVal sel As Selection)
            View = New View(doc, sel)
        End Sub
    End Class

    Public Class View
        Private ReadOnly mDoc As Document
        Private ReadOnly mSelection As Selection
        Private mSeekView As WdSeekView = WdSeekView.wdSeekMainDocument
        Public Property Type As WdViewType = WdViewType.wdPrintView

        Friend Sub New(ByVal doc As Document, ByVal sel As Selection)
            mDoc = doc
            mSelection = sel
        End Sub

        ''' <summary>As in Word, the header and footer can't be reached in normal or outline view. The
        ''' selection moves into the story now in view (page 1's primary header or footer).</summary>
        Public Property SeekView As WdSeekView
            Get
                Return mSeekView
            End Get
            Set(ByVal value As WdSeekView)
                If Type = WdViewType.wdNormalView OrElse Type = WdViewType.wdOutlineView Then
                    Throw New InvalidOperationException("This view is not available.")
                End If
                mSeekView = value
                Select Case value
                    Case WdSeekView.wdSeekCurrentPageHeader
                        mSelection.Target = mDoc.Sections(1).Headers(1).Story
                    Case WdSeekView.wdSeekCurrentPageFooter
                        mSelection.Target = mDoc.Sections(1).Footers(1).Story
                    Case Else
                        mSelection.Target = mDoc.Body
                End Select
            End Set
        End Property
    End Class

    ''' <summary>Follows SeekView, Shape.Select and InlineShape.Select.</summary>
    Public Class Selection
        Private ReadOnly mDoc As Document
        ''' <summary>A Story, a Shape or an InlineShape.</summary>
        Friend Target As Object

        Friend Sub New(ByVal doc As Document)
            mDoc = doc
            Target = doc.Body
        End Sub

        Private ReadOnly Property TargetStory As Story
            Get
                If TypeOf Target Is Shape Then Return CType(Target, Shape).TextFrame.Story
                If TypeOf Target Is InlineShape Then Return CType(Target, InlineShape).Story
                Return CType(Target, Story)
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return TargetStory.ParagraphFormat
            End Get
        End Property

        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return TargetStory.InlineShapes
            End Get
        End Property

        Public Sub Copy()
            ' Only an inline picture is ever copied. Copying text or a floating shape leaves the
            ' earlier clipboard as it was, while Word copies whatever is selected.
            If TypeOf Target Is InlineShape Then mDoc.App.Clipboard = CType(Target, InlineShape)
        End Sub

        Public Sub PasteAndFormat(ByVal Type As WdRecoveryType)
            Dim clip As InlineShape = mDoc.App.Clipboard
            If clip Is Nothing Then Return
            ' The Type argument is ignored and only the copied inline picture is pasted, with no
            ' text.
            TargetStory.InlineShapes.Add(New InlineShape(TargetStory, clip.PictureFile, clip.Width, clip.Height))
        End Sub
    End Class

    Public Class Sections
        Inherits SnapshotCollection(Of Section)
        Private ReadOnly mList As New List(Of Section)

        Friend Sub New(ByVal doc As Document)
            mList.Add(New Section(doc))
        End Sub

        ''' <summary>1-based, as in Word.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Section
            Get
                Return mList(Index - 1)
            End Get
        End Property

        Protected Overrides Function Items() As IEnumerable(Of Section)
            Return mList
        End Function
    End Class

    Public Class Section
        Public ReadOnly Headers As HeadersFooters
        Public ReadOnly Footers As HeadersFooters

        Friend Sub New(ByVal doc As Document)
            Headers = New HeadersFooters(doc, True)
            Footers = New HeadersFooters(doc, False)
        End Sub
    End Class

    ''' <summary>Three of each: 1 primary, 2 first page, 3 even pages.</summary>
    Public Class HeadersFooters
        Inherits SnapshotCollection(Of HeaderFooter)
        Private ReadOnly mList As New List(Of HeaderFooter)

        Friend Sub New(ByVal doc As Document, ByVal isHeader As Boolean)
            For i As Integer = 1 To 3
                mList.Add(New HeaderFooter(doc, isHeader, i))
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As HeaderFooter
            Get
                Return mList(Index - 1)
            End Get
        End Property

        Protected Overrides Function Items() As IEnumerable(Of HeaderFooter)
            Return mList
        End Function
    End Class

    Public Class HeaderFooter
        Public ReadOnly IsHeader As Boolean
        Public ReadOnly Index As Integer
        Public ReadOnly PageNumbers As New PageNumbers()
        Public ReadOnly Shapes As Shapes
        Friend ReadOnly Story As Story

        Friend Sub New(ByVal doc As Document, ByVal isHeader As Boolean, ByVal index As Integer)
            Me.IsHeader = isHeader
            Me.Index = index
            Story = New Story(doc, Me)
            Shapes = New Shapes(doc, Me)
        End Sub

        ''' <summary>The whole of this header's or footer's text.</summary>
        Public ReadOnly Property Range As Range
            Get
                Return Story.WholeRange()
            End Get
        End Property
    End Class

    ''' <summary>A run of text with its own formatting and inline pictures.</summary>
    Friend Class Story
        Friend ReadOnly Doc As Document
        ''' <summary>The header or footer that holds it, Nothing for the main text or a text box.</summary>
        Friend ReadOnly Owner As HeaderFooter
        Friend ReadOnly Text As New StringBuilder()
        Friend ReadOnly ParagraphFormat As New ParagraphFormat()
        Friend ReadOnly Font As New Font()
        Friend Underline As WdUnderline = 0
        Friend ReadOnly InlineShapes As InlineShapes

        Friend Sub New(ByVal doc As Document, ByVal owner As HeaderFooter)
            Me.Doc = doc
            Me.Owner = owner
            InlineShapes = New InlineShapes(Me)
        End Sub

        Friend Function WholeRange() As Range
            Return New Range(Me, 0, Text.Length)
        End Function
    End Class

    Public Class Range
        Friend ReadOnly Story As Story
        Public Property Start As Integer
        Public Property [End] As Integer

        Friend Sub New(ByVal story As Story, ByVal start As Integer, ByVal [end] As Integer)
            Me.Story = story
            Me.Start = start
            Me.End = [end]
        End Sub

        Public Property Text As String
            Get
                Return Story.Text.ToString(Start, [End] - Start)
            End Get
            Set(ByVal value As String)
                Story.Text.Remove(Start, [End] - Start).Insert(Start, value)
                [End] = Start + value.Length
            End Set
        End Property

        Public Sub SetRange(ByVal Start As Integer, ByVal [End] As Integer)
            Me.Start = Start
            Me.End = [End]
        End Sub

        Public Sub InsertBefore(ByVal Text As String)
            Story.Text.Insert(Start, Text)
            [End] += Text.Length
        End Sub

        Public Sub InsertAfter(ByVal Text As String)
            Story.Text.Insert([End], Text)
            [End] += Text.Length
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields()
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return Story.ParagraphFormat
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return Story.Font
            End Get
        End Property

        Public Property Underline As WdUnderline
            Get
                Return Story.Underline
            End Get
            Set(ByVal value As WdUnderline)
                Story.Underline = value
            End Set
        End Property
    End Class

    ''' <summary>A field stands in the text as its code in braces, such as {PAGE}.</summary>
    Public Class Fields
        ''' <summary>Replaces the range's text with the field, as Word does with a range that is not
        ''' collapsed, and leaves the range on the field.</summary>
        Public Sub Add(ByVal Range As Range, Optional ByVal Type As Integer = -1)
            Dim code As String
            Select Case Type
                Case 26 : code = "NUMPAGES"
                ' 26, 29 and 33 are Word's field types for the page count, the file name and the
                ' page number. The braced code is written as plain text, whereas Word computes and
                ' shows the field's result.
                Case 29 : code = "FILENAME"
                Case 33 : code = "PAGE"
                Case Else : code = " "
            End Select
            Range.Text = "{" & code & "}"
        End Sub
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As WdParagraphAlignment = WdParagraphAlignment.wdAlignParagraphLeft
    End Class

    Public Class Font
        Public Property Name As String = ""
        Public Property Size As Single = 10.5F
    End Class

    Public Class PageNumbers
        Inherits SnapshotCollection(Of PageNumber)
        Private ReadOnly mList As New List(Of PageNumber)

        ''' <summary>
        ''' The page number is only recorded in this list, and nothing appears in the header's or
        ''' footer's text. Word places a page number field there.
        ''' </summary>
        Public Function Add(Optional ByVal PageNumberAlignment As Integer = 1, Optional ByVal FirstPage As Boolean = True) As PageNumber
            Dim pn As New PageNumber(mList, PageNumberAlignment, FirstPage)
            mList.Add(pn)
            Return pn
        End Function

        ''' <summary>1-based, as in Word.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As PageNumber
            Get
                Return mList(Index - 1)
            End Get
        End Property

        Protected Overrides Function Items() As IEnumerable(Of PageNumber)
            Return mList
        End Function
    End Class

    Public Class PageNumber
        Private ReadOnly mList As List(Of PageNumber)
        Public ReadOnly Alignment As Integer
        Public ReadOnly FirstPage As Boolean

        Friend Sub New(ByVal list As List(Of PageNumber), ByVal alignment As Integer, ByVal firstPage As Boolean)
            mList = list
            Me.Alignment = alignment
            Me.FirstPage = firstPage
        End Sub

        Public Sub Delete()
            mList.Remove(Me)
        End Sub
    End Class

    ''' <summary>As in Word, a header's or footer's Shapes holds every shape of all the document's
    ''' headers and footers. A For Each walks a copy, so Delete inside it is safe.</summary>
    Public Class Shapes
        Inherits SnapshotCollection(Of Shape)
        Private ReadOnly mDoc As Document
        Private ReadOnly mOwner As HeaderFooter

        Friend Sub New(ByVal doc As Document, ByVal owner As HeaderFooter)
            mDoc = doc
            mOwner = owner
        End Sub

        ''' <summary>
        ''' Orientation is ignored here. Word uses it to set the box's text direction.
        ''' </summary>
        Public Function AddTextbox(ByVal Orientation As Integer, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            Dim shp As New Shape(mDoc, mOwner, "Text Box " & (mDoc.HeaderFooterShapes.Count + 1), Nothing)
            shp.Left = Left
            shp.Top = Top
            shp.Width = Width
            shp.Height = Height
            mDoc.HeaderFooterShapes.Add(shp)
            Return shp
        End Function

        ''' <summary>1-based, as in Word.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Shape
            Get
                ' The index is only ever taken as a number, so a shape name throws from CInt. Word
                ' also accepts a shape's name.
                Return mDoc.HeaderFooterShapes(CInt(Index) - 1)
            End Get
        End Property

        Protected Overrides Function Items() As IEnumerable(Of Shape)
            Return mDoc.HeaderFooterShapes
        End Function
    End Class

    ''' <summary>A floating text box or picture.</summary>
    Public Class Shape
        Private ReadOnly mDoc As Document
        ''' <summary>The header or footer it is anchored in; Nothing in the main text.</summary>
        Public ReadOnly Anchor As HeaderFooter
        ''' <summary>The picture file, for a picture.</summary>
        Public ReadOnly PictureFile As String
        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Private mHeight As Single
        Public Property LockAspectRatio As Microsoft.Office.Core.MsoTriState = Microsoft.Office.Core.MsoTriState.msoFalse
        Public ReadOnly TextFrame As TextFrame
        Public ReadOnly Line As New LineFormat()

        Friend Sub New(ByVal doc As Document, ByVal anchor As HeaderFooter, ByVal name As String, ByVal pictureFile As String)
            mDoc = doc
            Me.Anchor = anchor
            Me.Name = name
            Me.PictureFile = pictureFile
            TextFrame = New TextFrame(New Story(doc, Nothing))
        End Sub

        ''' <summary>With the aspect ratio locked, the width follows the height.</summary>
        Public Property Height As Single
            Get
                Return mHeight
            End Get
            Set(ByVal value As Single)
                ' Only a change of height rescales the other side. Setting Width does not change
                ' Height here, while Word keeps the ratio whichever side changes. For example, 100
                ' wide and 50 high set to 25 high gives 50 wide.
                If LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso mHeight <> 0 Then Width = Width * value / mHeight
                mHeight = value
            End Set
        End Property

        Public Sub [Select]()
            mDoc.ActiveWindow.Selection.Target = Me
        End Sub

        Public Sub Delete()
            mDoc.HeaderFooterShapes.Remove(Me)
            mDoc.BodyShapes.Remove(Me)
        End Sub
    End Class

    Public Class TextFrame
        Friend ReadOnly Story As Story
        Public Property MarginLeft As Single = 7.2F
        Public Property MarginRight As Single = 7.2F
        Public Property MarginTop As Single = 3.6F
        Public Property MarginBottom As Single = 3.6F

        Friend Sub New(ByVal story As Story)
            Me.Story = story
        End Sub

        ''' <summary>The whole of the box's text.</summary>
        Public ReadOnly Property TextRange As Range
            Get
                Return Story.WholeRange()
            End Get
        End Property
    End Class

    Public Class LineFormat
        Public Property Visible As Microsoft.Office.Core.MsoTriState = Microsoft.Office.Core.MsoTriState.msoTrue
    End Class

    Public Class InlineShapes
        Inherits SnapshotCollection(Of InlineShape)
        Private ReadOnly mStory As Story
        Private ReadOnly mList As New List(Of InlineShape)

        Friend Sub New(ByVal story As Story)
            mStory = story
        End Sub

        ''' <summary>Puts the picture in the text, sized from the picture file (pixels at its
        ''' resolution, 96 dpi where it states none, in points).</summary>
        Public Function AddPicture(ByVal FileName As String, Optional ByVal LinkToFile As Boolean = False, Optional ByVal SaveWithDocument As Boolean = True) As InlineShape
            Dim width, height As Single
            Using fs As FileStream = File.OpenRead(FileName), img As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                width = img.Width * 72.0F / If(img.HorizontalResolution > 0, img.HorizontalResolution, 96.0F)
                height = img.Height * 72.0F / If(img.VerticalResolution > 0, img.VerticalResolution, 96.0F)
            End Using
            Dim ils As New InlineShape(mStory, FileName, width, height)
            mList.Add(ils)
            Return ils
        End Function

        Friend Sub Add(ByVal ils As InlineShape)
            mList.Add(ils)
        End Sub

        Friend Sub Remove(ByVal ils As InlineShape)
            mList.Remove(ils)
        End Sub

        Protected Overrides Function Items() As IEnumerable(Of InlineShape)
            Return mList
        End Function
    End Class

    Public Class InlineShape
        Friend ReadOnly Story As Story
        Public ReadOnly PictureFile As String
        Public Property Width As Single
        Public Property Height As Single

        Friend Sub New(ByVal story As Story, ByVal pictureFile As String, ByVal width As Single, ByVal height As Single)
            Me.Story = story
            Me.PictureFile = pictureFile
            Me.Width = width
            Me.Height = height
        End Sub

        ''' <summary>Takes the picture out of the text as a floating shape of the same size, in the
        ''' same header or footer.</summary>
        Public Function ConvertToShape() As Shape
            Dim doc As Document = Story.Doc
            Story.InlineShapes.Remove(Me)
            Dim shapes As List(Of Shape) = If(Story.Owner Is Nothing, doc.BodyShapes, doc.HeaderFooterShapes)
            Dim shp As New Shape(doc, Story.Owner, "Picture " & (shapes.Count + 1), PictureFile)
            shp.Width = Width
            shp.Height = Height
            shapes.Add(shp)
            Return shp
        End Function

        Public Sub [Select]()
            Story.Doc.ActiveWindow.Selection.Target = Me
        End Sub
    End Class
End Namespace
