Imports System.IO
Imports System.Linq
Imports System.Drawing.Imaging
Imports System.Runtime.Serialization
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports pdftron.PDF
Imports Xunit

''' <summary>
''' The program's PDF conversions, which run through the PDFNet stand-in (stubs/PDFNet). Test
''' files are made at run time: PDFs with PDFsharp, multi-page TIFFs with ImageMagick's convert.
''' </summary>
Public Class PdfNetTests
    ' The source PDF's outline as Outline() prints it: title, then ">" and the target page (0: none).
    Private Const SourceOutline As String =
        "Chapter 1 >1" & vbLf & "  Section 1.1 >2" & vbLf & "    Part 1.1.a >3" & vbLf & "  Section 1.2 >3" & vbLf &
        "Chapitre 2 – Résumé >2" & vbLf & "Notes >0" & vbLf & "keywords=ssn, batch 7"

#Region "Writing"
    ''' <summary>
    ''' TIFF2PDF gets only the TIFF path and 3, yet the PDF it writes must carry x.pdf's bookmarks
    ''' and keywords, so MakeSourcePdf has to put x.pdf in the same folder before the conversion
    ''' runs.
    ''' </summary>
    <Fact>
    Public Sub ConversionTIFF2PDFWritesEachFrameWithTheSourceBookmarks()
        Dim strFolder As String = NewFolder("PdfNetTiff2Pdf")
        MakeSourcePdf(strFolder)
        MakeTiff(Path.Combine(strFolder, "x.masked.tif"))
        Dim conv As New clsConversion
        conv.TIFF2PDF(strFolder & "\x.masked.tif", 3)
        Dim strOut As String = Path.Combine(strFolder, "x.masked.pdf")
        AssertFramesArePages(strOut)
        Assert.Equal(SourceOutline, Outline(strOut))
    End Sub

    <Fact>
    Public Sub RefleshCreateBookMarkCopiesBookmarksAndKeywords()
        Dim strFolder As String = NewFolder("PdfNetReflesh")
        MakeSourcePdf(strFolder)
        ' As the form saves: clsRevConvPdf writes the PDF, which is then named "x.masked.pdf".
        MakeTiff(Path.Combine(strFolder, "x.masked-r.tif"))
        ' The TIFF carries a -r suffix, so TIFF2PDF2 writes x.masked-r.pdf, and the rename gives
        ' CreateBookMark the x.masked.pdf name the form saves under.
        Call New clsRevConvPdf().TIFF2PDF2(strFolder & "\x.masked-r.tif", 3)
        File.Move(Path.Combine(strFolder, "x.masked-r.pdf"), Path.Combine(strFolder, "x.masked.pdf"))
        ' CreateBookMark uses no state of the form, so the form need not be built.
        Dim form As Object = FormatterServices.GetUninitializedObject(GetType(frmIMask_Reflesh))
        ' CreateBookMark is private, so CallPrivate looks it up by the runtime types of the two
        ' strings. The first path is the bookmarked source and the second is the PDF that gains
        ' its outline and keywords.
        CallPrivate(form, "CreateBookMark", strFolder & "\x.pdf", strFolder & "\x.masked.pdf")
        Dim strOut As String = Path.Combine(strFolder, "x.masked.pdf")
        AssertFramesArePages(strOut)
        Assert.Equal(SourceOutline, Outline(strOut))
    End Sub

    ''' <summary>
    ''' A source without an outline is run through both paths, clsConversion's TIFF2PDF and
    ''' TIFF2PDF2 followed by CreateBookMark. Each must leave the output's outline empty, so Outline
    ''' returns only the keywords line.
    ''' </summary>
    <Fact>
    Public Sub ASourceWithoutBookmarksStillGivesItsKeywords()
        Dim strFolder As String = NewFolder("PdfNetNoBookmarks")
        MakeSourcePdf(strFolder, False)
        MakeTiff(Path.Combine(strFolder, "x.masked.tif"))
        Call New clsConversion().TIFF2PDF(strFolder & "\x.masked.tif", 3)
        Assert.Equal("keywords=ssn, batch 7", Outline(Path.Combine(strFolder, "x.masked.pdf")))
        ' The target z.pdf is not named after x.pdf; CreateBookMark is handed both paths directly.
        MakeTiff(Path.Combine(strFolder, "z.tif"))
        Call New clsRevConvPdf().TIFF2PDF2(strFolder & "\z.tif", 3)
        Dim form As Object = FormatterServices.GetUninitializedObject(GetType(frmIMask_Reflesh))
        CallPrivate(form, "CreateBookMark", strFolder & "\x.pdf", strFolder & "\z.pdf")
        Assert.Equal("keywords=ssn, batch 7", Outline(Path.Combine(strFolder, "z.pdf")))
    End Sub

    ''' <summary>
    ''' No source PDF is made and no outline is compared; only the frames-to-pages rendering is
    ''' checked.
    ''' </summary>
    <Fact>
    Public Sub ThreadConversionTIFF2PDFWritesEachFrame()
        Dim strFolder As String = NewFolder("PdfNetThreadTiff2Pdf")
        MakeTiff(Path.Combine(strFolder, "y.masked.tif"))
        Call New clsThreadConversion().TIFF2PDF(strFolder & "\y.masked.tif", 3)
        AssertFramesArePages(Path.Combine(strFolder, "y.masked.pdf"))
    End Sub
#End Region

#Region "PDF to TIFF conversions (these also need the Atalasoft and OCR stand-ins)"
    <Fact>
    Public Sub ThreadConversionGetTiffPDFTronMakesOne3PageTiff()
        Dim strFolder As String = NewFolder("PdfNetThreadGetTiff")
        MakeSourcePdf(strFolder)
        ' GetTiffPDFTron runs against module-level values, so each one is saved here and restored
        ' in the Finally. Later tests then start from the values they had before this run.
        Dim blnLoad1st As Boolean = Load1stFile, intAddF As Integer = AddFIndex, intNoD As Integer = strTIFFNoD
        ' The array is cloned, so its saved contents stay intact even if the run changes elements
        ' of arryAllF in place.
        Dim arryF() As String = CType(arryAllF.Clone(), String()), blnXml As Boolean = bFirstXmlGenerated, blnCancel As Boolean = bCanncelled
        Try
            ' The run starts with bCanncelled False, whatever an earlier test left in it.
            bCanncelled = False
            ' MessageBoxAnswerer's timer answers OK to any message box the conversion shows, so
            ' the call cannot block waiting for a user.
            Using New MessageBoxAnswerer()
                Call New clsThreadConversion().GetTiffPDFTron(strFolder & "\x.pdf")
            End Using
            ' The TIFF goes to a temp folder under the PDF's folder. Exactly one file must be
            ' there: a single 3-page x.tif, not one file per page.
            Assert.Equal({"x.tif"}, Directory.GetFiles(Path.Combine(strFolder, "temp"), "*.tif").Select(Function(f) Path.GetFileName(f)).ToArray())
            AssertTiffOf3PagesAt300Dpi(Path.Combine(strFolder, "temp", "x.tif"))
        Finally
            Load1stFile = blnLoad1st : AddFIndex = intAddF : strTIFFNoD = intNoD
            arryAllF = arryF : bFirstXmlGenerated = blnXml : bCanncelled = blnCancel
        End Try
    End Sub

    <Fact>
    Public Sub ConversionGetTiffPDFTronMakesOne3PageTiff()
        Dim strFolder As String = NewFolder("PdfNetConvGetTiff")
        MakeSourcePdf(strFolder)
        ' The TIFF goes to <temp>IRedactTemp/<folder name>/<file name>/.
        Dim strTiffFolder As String = Path.Combine(Path.GetTempPath(), "IRedactTemp", "PdfNetConvGetTiff", "x")
        ' A folder left by an earlier run could already hold x.tif, which would make the
        ' single-file check pass without this run's output, so it is removed first.
        If Directory.Exists(strTiffFolder) Then Directory.Delete(strTiffFolder, True)
        Call New clsConversion().GetTiffPDFTron(strFolder & "\x.pdf")
        Assert.Equal({"x.tif"}, Directory.GetFiles(strTiffFolder, "*.tif").Select(Function(f) Path.GetFileName(f)).ToArray())
        AssertTiffOf3PagesAt300Dpi(Path.Combine(strTiffFolder, "x.tif"))
    End Sub
#End Region

#Region "Helpers"
    ''' <summary>
    ''' Writes folder/x.pdf: three Letter pages, page n with a black square 144 * (n - 1) points
    ''' from the left, nested bookmarks with target pages, one without (unless blnBookmarks is
    ''' False), and keywords.
    ''' </summary>
    Private Function MakeSourcePdf(ByVal strFolder As String, Optional ByVal blnBookmarks As Boolean = True) As String
        Dim doc As New PdfDocument()
        For n As Integer = 1 To 3
            Dim page As PdfPage = doc.AddPage()
            ' 612 x 792 points is 8.5 x 11 inches at 72 points per inch.
            page.Width = PdfSharp.Drawing.XUnit.FromPoint(612) : page.Height = PdfSharp.Drawing.XUnit.FromPoint(792)
            Using gfx As XGraphics = XGraphics.FromPdfPage(page)
                ' The squares start at x = 72, 216 and 360 on pages 1 to 3 and are each 100 wide,
                ' so they never overlap.
                gfx.DrawRectangle(XBrushes.Black, 72 + 144 * (n - 1), 72, 100, 100)
            End Using
        Next
        If blnBookmarks Then
            ' The third argument of Add is PDFsharp's opened flag. Chapter 1 gets two children,
            ' and the first child has its own child, giving the three levels that SourceOutline
            ' indents.
            Dim ch1 As PdfOutline = doc.Outlines.Add("Chapter 1", doc.Pages(0), True)
            ch1.Outlines.Add("Section 1.1", doc.Pages(1), True).Outlines.Add("Part 1.1.a", doc.Pages(2), False)
            ch1.Outlines.Add("Section 1.2", doc.Pages(2), False)
            ' The en dash and the accented letters check that titles outside ASCII survive the
            ' copy unchanged.
            doc.Outlines.Add("Chapitre 2 – Résumé", doc.Pages(1), False)
            ' Notes has no destination page, so Outline prints it with >0.
            doc.Outlines.Add("Notes", Nothing, False)
        End If
        doc.Info.Keywords = "ssn, batch 7"
        Dim strPdf As String = Path.Combine(strFolder, "x.pdf")
        doc.Save(strPdf)
        Return strPdf
    End Function

    ''' <summary>A 3-frame bitonal Group 4 TIFF, 850 x 1100, frame n with a black square 250 * (n - 1) pixels from the left.</summary>
    Private Sub MakeTiff(ByVal strTif As String)
        Dim args As New List(Of String)
        For n As Integer = 1 To 3
            ' Each parenthesised group becomes one frame. For frame n the square spans x from 100
            ' + 250(n-1) to 250 + 250(n-1) and y from 100 to 250; frame 2, for example, gives
            ' "rectangle 350,100 500,250".
            args.Add(String.Format("( -size 850x1100 xc:white -fill black -draw ""rectangle {0},100 {1},250"" )", 100 + 250 * (n - 1), 250 + 250 * (n - 1)))
        Next
        Using proc As Process = Process.Start(New ProcessStartInfo("convert", String.Join(" ", args) & " -monochrome -compress Group4 """ & strTif & """") With {.UseShellExecute = False})
            proc.WaitForExit()
            ' A nonzero exit code from convert fails the test here, before any conversion is
            ' tried.
            Assert.Equal(0, proc.ExitCode)
        End Using
    End Sub

    ''' <summary>The PDF has 3 pages, each showing its frame of MakeTiff's TIFF (placed 612 x 794 at the origin).</summary>
    Private Sub AssertFramesArePages(ByVal strPdf As String)
        Dim doc As New PDFDoc(strPdf)
        Assert.Equal(3, doc.GetPageCount())
        Dim draw As New PDFDraw
        ' At 72 DPI one rendered pixel is one PDF point, so page coordinates serve directly as
        ' pixel coordinates.
        draw.SetDPI(72)
        For n As Integer = 1 To 3
            ' Every page is exported to the same check.tif. The Using block disposes the Bitmap
            ' before the next export overwrites the file.
            Dim strTif As String = Path.Combine(Path.GetDirectoryName(strPdf), "check.tif")
            draw.Export(doc.GetPage(n), strTif, "TIFF")
            Using bmp As New Bitmap(strTif)
                ' Frame m's square centre is (175 + 250(m-1), 175). For m = 2 that maps to x = 425
                ' * 612 \ 850 = 306 and y = 175 * 794 \ 1100 - 2 = 124. Page n must be dark only
                ' at its own frame's centre.
                For m As Integer = 1 To 3
                    ' Frame pixel (x, y) lands at (x * 612 / 850, y * 794 / 1100 - 2) on the page.
                    Assert.Equal(m = n, IsDark(bmp, (175 + 250 * (m - 1)) * 612 \ 850, 175 * 794 \ 1100 - 2))
                Next
            End Using
        Next
    End Sub

    Private Sub AssertTiffOf3PagesAt300Dpi(ByVal strTif As String)
        Using bmp As New Bitmap(strTif)
            Assert.Equal(3, bmp.GetFrameCount(FrameDimension.Page))
            ' Letter at 300 DPI is 8.5 * 300 = 2550 by 11 * 300 = 3300 pixels, and each range
            ' allows 50 either side of that.
            For n As Integer = 0 To 2
                bmp.SelectActiveFrame(FrameDimension.Page, n)
                ' A Letter page at 300 DPI, give or take what deskewing trims or adds.
                Assert.InRange(bmp.Width, 2500, 2600)
                Assert.InRange(bmp.Height, 3250, 3350)
            Next
        End Using
    End Sub

    Private Function IsDark(ByVal bmp As Bitmap, ByVal x As Integer, ByVal y As Integer) As Boolean
        ' GetBrightness gives HSL lightness from 0 to 1. Black square pixels fall below 0.5 and
        ' the white background does not.
        Return bmp.GetPixel(x, y).GetBrightness() < 0.5
    End Function

    ''' <summary>The PDF's outline as PDFsharp reads it, one line per bookmark, then its keywords.</summary>
    Private Function Outline(ByVal strPdf As String) As String
        Dim doc As PdfDocument = PdfReader.Open(strPdf, PdfDocumentOpenMode.Modify)
        Dim lines As New List(Of String)
        ' The result has the shape SourceOutline spells out: two spaces of indent per level, the
        ' 1-based target page after >, and the keywords line last.
        AddOutlines(doc, doc.Outlines, "", lines)
        lines.Add("keywords=" & doc.Info.Keywords)
        Return String.Join(vbLf, lines)
    End Function

    Private Sub AddOutlines(ByVal doc As PdfDocument, ByVal outlines As PdfOutlineCollection, ByVal strIndent As String, ByVal lines As List(Of String))
        For Each item As PdfOutline In outlines
            Dim intPage As Integer = 0
            ' Each bookmark's destination is compared by object ID against every page. A bookmark
            ' with no destination, or one matching no page, keeps 0; if several pages matched, the
            ' last would win.
            For i As Integer = 0 To doc.PageCount - 1
                If item.DestinationPage IsNot Nothing AndAlso item.DestinationPage.Reference.ObjectID.Equals(doc.Pages(i).Reference.ObjectID) Then intPage = i + 1
            Next
            lines.Add(strIndent & item.Title & " >" & intPage)
            ' The recursion adds two spaces of indent for each level of children.
            AddOutlines(doc, item.Outlines, strIndent & "  ", lines)
        Next
    End Sub
#End Region
End Class
