' Stand-in for the PDFNet assembly (namespaces pdftron.*): only the members i-Mask calls, written
' from its callers. Pages are rendered by poppler-utils' pdftoppm; PDFs are read and written
' with PDFsharp.
Imports System.Globalization
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.Advanced
Imports PdfSharp.Pdf.IO

Namespace pdftron
    ''' <summary>Library start and end. Nothing needs setting up: no key is made or checked.</summary>
    Public NotInheritable Class PDFNet
        Public Shared Sub Initialize(ByVal licenseKey As String)
        End Sub
        Public Shared Function SetResourcesPath(ByVal path As String) As Boolean
            Return True
        End Function
        Public Shared Sub Terminate()
        End Sub
    End Class
End Namespace

Namespace pdftron.Common
    ''' <summary>Raised for every PDF error: missing or unreadable file, bad page, failed render.</summary>
    Public Class PDFNetException
        Inherits Exception
        Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>Maps the unit square of an image onto the page: x' = a*x + c*y + h, y' = b*x + d*y + v.</summary>
    Public Class Matrix2D
        Public ReadOnly A, B, C, D, H, V As Double
        Public Sub New(ByVal a As Double, ByVal b As Double, ByVal c As Double, ByVal d As Double, ByVal h As Double, ByVal v As Double)
            Me.A = a : Me.B = b : Me.C = c : Me.D = d : Me.H = h : Me.V = v
        End Sub
    End Class
End Namespace

Namespace pdftron.SDF
    ''' <summary>A PDF object; here only a filter name, which is not used for encoding.</summary>
    Public Class Obj
        Friend ReadOnly Name As String
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class ObjSet
        Public Function CreateName(ByVal name As String) As Obj
            Return New Obj(name)
        End Function
    End Class

    ''' <summary>The low-level view of a PDFDoc, only passed on to Image.Create.</summary>
    Public Class SDFDoc
        Public Enum SaveOptions
            e_linearized = 1
        End Enum
    End Class
End Namespace

Namespace pdftron.PDF
    ''' <summary>
    ''' A PDF held in memory by PDFsharp, with its outline tree kept as Bookmark objects. The file is
    ''' read whole before parsing, so Save may overwrite the file the document came from, and may be
    ''' called again after more changes.
    ''' </summary>
    Public Class PDFDoc
        Friend _pdf As PdfDocument
        Friend _file As String                      ' Native path of the file on disk, for pdftoppm.
        Friend ReadOnly _bookmarks As New List(Of Bookmark)

        Public Sub New()
            _pdf = New PdfDocument()
        End Sub

        Public Sub New(ByVal fileName As String)
            Try
                _file = NativePath(fileName)
                Dim bytes() As Byte = File.ReadAllBytes(_file)
                Try
                    _pdf = PdfReader.Open(New MemoryStream(bytes), PdfDocumentOpenMode.Modify)
                Catch ex As PdfReaderException
                    ' A file whose owner password forbids changes can still be read and rendered.
                    _pdf = PdfReader.Open(New MemoryStream(bytes), PdfDocumentOpenMode.Import)
                End Try
                ReadOutlines(_pdf.Internals.Catalog.Elements.GetDictionary("/Outlines"), Nothing, _bookmarks, New HashSet(Of PdfDictionary))
            Catch ex As Exception
                Throw New Common.PDFNetException("Cannot open PDF " & fileName & ": " & ex.Message, ex)
            End Try
        End Sub

        ''' <summary>PDFsharp decrypts on opening, so there is nothing left to do.</summary>
        Public Sub InitSecurityHandler()
        End Sub

        Public Function GetPageIterator() As PageIterator
            Return New PageIterator(Me)
        End Function

        Public Function GetPageCount() As Integer
            Return _pdf.PageCount
        End Function

        ''' <summary>The page at index, counted from 1.</summary>
        Public Function GetPage(ByVal index As Integer) As Page
            If index < 1 OrElse index > _pdf.PageCount Then
                Throw New Common.PDFNetException("Page " & index & " is out of range (1 to " & _pdf.PageCount & ").")
            End If
            Return New Page(Me, index)
        End Function

        ''' <summary>A new empty page, not yet part of the document (see PagePushBack).</summary>
        Public Function PageCreate() As Page
            Return New Page(Me, 0)
        End Function

        ''' <summary>Appends a page made by PageCreate: a US Letter page with the images written on it.</summary>
        Public Sub PagePushBack(ByVal page As Page)
            Dim pdfPage As PdfPage = _pdf.AddPage()
            pdfPage.Width = XUnit.FromPoint(612)
            pdfPage.Height = XUnit.FromPoint(792)
            Using gfx As XGraphics = XGraphics.FromPdfPage(pdfPage)
                For Each element As Element In page._elements
                    Dim m As Common.Matrix2D = element._matrix
                    ' PDF space has y upwards and the image's top row at y = 1 of the unit square;
                    ' XGraphics has y downwards and draws the top row at y = 0.
                    gfx.Save()
                    gfx.MultiplyTransform(New XMatrix(m.A, -m.B, -m.C, m.D, m.C + m.H, pdfPage.Height.Point - m.D - m.V))
                    gfx.DrawImage(XImage.FromStream(New MemoryStream(element._image._png)), 0, 0, 1, 1)
                    gfx.Restore()
                Next
            End Using
            page._elements.Clear()
            page._index = _pdf.PageCount
        End Sub

        Public Function GetSDFDoc() As SDF.SDFDoc
            Return New SDF.SDFDoc()
        End Function

        ''' <summary>Writes the document with its bookmarks (a plain, not linearised, PDF).</summary>
        Public Sub Save(ByVal fileName As String, ByVal options As SDF.SDFDoc.SaveOptions)
            Try
                _pdf.Outlines.Clear()
                WriteOutlines(_bookmarks, _pdf.Outlines)
                Dim ms As New MemoryStream()
                _pdf.Save(ms, False)
                Dim bytes() As Byte = ms.ToArray()
                File.WriteAllBytes(NativePath(fileName), bytes)
                _file = NativePath(fileName)
                ' PDFsharp saves a document only once, so work goes on with the saved copy.
                _pdf = PdfReader.Open(New MemoryStream(bytes), PdfDocumentOpenMode.Modify)
            Catch ex As Exception
                Throw New Common.PDFNetException("Cannot save PDF " & fileName & ": " & ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            _pdf.Close()
        End Sub

        ''' <summary>The first top-level bookmark, or an invalid one when there is none.</summary>
        Public Function GetFirstBookmark() As Bookmark
            Return If(_bookmarks.Count > 0, _bookmarks(0), New Bookmark(Nothing, Nothing))
        End Function

        Public Sub AddRootBookmark(ByVal bookmark As Bookmark)
            bookmark.Check()
            bookmark._parent = Nothing
            _bookmarks.Add(bookmark)
        End Sub

        Public Function GetDocInfo() As PDFDocInfo
            Return New PDFDocInfo(Me)
        End Function

        Friend Shared Function NativePath(ByVal path As String) As String
            Return path.Replace("\"c, "/"c)
        End Function

        ''' <summary>Turns the /First.../Next chain under an outline dictionary into bookmarks.</summary>
        Private Sub ReadOutlines(ByVal outline As PdfDictionary, ByVal parent As Bookmark, ByVal list As List(Of Bookmark), ByVal seen As HashSet(Of PdfDictionary))
            Dim item As PdfDictionary = If(outline Is Nothing, Nothing, outline.Elements.GetDictionary("/First"))
            ' seen guards against a damaged file whose /Next chain loops.
            While item IsNot Nothing AndAlso seen.Add(item)
                Dim bm As New Bookmark(Me, item.Elements.GetString("/Title"))
                bm._parent = parent
                bm._open = item.Elements.GetInteger("/Count") > 0
                Dim intPage As Integer = DestinationPage(item)
                If intPage > 0 Then bm._dest = New Destination(New Page(Me, intPage))
                list.Add(bm)
                ReadOutlines(item, bm, bm._children, seen)
                item = item.Elements.GetDictionary("/Next")
            End While
        End Sub

        ''' <summary>The page (from 1) an outline item's /Dest or GoTo action leads to, or 0.</summary>
        Private Function DestinationPage(ByVal item As PdfDictionary) As Integer
            Dim dest As PdfItem = item.Elements("/Dest")
            Dim action As PdfDictionary = item.Elements.GetDictionary("/A")
            If dest Is Nothing AndAlso action IsNot Nothing AndAlso action.Elements.GetName("/S") = "/GoTo" Then dest = action.Elements("/D")
            dest = Resolve(dest)
            ' A named destination is looked up in the catalog's /Dests or in the /Dests name tree.
            If TypeOf dest Is PdfName OrElse TypeOf dest Is PdfString Then
                Dim strName As String = If(TypeOf dest Is PdfName, CType(dest, PdfName).Value.TrimStart("/"c), CType(dest, PdfString).Value)
                Dim catalog As PdfCatalog = _pdf.Internals.Catalog
                Dim dests As PdfDictionary = catalog.Elements.GetDictionary("/Dests")
                Dim names As PdfDictionary = catalog.Elements.GetDictionary("/Names")
                dest = If(dests Is Nothing, Nothing, Resolve(dests.Elements("/" & strName)))
                If dest Is Nothing AndAlso names IsNot Nothing Then dest = Resolve(FindInNameTree(names.Elements.GetDictionary("/Dests"), strName, 0))
            End If
            If TypeOf dest Is PdfDictionary Then dest = Resolve(CType(dest, PdfDictionary).Elements("/D"))
            Dim arr As PdfArray = TryCast(dest, PdfArray)
            If arr Is Nothing OrElse arr.Elements.Count = 0 Then Return 0
            Dim target As PdfItem = arr.Elements(0)
            If TypeOf target Is PdfInteger Then Return CType(target, PdfInteger).Value + 1
            Dim ref As PdfReference = TryCast(target, PdfReference)
            If ref Is Nothing Then Return 0
            For i As Integer = 0 To _pdf.PageCount - 1
                If _pdf.Pages(i).Reference IsNot Nothing AndAlso _pdf.Pages(i).Reference.ObjectID.Equals(ref.ObjectID) Then Return i + 1
            Next
            Return 0
        End Function

        Private Shared Function Resolve(ByVal item As PdfItem) As PdfItem
            Return If(TypeOf item Is PdfReference, CType(item, PdfReference).Value, item)
        End Function

        Private Shared Function FindInNameTree(ByVal node As PdfDictionary, ByVal key As String, ByVal depth As Integer) As PdfItem
            If node Is Nothing OrElse depth > 32 Then Return Nothing
            Dim names As PdfArray = node.Elements.GetArray("/Names")
            If names IsNot Nothing Then
                For i As Integer = 0 To names.Elements.Count - 2 Step 2
                    If names.Elements.GetString(i) = key Then Return names.Elements(i + 1)
                Next
            End If
            Dim kids As PdfArray = node.Elements.GetArray("/Kids")
            If kids IsNot Nothing Then
                For i As Integer = 0 To kids.Elements.Count - 1
                    Dim found As PdfItem = FindInNameTree(kids.Elements.GetDictionary(i), key, depth + 1)
                    If found IsNot Nothing Then Return found
                Next
            End If
            Return Nothing
        End Function

        ''' <summary>Writes bookmarks as PDFsharp outlines; a destination shows its whole page (Fit).</summary>
        Private Sub WriteOutlines(ByVal list As List(Of Bookmark), ByVal target As PdfOutlineCollection)
            For Each bm As Bookmark In list
                Dim pdfPage As PdfPage = Nothing
                If bm._dest IsNot Nothing AndAlso bm._dest._page._index >= 1 AndAlso bm._dest._page._index <= _pdf.PageCount Then
                    pdfPage = _pdf.Pages(bm._dest._page._index - 1)
                End If
                Dim outline As PdfOutline = target.Add(bm._title, pdfPage, bm._open)
                If pdfPage IsNot Nothing Then outline.PageDestinationType = PdfPageDestinationType.Fit
                WriteOutlines(bm._children, outline.Outlines)
            Next
        End Sub
    End Class

    ''' <summary>The document information dictionary.</summary>
    Public Class PDFDocInfo
        Private ReadOnly _doc As PDFDoc
        Friend Sub New(ByVal doc As PDFDoc)
            _doc = doc
        End Sub
        Public Function GetKeywords() As String
            Return If(_doc._pdf.Info.Keywords, "")
        End Function
        Public Sub SetKeywords(ByVal keywords As String)
            _doc._pdf.Info.Keywords = keywords
        End Sub
    End Class

    ''' <summary>
    ''' A page by its number in the document (from 1), or, before PagePushBack, a new page (number 0)
    ''' collecting the elements written on it.
    ''' </summary>
    Public Class Page
        Friend ReadOnly _doc As PDFDoc
        Friend _index As Integer
        Friend ReadOnly _elements As New List(Of Element)
        Friend Sub New(ByVal doc As PDFDoc, ByVal index As Integer)
            _doc = doc
            _index = index
        End Sub
        Public Function GetIndex() As Integer
            Return _index
        End Function
        Public Function GetUserUnitSize() As Double
            If _index < 1 Then Return 1
            Dim dblUnit As Double = _doc._pdf.Pages(_index - 1).Elements.GetReal("/UserUnit")
            Return If(dblUnit > 0, dblUnit, 1)
        End Function
    End Class

    ''' <summary>Walks the pages from the first; HasNext is True while Current is a page.</summary>
    Public Class PageIterator
        Private ReadOnly _doc As PDFDoc
        Private _index As Integer = 1
        Friend Sub New(ByVal doc As PDFDoc)
            _doc = doc
        End Sub
        Public Function HasNext() As Boolean
            Return _index <= _doc.GetPageCount()
        End Function
        Public Function Current() As Page
            Return _doc.GetPage(_index)
        End Function
        Public Sub [Next]()
            _index += 1
        End Sub
    End Class

    ''' <summary>Reads page content; the program makes one but calls none of its members.</summary>
    Public Class ElementReader
    End Class

    ''' <summary>An image placed by a matrix.</summary>
    Public Class Element
        Friend ReadOnly _image As Image
        Friend ReadOnly _matrix As Common.Matrix2D
        Friend Sub New(ByVal image As Image, ByVal matrix As Common.Matrix2D)
            _image = image
            _matrix = matrix
        End Sub
    End Class

    ''' <summary>An image's pixels, kept as PNG.</summary>
    Public Class Image
        Friend ReadOnly _png() As Byte
        Private Sub New(ByVal png() As Byte)
            _png = png
        End Sub

        ''' <summary>Takes the bitmap's active frame as it is now; the filter does not change the encoding.</summary>
        Public Shared Function Create(ByVal doc As SDF.SDFDoc, ByVal bitmap As Bitmap, Optional ByVal filter As SDF.Obj = Nothing) As Image
            If bitmap Is Nothing Then Throw New Common.PDFNetException("Image.Create: no bitmap.")
            Using ms As New MemoryStream()
                bitmap.Save(ms, Imaging.ImageFormat.Png)
                Return New Image(ms.ToArray())
            End Using
        End Function
    End Class

    Public Class ElementBuilder
        Implements IDisposable
        Public Function CreateImage(ByVal image As Image, ByVal mtx As Common.Matrix2D) As Element
            If image Is Nothing OrElse mtx Is Nothing Then Throw New Common.PDFNetException("CreateImage: no image or matrix.")
            Return New Element(image, mtx)
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Adds elements to the page between Begin and End.</summary>
    Public Class ElementWriter
        Implements IDisposable
        Private _page As Page
        Public Sub Begin(ByVal page As Page)
            _page = page
        End Sub
        Public Sub WritePlacedElement(ByVal element As Element)
            If _page Is Nothing Then Throw New Common.PDFNetException("ElementWriter: WritePlacedElement before Begin.")
            _page._elements.Add(element)
        End Sub
        Public Sub [End]()
            _page = Nothing
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Renders a page of a PDF file to an image file with pdftoppm.</summary>
    Public Class PDFDraw
        Implements IDisposable
        Private _dpi As Double = 92

        Public Sub SetDPI(ByVal dpi As Double)
            _dpi = dpi
        End Sub

        ''' <summary>Writes the page as a single-page RGB TIFF at exactly fileName, making its folder if needed.</summary>
        Public Sub Export(ByVal page As Page, ByVal fileName As String, ByVal format As String)
            If Not String.Equals(format, "TIFF", StringComparison.OrdinalIgnoreCase) Then Throw New Common.PDFNetException("PDFDraw.Export: unsupported format " & format & ".")
            If page Is Nothing OrElse page._index < 1 OrElse page._doc._file Is Nothing Then Throw New Common.PDFNetException("PDFDraw.Export: the page is not in a PDF file.")
            Dim strTarget As String = PDFDoc.NativePath(fileName)
            Dim strFolder As String = Path.GetDirectoryName(strTarget)
            If strFolder <> "" Then Directory.CreateDirectory(strFolder)
            ' pdftoppm adds ".tif" to the name it is given, so it writes to a temporary name first.
            Dim strRoot As String = Path.Combine(Path.GetTempPath(), "pdfdraw-" & Guid.NewGuid().ToString("N"))
            Dim info As New ProcessStartInfo("pdftoppm", String.Format(CultureInfo.InvariantCulture,
                "-r {0} -f {1} -l {1} -singlefile -tiff -tiffcompression lzw ""{2}"" ""{3}""", _dpi, page._index, page._doc._file, strRoot))
            info.UseShellExecute = False
            info.RedirectStandardError = True
            info.CreateNoWindow = True
            Try
                Using proc As Process = Process.Start(info)
                    Dim strError As String = proc.StandardError.ReadToEnd()
                    proc.WaitForExit()
                    If proc.ExitCode <> 0 OrElse Not File.Exists(strRoot & ".tif") Then
                        Throw New Common.PDFNetException("pdftoppm failed on page " & page._index & " of " & page._doc._file & ": " & strError.Trim())
                    End If
                End Using
            Catch ex As ComponentModel.Win32Exception
                Throw New Common.PDFNetException("pdftoppm (poppler-utils) could not be started: " & ex.Message, ex)
            End Try
            If File.Exists(strTarget) Then File.Delete(strTarget)
            File.Move(strRoot & ".tif", strTarget)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A view of a page; only which page is kept (shown whole, "Fit").</summary>
    Public Class Destination
        Friend ReadOnly _page As Page
        Friend Sub New(ByVal page As Page)
            _page = page
        End Sub
        Public Shared Function CreateFit(ByVal page As Page) As Destination
            If page Is Nothing Then Throw New Common.PDFNetException("Destination.CreateFit: no page.")
            Return New Destination(page)
        End Function
        Public Function GetPage() As Page
            Return _page
        End Function
    End Class

    ''' <summary>A bookmark's action: a GoTo to a destination, or invalid when there is none.</summary>
    Public Class Action
        Private ReadOnly _dest As Destination
        Friend Sub New(ByVal dest As Destination)
            _dest = dest
        End Sub
        Public Shared Function CreateGoto(ByVal dest As Destination) As Action
            If dest Is Nothing Then Throw New Common.PDFNetException("Action.CreateGoto: no destination.")
            Return New Action(dest)
        End Function
        Public Function IsValid() As Boolean
            Return _dest IsNot Nothing
        End Function
        Public Function GetDest() As Destination
            If _dest Is Nothing Then Throw New Common.PDFNetException("The action has no destination.")
            Return _dest
        End Function
    End Class

    ''' <summary>
    ''' An outline item. A top-level bookmark is in its document's list, a child in its parent's.
    ''' An invalid bookmark (no document) stands for "none": IsValid is False and the rest throw.
    ''' </summary>
    Public Class Bookmark
        Private ReadOnly _doc As PDFDoc
        Friend ReadOnly _title As String
        Friend _parent As Bookmark
        Friend _dest As Destination
        Friend _open As Boolean
        Friend ReadOnly _children As New List(Of Bookmark)

        Friend Sub New(ByVal doc As PDFDoc, ByVal title As String)
            _doc = doc
            _title = title
        End Sub

        ''' <summary>A new bookmark, not yet placed in the tree (see AddRootBookmark and AddChild).</summary>
        Public Shared Function Create(ByVal doc As PDFDoc, ByVal title As String) As Bookmark
            If doc Is Nothing Then Throw New Common.PDFNetException("Bookmark.Create: no document.")
            Return New Bookmark(doc, If(title, ""))
        End Function

        Public Function GetTitle() As String
            Check()
            Return _title
        End Function

        ''' <summary>The next sibling, or an invalid bookmark after the last.</summary>
        Public Function GetNext() As Bookmark
            Dim siblings As List(Of Bookmark) = Me.Siblings()
            Dim i As Integer = siblings.IndexOf(Me)
            Return If(i >= 0 AndAlso i + 1 < siblings.Count, siblings(i + 1), New Bookmark(Nothing, Nothing))
        End Function

        ''' <summary>The parent, or an invalid bookmark for a top-level one.</summary>
        Public Function GetParent() As Bookmark
            Check()
            Return If(_parent, New Bookmark(Nothing, Nothing))
        End Function

        Public Function GetFirstChild() As Bookmark
            Check()
            Return If(_children.Count > 0, _children(0), New Bookmark(Nothing, Nothing))
        End Function

        Public Function HasChildren() As Boolean
            Check()
            Return _children.Count > 0
        End Function

        Public Function IsValid() As Boolean
            Return _doc IsNot Nothing
        End Function

        ''' <summary>
        ''' The first bookmark with this title, depth first, in this bookmark, its following siblings
        ''' and all their descendants (so from the first top-level bookmark: the whole tree).
        ''' </summary>
        Public Function Find(ByVal title As String) As Bookmark
            Dim siblings As List(Of Bookmark) = Me.Siblings()
            Dim i As Integer = siblings.IndexOf(Me)
            Dim found As Bookmark = FindIn(If(i >= 0, siblings.GetRange(i, siblings.Count - i), New List(Of Bookmark) From {Me}), title)
            Return If(found, New Bookmark(Nothing, Nothing))
        End Function

        Public Sub AddChild(ByVal child As Bookmark)
            Check()
            child.Check()
            child._parent = Me
            _children.Add(child)
        End Sub

        Public Function GetAction() As Action
            Check()
            Return New Action(_dest)
        End Function

        Public Sub SetAction(ByVal action As Action)
            Check()
            _dest = action.GetDest()
        End Sub

        Public Sub SetOpen(ByVal open As Boolean)
            Check()
            _open = open
        End Sub

        Friend Sub Check()
            If _doc Is Nothing Then Throw New Common.PDFNetException("The bookmark is not valid.")
        End Sub

        ''' <summary>The list this bookmark is in (empty when it is not in the tree).</summary>
        Private Function Siblings() As List(Of Bookmark)
            Check()
            If _parent IsNot Nothing Then Return _parent._children
            Return If(_doc._bookmarks.Contains(Me), _doc._bookmarks, New List(Of Bookmark))
        End Function

        Private Shared Function FindIn(ByVal list As List(Of Bookmark), ByVal title As String) As Bookmark
            For Each bm As Bookmark In list
                If bm._title = title Then Return bm
                Dim found As Bookmark = FindIn(bm._children, title)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function
    End Class
End Namespace
