Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec
Imports Atalasoft.Imaging.WinControls
Imports BitMiracle.LibTiff.Classic
Imports Xunit

''' <summary>
''' The Atalasoft stand-ins as i-Mask uses them: despeckle and deskew in the conversion classes,
''' and mask editing and burning on the Review form.
''' </summary>
Public Class AtalasoftTests
    Private Const Text As String = "Social Security 123-45-6789 is listed; its pages (ij.) follow"

#Region "Despeckle and deskew"

    <Fact>
    Public Sub TIFDeskewDespecklesTheCopiedTiffInPlace()
        Dim strFile As String = NewFolder("despeckle") & "\doc.tif"
        Dim specks() As Point = {New Point(1500, 40), New Point(60, 1000), New Point(900, 1150), New Point(1540, 1150), New Point(700, 60)}
        Using page As Bitmap = TextPage(0)
            Using g As Graphics = Graphics.FromImage(page)
                For i As Integer = 0 To specks.Length - 1
                    g.FillRectangle(Brushes.Black, specks(i).X, specks(i).Y, 1 + i Mod 3, 1 + i Mod 3)
                Next
            End Using
            ' System.Drawing writes an LZW colour TIFF, as a scanner might.
            page.Save(strFile.Replace("\"c, "/"c), ImageFormat.Tiff)
        End Using
        Dim before As Boolean(,) = ReadTiff(strFile)(0).Ink

        ' The cancel flag makes TIFDeskew stop right after the image step, before OCR.
        bCanncelled = True
        Try
            Dim conversion As New clsThreadConversion
            conversion.TIFDeskew(strFile)
        Finally
            bCanncelled = False
        End Try

        Dim after As TiffPage = ReadTiff(strFile)(0)
        Assert.Equal(Compression.CCITTFAX4, after.Compression)
        For Each p As Point In specks
            Assert.True(before(p.X, p.Y))
            Assert.False(after.Ink(p.X, p.Y), "speck at " & p.ToString() & " is still there")
        Next
        ' Every stroke of the text, with the dots of i and j and the full stops, is kept.
        Dim text, kept As Integer
        For x As Integer = 0 To 1599
            For y As Integer = 150 To 950
                If before(x, y) Then text += 1 : If after.Ink(x, y) Then kept += 1
            Next
        Next
        Assert.True(text > 20000)
        Assert.Equal(text, kept)
    End Sub

    <Fact>
    Public Sub ClsConversionTIFDeskewLevelsTurnedTextLines()
        Dim strFile As String = NewFolder("deskew") & "\doc.tif"
        Using pages As New ImageCollection
            Using page As Bitmap = TextPage(3.5F)
                page.Save(strFile.Replace("\"c, "/"c).Replace(".tif", ".png"), ImageFormat.Png)
            End Using
            pages.Add(New AtalaImage(strFile.Replace(".tif", ".png")))
            pages.Save(strFile, New TiffEncoder(TiffCompression.Group4FaxEncoding, False), Nothing)
        End Using
        Dim before As Boolean(,) = ReadTiff(strFile)(0).Ink
        Assert.True(TopInk(before, 900, 1050) - TopInk(before, 250, 400) > 30)

        ' OCR of the result may fail in this environment; clsConversion logs that itself.
        Dim conversion As New clsConversion
        conversion.TIFDeskew(strFile)

        Dim after As TiffPage = ReadTiff(strFile)(0)
        Assert.Equal(Compression.CCITTFAX4, after.Compression)
        Assert.Equal(1600, after.Ink.GetLength(0))
        Assert.Equal(1200, after.Ink.GetLength(1))
        ' The top of the first line lies at the same height at its left and right ends.
        Assert.InRange(TopInk(after.Ink, 900, 1050) - TopInk(after.Ink, 250, 400), -3, 3)
    End Sub

#End Region

#Region "Review form: drawing, editing and burning masks"

    <Fact>
    Public Sub ReviewFormEditsBoxesWithTheMouseAndBurnsThemIntoTheTiff()
        Dim strFile As String = NewFolder("review") & "/B1/doc.masked.tif"
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        ' Page 1 is black where the masks go; page 2 is blank.
        Using pages As New ImageCollection
            For i As Integer = 0 To 1
                Using bmp As New Bitmap(1700, 2200)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        If i = 0 Then g.FillRectangle(Brushes.Black, 200, 300, 1200, 800)
                    End Using
                    bmp.Save(strFile.Replace(".tif", i & ".png"), ImageFormat.Png)
                End Using
                pages.Add(New AtalaImage(strFile.Replace(".tif", i & ".png")))
            Next
            pages.Save(strFile, New TiffEncoder(TiffCompression.Group4FaxEncoding, False), Nothing)
        End Using

        Dim form As New frmIMask_Reflesh()
        Try
            form.Show()
            Application.DoEvents()
            form.strSelectedFile = strFile
            SetField(form, "arryMDir", New String() {strFile})
            SetField(form, "arryMI", 0)
            CallPrivate(form, "LoadFirstFile")
            Dim view As AnnotateViewer = form.AnnoteView
            Assert.Equal(2, view.Images.Count)
            Assert.Same(view.Images(0), view.Image)
            Assert.True(WaitUntil(Function() view.Width > 300, 10))
            view.AutoZoom = AutoZoomMode.None
            view.Zoom = 0.8
            view.ScrollPosition = New Point(0, 0)
            Dim items As AnnotationUICollection = view.Annotations.CurrentLayer.Items

            ' A drag on empty page space draws the armed box; the form names it and arms another.
            Drag(view, 250, 320, 650, 480)
            Assert.Equal(1, items.Count)
            Dim box As AnnotationUI = items(0)
            Assert.IsType(Of RectangleAnnotation)(box)
            Assert.Equal(New RectangleF(250, 320, 400, 160), box.Bounds)
            Assert.Equal("0*1*B1*doc.masked.tif", box.UserName)

            ' A click selects it; a drag on its bottom-right grip resizes it; a drag moves it.
            Dim resized As Integer
            AddHandler view.AnnotationResized, Sub(s, e) resized += 1
            Drag(view, 300, 400, 300, 400)
            Assert.True(box.Selected)
            Assert.Same(box, view.Annotations.SelectedAnnotations(0))
            Drag(view, 650, 480, 1050, 520)
            Assert.Equal(1, resized)
            Assert.Equal(New RectangleF(250, 320, 800, 200), box.Bounds)
            Drag(view, 400, 400, 500, 440)
            Assert.Equal(New RectangleF(350, 360, 800, 200), box.Bounds)

            ' A second box, selected and deleted with the Delete key, leaves no mask.
            Drag(view, 300, 900, 700, 1000)
            Assert.Equal(2, items.Count)
            Drag(view, 500, 950, 500, 950)
            Assert.False(box.Selected)
            Dim delete As New KeyEventArgs(System.Windows.Forms.Keys.Delete)
            CallPrivate(view, "OnKeyDown", delete)
            Assert.Equal(1, items.Count)
            Assert.Same(box, items(0))

            ' The view can be scrolled and turned; clicks still land on the page under the mouse.
            view.RotateDocument(DocumentRotation.Rotate90)
            view.ScrollPosition = New Point(-300, -50)
            box.Selected = False
            ' Turned clockwise, page point (500, 450) shows at (2200 - 450, 500) of the turned page.
            ClickAt(view, 2200 - 450, 500, 300, 50)
            Assert.True(box.Selected)
            Assert.Equal(New RectangleF(350, 360, 800, 200), box.Bounds)

            Using answerer As New MessageBoxAnswerer
                Click(Field(form, "_pcTiffSave"))
                Assert.Contains("File doc.masked.tif has been saved with data redaction", answerer.Texts)
            End Using
        Finally
            form.Close()
            form.Dispose()
        End Try

        Dim saved As List(Of TiffPage) = ReadTiff(strFile)
        Assert.Equal(2, saved.Count)
        Assert.Equal(Compression.CCITTFAX4, saved(0).Compression)
        Assert.Equal(Compression.CCITTFAX4, saved(1).Compression)
        ' Inside the mask the black is replaced by white with a row of black asterisks.
        Dim inside As Double = InkShare(saved(0).Ink, New Rectangle(352, 362, 796, 196))
        Assert.InRange(inside, 0.02, 0.6)
        Assert.Equal(1.0, InkShare(saved(0).Ink, New Rectangle(300, 900, 400, 100)))
        Assert.Equal(1.0, InkShare(saved(0).Ink, New Rectangle(210, 310, 100, 40)))
        Assert.Equal(0.0, InkShare(saved(1).Ink, New Rectangle(0, 0, 1700, 2200)))
    End Sub

    ''' <summary>A click at a point of the page as turned on screen (page pixels), the view scrolled by scrollX, scrollY.</summary>
    Private Shared Sub ClickAt(ByVal view As AnnotateViewer, ByVal x As Single, ByVal y As Single, ByVal scrollX As Integer, ByVal scrollY As Integer)
        Dim p As New Point(CInt(x * view.Zoom) - scrollX, CInt(y * view.Zoom) - scrollY)
        CallPrivate(view, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        CallPrivate(view, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
    End Sub

#End Region

#Region "Pages and TIFF reading"

    ''' <summary>A 1600x1200, 300 DPI page of text lines, turned clockwise by the given degrees.</summary>
    Private Shared Function TextPage(ByVal degrees As Single) As Bitmap
        Dim bmp As New Bitmap(1600, 1200, PixelFormat.Format24bppRgb)
        bmp.SetResolution(300, 300)
        Using g As Graphics = Graphics.FromImage(bmp), f As New Font("Arial", 34, GraphicsUnit.Pixel)
            g.Clear(Color.White)
            g.TranslateTransform(800, 600)
            g.RotateTransform(degrees)
            g.TranslateTransform(-800, -600)
            For line As Integer = 0 To 9
                g.DrawString(Text, f, Brushes.Black, 100, 200 + line * 70)
            Next
        End Using
        Return bmp
    End Function

    Private Class TiffPage
        Public Compression As Compression
        Public Ink As Boolean(,)
    End Class

    ''' <summary>Every page of a bilevel TIFF, read with LibTiff: its compression and its black pixels.</summary>
    Private Shared Function ReadTiff(ByVal strFile As String) As List(Of TiffPage)
        Dim pages As New List(Of TiffPage)
        Using tif As Tiff = Tiff.ClientOpen("t", "r", New MemoryStream(File.ReadAllBytes(strFile)), New TiffStream())
            Do
                Dim w As Integer = tif.GetField(TiffTag.IMAGEWIDTH)(0).ToInt(), h As Integer = tif.GetField(TiffTag.IMAGELENGTH)(0).ToInt()
                Dim raster(w * h - 1) As Integer
                Assert.True(tif.ReadRGBAImageOriented(w, h, raster, Orientation.TOPLEFT))
                Dim page As New TiffPage With {.Compression = CType(tif.GetField(TiffTag.COMPRESSION)(0).ToInt(), Compression)}
                ReDim page.Ink(w - 1, h - 1)
                For y As Integer = 0 To h - 1
                    For x As Integer = 0 To w - 1
                        page.Ink(x, y) = Tiff.GetG(raster(y * w + x)) < 128
                    Next
                Next
                pages.Add(page)
            Loop While tif.ReadDirectory()
        End Using
        Return pages
    End Function

    ''' <summary>The first row, from the top, with ink between the two columns.</summary>
    Private Shared Function TopInk(ByVal ink As Boolean(,), ByVal x0 As Integer, ByVal x1 As Integer) As Integer
        For y As Integer = 0 To ink.GetLength(1) - 1
            For x As Integer = x0 To x1
                If ink(x, y) Then Return y
            Next
        Next
        Return -1
    End Function

    Private Shared Function InkShare(ByVal ink As Boolean(,), ByVal area As Rectangle) As Double
        Dim n As Integer
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                If ink(x, y) Then n += 1
            Next
        Next
        Return n / (area.Width * area.Height)
    End Function

#End Region
End Class
