' Stand-in for the Atalasoft dotImage assembly: only the members i-Mask calls, written from
' its callers. Pages are System.Drawing bitmaps; TIFF files are read and written (multi-page,
' Group 4) with BitMiracle.LibTiff.NET. Despeckle and deskew work on a bilevel copy of the page.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports BitMiracle.LibTiff.Classic

' The AnnotateViewer (Atalasoft.dotAnnotate) reads and replaces the pages' bitmaps.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Atalasoft.dotAnnotate")>

Namespace Atalasoft.Imaging
    ''' <summary>One page image.</summary>
    Public Class AtalaImage
        Implements IDisposable
        Friend Property Pixels As Bitmap
        ''' <summary>Loads the first page of an image file (TIFF, or anything System.Drawing reads).</summary>
        Public Sub New(ByVal fileName As String)
            Pixels = LoadPages(fileName)(0).Pixels
        End Sub
        Friend Sub New(ByVal bitmap As Bitmap)
            Pixels = bitmap
        End Sub
        Public Sub Save(ByVal fileName As String, ByVal encoder As Codec.ImageEncoder, ByVal progress As Object)
            Codec.TiffFile.Write(fileName, New AtalaImage() {Me}, CType(encoder, Codec.TiffEncoder))
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            If Pixels IsNot Nothing Then Pixels.Dispose()
            Pixels = Nothing
        End Sub
        ''' <summary>Every page of a file, read through a managed stream so that MONO_IOMAP paths work.</summary>
        Friend Shared Function LoadPages(ByVal fileName As String) As List(Of AtalaImage)
            Dim pages As List(Of AtalaImage) = Codec.TiffFile.Read(File.ReadAllBytes(fileName))
            If pages Is Nothing Then
                ' Not a TIFF: a single-page image that System.Drawing decodes.
                Using ms As New MemoryStream(File.ReadAllBytes(fileName)), img As Image = Image.FromStream(ms)
                    pages = New List(Of AtalaImage) From {New AtalaImage(New Bitmap(img))}
                End Using
            End If
            Return pages
        End Function
    End Class

    ''' <summary>An ordered set of pages with a current page.</summary>
    Public Class ImageCollection
        Implements IDisposable
        Private ReadOnly _items As New List(Of AtalaImage)
        Private _current As AtalaImage
        Public Sub Add(ByVal image As AtalaImage)
            _items.Add(image)
        End Sub
        Public Sub Clear()
            _items.Clear()
            _current = Nothing
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As AtalaImage
            Get
                Return _items(index)
            End Get
        End Property
        Public Property Current() As AtalaImage
            Get
                Return _current
            End Get
            Set(ByVal value As AtalaImage)
                _current = value
            End Set
        End Property
        Public Function IndexOf(ByVal image As AtalaImage) As Integer
            Return _items.IndexOf(image)
        End Function
        ''' <summary>Writes all pages, in order, as one multi-page TIFF.</summary>
        Public Sub Save(ByVal fileName As String, ByVal encoder As Codec.ImageEncoder, ByVal progress As Object)
            Codec.TiffFile.Write(fileName, _items, CType(encoder, Codec.TiffEncoder))
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub
    End Class

    ''' <summary>
    ''' Bilevel page data: one byte per pixel, 1 for ink (black) and 0 for paper, row by row.
    ''' </summary>
    Friend Class InkMap
        Public ReadOnly Width As Integer
        Public ReadOnly Height As Integer
        Public ReadOnly Ink() As Byte
        ' Resolution in dots per inch; 0 when unknown (Mono's new bitmaps have none).
        Public DpiX As Single
        Public DpiY As Single
        Public Sub New(ByVal width As Integer, ByVal height As Integer)
            Me.Width = width
            Me.Height = height
            ReDim Ink(width * height - 1)
        End Sub
        ''' <summary>Thresholds any bitmap: pixels darker than mid-grey are ink.</summary>
        Public Shared Function FromBitmap(ByVal bmp As Bitmap) As InkMap
            Dim argb(bmp.Width * bmp.Height - 1) As Integer
            Dim data As BitmapData = bmp.LockBits(New Rectangle(Point.Empty, bmp.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Marshal.Copy(data.Scan0, argb, 0, argb.Length)
            bmp.UnlockBits(data)
            Return FromArgb(argb, bmp.Width, bmp.Height, bmp.HorizontalResolution, bmp.VerticalResolution)
        End Function
        Public Shared Function FromArgb(ByVal argb() As Integer, ByVal w As Integer, ByVal h As Integer, ByVal dpiX As Single, ByVal dpiY As Single) As InkMap
            Dim map As New InkMap(w, h) With {.DpiX = dpiX, .DpiY = dpiY}
            For i As Integer = 0 To argb.Length - 1
                Dim c As Integer = argb(i)
                ' Transparent pixels count as paper.
                If (((c >> 16) And 255) * 299 + ((c >> 8) And 255) * 587 + (c And 255) * 114) < 128000 AndAlso ((c >> 24) And 255) >= 128 Then map.Ink(i) = 1
            Next
            Return map
        End Function
        ''' <summary>A 1 bpp bitmap (palette: 0 white, 1 black) of the map, with its resolution.</summary>
        Public Function ToBitmap() As Bitmap
            Dim bmp As New Bitmap(Width, Height, PixelFormat.Format1bppIndexed)
            Dim palette As ColorPalette = bmp.Palette
            palette.Entries(0) = Color.White
            palette.Entries(1) = Color.Black
            bmp.Palette = palette
            If DpiX > 0 AndAlso DpiY > 0 Then bmp.SetResolution(DpiX, DpiY)
            Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.WriteOnly, PixelFormat.Format1bppIndexed)
            For y As Integer = 0 To Height - 1
                Dim row() As Byte = PackRow(y)
                Marshal.Copy(row, 0, data.Scan0 + y * data.Stride, row.Length)
            Next
            bmp.UnlockBits(data)
            Return bmp
        End Function
        ''' <summary>One row, 8 pixels a byte, most significant bit first, 1 for ink.</summary>
        Public Function PackRow(ByVal y As Integer) As Byte()
            Dim row((Width + 7) \ 8 - 1) As Byte
            For x As Integer = 0 To Width - 1
                If Ink(y * Width + x) = 1 Then row(x >> 3) = row(x >> 3) Or CByte(&H80 >> (x And 7))
            Next
            Return row
        End Function
    End Class
End Namespace

Namespace Atalasoft.Imaging.Codec
    Public MustInherit Class ImageEncoder
    End Class

    Public Enum TiffCompression
        [Default] = 0
        NoCompression = 1
        Group4FaxEncoding = 2
    End Enum

    ''' <summary>Writes bilevel TIFF pages: uncompressed for NoCompression, Group 4 fax otherwise.</summary>
    Public Class TiffEncoder
        Inherits ImageEncoder
        Public ReadOnly Compression As TiffCompression
        Public ReadOnly Append As Boolean
        Public Sub New(ByVal compression As TiffCompression, ByVal append As Boolean)
            Me.Compression = compression
            Me.Append = append
        End Sub
    End Class

    ''' <summary>TIFF reading and writing through LibTiff.NET.</summary>
    Friend Module TiffFile
        ''' <summary>Every page of a TIFF, or Nothing when the bytes are not a TIFF.</summary>
        Public Function Read(ByVal bytes() As Byte) As List(Of AtalaImage)
            ' A TIFF starts with "II" (little-endian) or "MM" (big-endian).
            If bytes.Length < 8 OrElse bytes(0) <> bytes(1) OrElse (bytes(0) <> &H49 AndAlso bytes(0) <> &H4D) Then Return Nothing
            Using tif As Tiff = Tiff.ClientOpen("page", "r", New MemoryStream(bytes), New TiffStream())
                If tif Is Nothing Then Return Nothing
                Dim pages As New List(Of AtalaImage)
                For page As Integer = 0 To tif.NumberOfDirectories() - 1
                    tif.SetDirectory(CShort(page))
                    pages.Add(New AtalaImage(ReadPage(tif)))
                Next
                Return pages
            End Using
        End Function
        Private Function ReadPage(ByVal tif As Tiff) As Bitmap
            Dim w As Integer = tif.GetField(TiffTag.IMAGEWIDTH)(0).ToInt()
            Dim h As Integer = tif.GetField(TiffTag.IMAGELENGTH)(0).ToInt()
            Dim raster(w * h - 1) As Integer
            If Not tif.ReadRGBAImageOriented(w, h, raster, Orientation.TOPLEFT) Then Throw New IOException("Unsupported TIFF page")
            ' LibTiff packs A,B,G,R from the high byte down; GDI+ wants A,R,G,B.
            For i As Integer = 0 To raster.Length - 1
                Dim v As Integer = raster(i)
                raster(i) = (v And &HFF00FF00) Or ((v And &HFF) << 16) Or ((v >> 16) And &HFF)
            Next
            Dim dpi() As Single = {Field(tif, TiffTag.XRESOLUTION), Field(tif, TiffTag.YRESOLUTION)}
            If Field(tif, TiffTag.RESOLUTIONUNIT) = ResUnit.CENTIMETER Then dpi = {dpi(0) * 2.54F, dpi(1) * 2.54F}
            If Field(tif, TiffTag.BITSPERSAMPLE) <= 1 AndAlso Field(tif, TiffTag.SAMPLESPERPIXEL) <= 1 Then
                ' Bilevel pages stay 1 bpp: a 300 DPI letter page is 1 MB instead of 34 MB.
                Return InkMap.FromArgb(raster, w, h, dpi(0), dpi(1)).ToBitmap()
            End If
            Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
            Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
            Marshal.Copy(raster, 0, data.Scan0, raster.Length)
            bmp.UnlockBits(data)
            If dpi(0) > 0 AndAlso dpi(1) > 0 Then bmp.SetResolution(dpi(0), dpi(1))
            Return bmp
        End Function
        ''' <summary>A tag's first value, 0 when the page has none.</summary>
        Private Function Field(ByVal tif As Tiff, ByVal tag As TiffTag) As Single
            Dim v As FieldValue() = tif.GetField(tag)
            Return If(v Is Nothing, 0, v(0).ToFloat())
        End Function
        ''' <summary>Writes the pages as one bilevel TIFF, one directory per page.</summary>
        Public Sub Write(ByVal fileName As String, ByVal pages As IList(Of AtalaImage), ByVal encoder As TiffEncoder)
            Dim comp As Compression = If(encoder IsNot Nothing AndAlso encoder.Compression = TiffCompression.NoCompression, Compression.NONE, Compression.CCITTFAX4)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.ReadWrite)
                Using tif As Tiff = Tiff.ClientOpen("pages", "w", fs, New TiffStream())
                    For page As Integer = 0 To pages.Count - 1
                        Dim map As InkMap = InkMap.FromBitmap(pages(page).Pixels)
                        tif.SetField(TiffTag.SUBFILETYPE, FileType.PAGE)
                        tif.SetField(TiffTag.IMAGEWIDTH, map.Width)
                        tif.SetField(TiffTag.IMAGELENGTH, map.Height)
                        tif.SetField(TiffTag.BITSPERSAMPLE, 1)
                        tif.SetField(TiffTag.SAMPLESPERPIXEL, 1)
                        tif.SetField(TiffTag.COMPRESSION, comp)
                        tif.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISWHITE)
                        tif.SetField(TiffTag.ROWSPERSTRIP, map.Height)
                        If map.DpiX > 0 AndAlso map.DpiY > 0 Then
                            tif.SetField(TiffTag.XRESOLUTION, map.DpiX)
                            tif.SetField(TiffTag.YRESOLUTION, map.DpiY)
                            tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
                        End If
                        tif.SetField(TiffTag.PAGENUMBER, page, pages.Count)
                        For y As Integer = 0 To map.Height - 1
                            tif.WriteScanline(map.PackRow(y), y)
                        Next
                        tif.WriteDirectory()
                    Next
                End Using
            End Using
        End Sub
    End Module
End Namespace

Namespace Atalasoft.Imaging.ImageProcessing
    Public Class ImageResults
        Public Image As AtalaImage
    End Class
End Namespace

Namespace Atalasoft.Imaging.ImageProcessing.Document
    Public Class AutoDeskewResults
        Inherits ImageResults
    End Class

    ''' <summary>
    ''' Removes specks: small black connected components that stand alone. A component is dropped
    ''' when it is no bigger than a "speck" (about 1/100 inch across) and no other ink lies within
    ''' twice that distance, or when it has only a pixel or two. Text strokes, the dots of i and j
    ''' and full stops are big enough or close enough to other ink to stay.
    ''' </summary>
    Public Class DocumentDespeckleCommand
        ''' <summary>When False only 1 bpp pages are accepted, as bilevel is what the command is for.</summary>
        Public ApplyToAnyPixelFormat As Boolean
        Public Function Apply(ByVal image As AtalaImage) As ImageResults
            If Not ApplyToAnyPixelFormat AndAlso image.Pixels.PixelFormat <> PixelFormat.Format1bppIndexed Then
                Throw New ArgumentException("The image is not 1 bpp; set ApplyToAnyPixelFormat.")
            End If
            Dim map As InkMap = InkMap.FromBitmap(image.Pixels)
            Dim w As Integer = map.Width, h As Integer = map.Height
            ' A page of unknown resolution is taken as a 300 DPI scan, the program's own render.
            Dim speck As Integer = Math.Max(1, CInt(Math.Round(If(map.DpiX > 0, map.DpiX, 300) / 100)))
            Dim reach As Integer = speck * 2
            Dim tiny As Integer = (speck * speck) \ 4
            Dim seen(w * h - 1) As Boolean
            Dim queue(w * h - 1) As Integer
            For start As Integer = 0 To w * h - 1
                If map.Ink(start) = 0 OrElse seen(start) Then Continue For
                ' Flood fill of one 8-connected component; queue(0 .. tail-1) holds its pixels.
                Dim head As Integer = 0, tail As Integer = 1
                queue(0) = start
                seen(start) = True
                Dim x0 As Integer = w, y0 As Integer = h, x1 As Integer = -1, y1 As Integer = -1
                While head < tail
                    Dim p As Integer = queue(head)
                    head += 1
                    Dim px As Integer = p Mod w, py As Integer = p \ w
                    x0 = Math.Min(x0, px) : x1 = Math.Max(x1, px) : y0 = Math.Min(y0, py) : y1 = Math.Max(y1, py)
                    For ny As Integer = Math.Max(0, py - 1) To Math.Min(h - 1, py + 1)
                        For nx As Integer = Math.Max(0, px - 1) To Math.Min(w - 1, px + 1)
                            Dim q As Integer = ny * w + nx
                            If map.Ink(q) = 1 AndAlso Not seen(q) Then
                                seen(q) = True
                                queue(tail) = q
                                tail += 1
                            End If
                        Next
                    Next
                End While
                Dim remove As Boolean = tail <= tiny
                If Not remove AndAlso x1 - x0 < speck AndAlso y1 - y0 < speck Then
                    ' Isolated when all the ink within reach of its box is its own.
                    Dim around As Integer = 0
                    For ny As Integer = Math.Max(0, y0 - reach) To Math.Min(h - 1, y1 + reach)
                        For nx As Integer = Math.Max(0, x0 - reach) To Math.Min(w - 1, x1 + reach)
                            around += map.Ink(ny * w + nx)
                        Next
                    Next
                    remove = (around = tail)
                End If
                If remove Then
                    For i As Integer = 0 To tail - 1
                        map.Ink(queue(i)) = 0
                    Next
                End If
            Next
            Return New ImageResults With {.Image = New AtalaImage(map.ToBitmap())}
        End Function
    End Class

    ''' <summary>
    ''' Finds the skew of the text lines and turns the page level. The skew is the angle, within
    ''' 15 degrees either way, at which the bottom edges of the ink, projected along that angle,
    ''' pile up into the sharpest rows (largest sum of squared row counts): first in half-degree
    ''' steps, then in 1/20 degree steps around the best. The page is then rotated about its centre,
    ''' keeping its size, with white where nothing was.
    ''' </summary>
    Public Class AutoDeskewCommand
        Public Function Apply(ByVal image As AtalaImage) As AutoDeskewResults
            Dim map As InkMap = InkMap.FromBitmap(image.Pixels)
            Dim w As Integer = map.Width, h As Integer = map.Height
            ' Bottom edges of the ink: ink pixels with paper below them.
            Dim xs As New List(Of Integer), ys As New List(Of Integer)
            For y As Integer = 0 To h - 2
                For x As Integer = 0 To w - 1
                    If map.Ink(y * w + x) = 1 AndAlso map.Ink((y + 1) * w + x) = 0 Then
                        xs.Add(x)
                        ys.Add(y)
                    End If
                Next
            Next
            Dim best As Double = 0
            If xs.Count >= 20 Then
                best = BestAngle(xs, ys, w, h, -15, 15, 0.5)
                best = BestAngle(xs, ys, w, h, best - 0.5, best + 0.5, 0.05)
            End If
            Dim turned As New InkMap(w, h) With {.DpiX = map.DpiX, .DpiY = map.DpiY}
            Dim cos As Double = Math.Cos(best * Math.PI / 180), sin As Double = Math.Sin(best * Math.PI / 180)
            Dim cx As Double = (w - 1) / 2.0, cy As Double = (h - 1) / 2.0
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    ' The level page's pixel (x, y) comes from the skewed page turned by the angle.
                    Dim sx As Integer = CInt(Math.Round(cx + (x - cx) * cos - (y - cy) * sin))
                    Dim sy As Integer = CInt(Math.Round(cy + (x - cx) * sin + (y - cy) * cos))
                    If sx >= 0 AndAlso sy >= 0 AndAlso sx < w AndAlso sy < h Then turned.Ink(y * w + x) = map.Ink(sy * w + sx)
                Next
            Next
            Return New AutoDeskewResults With {.Image = New AtalaImage(turned.ToBitmap())}
        End Function
        ''' <summary>The angle (degrees, y pointing down) in [from, upTo] whose projection is sharpest.</summary>
        Private Shared Function BestAngle(ByVal xs As List(Of Integer), ByVal ys As List(Of Integer), ByVal w As Integer, ByVal h As Integer,
                                          ByVal from As Double, ByVal upTo As Double, ByVal stepSize As Double) As Double
            Dim bins(h + 2 * w + 2) As Integer
            Dim found As Double = 0, bestScore As Double = -1
            For i As Integer = 0 To CInt(Math.Round((upTo - from) / stepSize))
                Dim angle As Double = from + i * stepSize
                Dim cos As Double = Math.Cos(angle * Math.PI / 180), sin As Double = Math.Sin(angle * Math.PI / 180)
                Array.Clear(bins, 0, bins.Length)
                For k As Integer = 0 To xs.Count - 1
                    ' Points on a line y = y0 + x tan(angle) share this value.
                    bins(CInt(ys(k) * cos - xs(k) * sin) + w + 1) += 1
                Next
                Dim score As Double = 0
                For Each n As Integer In bins
                    score += CDbl(n) * n
                Next
                If score > bestScore OrElse (score = bestScore AndAlso Math.Abs(angle) < Math.Abs(found)) Then
                    bestScore = score
                    found = angle
                End If
            Next
            Return found
        End Function
    End Class
End Namespace

Namespace Atalasoft.Imaging.WinControls
    Public Enum AntialiasDisplayMode
        None
        ReductionOnly
        Full
    End Enum

    Public Enum AutoZoomMode
        None
        FitToWidth
        BestFit
    End Enum
End Namespace
