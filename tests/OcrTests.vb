Imports System.Drawing.Imaging
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Text
Imports iQDataProvider
Imports IMaskAutozone
Imports Xunit

''' <summary>
''' OCR and suspect finding through the program's conversion path (clsThreadConversion), which
''' uses the IQOCRT32, iQDataProvider and IMaskAutozone stand-ins.
''' </summary>
Public Class OcrTests
    ''' <summary>
    ''' Passed as the second argument of GetSuspectFormats.
    ''' </summary>
    Private Const US As String = "001"

#Region "Helpers"
    ''' <summary>A white 2550 x 3300 page (letter at 300 DPI) with the lines in black, 150 px apart
    ''' from (200, 300).</summary>
    Private Shared Function MakePage(ByVal ParamArray strLines() As String) As Bitmap
        ' The page is 24-bit, so SaveTiff can read one colour byte per pixel at x * 3.
        Dim bmp As New Bitmap(2550, 3300, PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmp), fnt As New Font("DejaVu Sans", 60, GraphicsUnit.Pixel)
            g.Clear(Color.White)
            For i As Integer = 0 To strLines.Length - 1
                ' Line i is drawn at y = 300 + 150 * i, which is what the InRange checks in
                ' ConvertFiles rely on.
                g.DrawString(strLines(i), fnt, Brushes.Black, 200, 300 + i * 150)
            Next
        End Using
        Return bmp
    End Function

    ''' <summary>Writes the pages as an uncompressed bilevel TIFF at 300 DPI, one IFD a page
    ''' (libgdiplus can't write more than one page).</summary>
    Private Shared Sub SaveTiff(ByVal strFile As String, ByVal ParamArray pages() As Bitmap)
        Using bw As New BinaryWriter(File.Create(strFile))
            bw.Write(New Byte() {&H49, &H49, 42, 0, 8, 0, 0, 0})
            For p As Integer = 0 To pages.Length - 1
                Dim bmp As Bitmap = pages(p)
                ' Each row is packed eight pixels to a byte and rounded up: 2550 px gives (2550 +
                ' 7) \ 8 = 319 bytes.
                Dim intRow As Integer = (bmp.Width + 7) \ 8
                Dim bits(intRow * bmp.Height - 1) As Byte
                Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                ' Stride can include padding beyond Width * 3, so the buffer is sized and indexed
                ' by Stride.
                Dim rgb(data.Stride * bmp.Height - 1) As Byte
                Marshal.Copy(data.Scan0, rgb, 0, rgb.Length)
                bmp.UnlockBits(data)
                For y As Integer = 0 To bmp.Height - 1
                    For x As Integer = 0 To bmp.Width - 1
                        ' A pixel darker than 128 sets its bit, with the leftmost pixel in the
                        ' high bit: x = 9 goes to byte 1 with mask &H40. Only the first byte of
                        ' each pixel is read, which is enough because the page holds only black
                        ' and white.
                        If rgb(y * data.Stride + x * 3) < 128 Then bits(y * intRow + x \ 8) = bits(y * intRow + x \ 8) Or CByte(&H80 >> (x Mod 8))
                    Next
                Next
                ' 10 tags (width, height, 1 bit, no compression, white is 0, strip, rows, bytes,
                ' x and y resolution), the next IFD's offset, 300/1 and the pixels.
                Dim lngRes As Long = bw.BaseStream.Position + 2 + 10 * 12 + 4
                ' Each triple is a tag, its field type and its value. Tag 273 points past the
                ' 8-byte resolution pair to the pixels, and 282 and 283 share that pair.
                Dim tags() As Integer = {256, 4, bmp.Width, 257, 4, bmp.Height, 258, 3, 1, 259, 3, 1, 262, 3, 0,
                    273, 4, CInt(lngRes + 8), 278, 4, bmp.Height, 279, 4, bits.Length, 282, 5, CInt(lngRes), 283, 5, CInt(lngRes)}
                bw.Write(10US)
                For i As Integer = 0 To tags.Length - 1 Step 3
                    bw.Write(CUShort(tags(i)))
                    bw.Write(CUShort(tags(i + 1)))
                    ' Every tag holds exactly one value.
                    bw.Write(1UI)
                    bw.Write(CUInt(tags(i + 2)))
                Next
                ' The next page's IFD starts right after this page's pixels, and 0 ends the chain
                ' after the last page.
                bw.Write(CUInt(If(p = pages.Length - 1, 0, lngRes + 8 + bits.Length)))
                bw.Write(300UI)
                bw.Write(1UI)
                bw.Write(bits)
                ' The bitmaps passed in are disposed here, so callers hand over fresh ones from
                ' MakePage.
                bmp.Dispose()
            Next
        End Using
    End Sub

    ''' <summary>Writes a one-page .pro: a line of words per text line, 100 px apart, each word
    ''' 30 px a character with a 30 px gap, OCR confidence 90.</summary>
    Private Shared Sub WritePro(ByVal strFile As String, ByVal ParamArray strLines() As String)
        Dim sb As New StringBuilder("IMASKPRO" & vbTab & "1" & vbLf & "PAGE" & vbTab & "1" & vbTab & "0" & vbLf)
        For i As Integer = 0 To strLines.Length - 1
            ' Every line starts again at x = 100.
            Dim intLeft As Integer = 100
            For Each strWord As String In strLines(i).Split(" "c)
                sb.Append(String.Join(vbTab, "WORD", 1, i + 1, intLeft, 100 + i * 100, intLeft + 30 * strWord.Length, 160 + i * 100, 90, strWord) & vbLf)
                intLeft += 30 * strWord.Length + 30
            Next
        Next
        File.WriteAllText(strFile, sb.ToString())
    End Sub

#End Region

#Region "Through the program"
    ''' <summary>Sets the kinds' flags and the country for one test; Dispose puts them back.</summary>
    Private Class Kinds
        Implements IDisposable
        ''' <summary>
        ''' The field initializer runs before the constructor body, so this snapshot holds the flags
        ''' as they were before the test changed them.
        ''' </summary>
        Private ReadOnly blnOld() As Boolean = {blnSSN, blnFID, blnNamNAdd, blnAgeNDOB, blnCredit, blnEmailId, blnWebsite, blnTelephone, blnZip, blnCountry}
        Public Sub New(ByVal blnUS As Boolean, ByVal ParamArray intKinds() As Integer)
            ' Kind numbers: 1 sets SSN, 2 FID, 4 Zip, 5 Telephone, 6 Website, 7 EmailId, 8
            ' NamNAdd, 9 AgeNDOB and 10 Credit. 3 sets nothing.
            blnSSN = intKinds.Contains(1) : blnFID = intKinds.Contains(2) : blnZip = intKinds.Contains(4) : blnTelephone = intKinds.Contains(5)
            blnWebsite = intKinds.Contains(6) : blnEmailId = intKinds.Contains(7) : blnNamNAdd = intKinds.Contains(8)
            blnAgeNDOB = intKinds.Contains(9) : blnCredit = intKinds.Contains(10) : blnCountry = blnUS
            bCanncelled = False
            ' The shared objProHash is cleared both here and in Dispose, so entries from another
            ' test never reach the counts.
            objProHash.ProHashClear()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            blnSSN = blnOld(0) : blnFID = blnOld(1) : blnNamNAdd = blnOld(2) : blnAgeNDOB = blnOld(3) : blnCredit = blnOld(4)
            blnEmailId = blnOld(5) : blnWebsite = blnOld(6) : blnTelephone = blnOld(7) : blnZip = blnOld(8) : blnCountry = blnOld(9)
            objProHash.ProHashClear()
        End Sub
    End Class

    ''' <summary>The rows of a document's XML: key, then left, top, right, bottom and confidence.</summary>
    Private Shared Function XmlRows(ByVal strXml As String) As List(Of Tuple(Of String, Integer()))
        Dim ds As New DataSet
        ds.ReadXml(strXml)
        ' A document without rows can give a DataSet with no tables, and that case returns an
        ' empty list.
        If ds.Tables.Count = 0 Then Return New List(Of Tuple(Of String, Integer()))
        ' Each Value is split on * into integers, so every field must be numeric. The word is not
        ' written to this XML.
        Return ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) Tuple.Create(CStr(r("Key")), CStr(r("Value")).Split("*"c).Select(Function(s) CInt(s)).ToArray())).ToList()
    End Function

    <Fact>
    Public Sub FillHashTableAndGenerateXmlKeepEachSuspectsBoxAndConfidence()
        ' The keys take B1 from the folder above temp, as the expected keys show.
        Dim strTemp As String = NewFolder("ocr-hash") & "/B1\temp"
        Directory.CreateDirectory(strTemp)
        WritePro(strTemp & "\doc.pro", "SSN: 123-45-6789", "Bad: 123-00-6789")
        Using objKinds As New Kinds(True, 1)
            Dim objCnc As New ClsCNC
            objCnc.LoadPROFile(strTemp & "\doc.pro", False, "OCR")
            ' Only format "1" is requested, matching the single kind set by Kinds(True, 1).
            Dim ret = New Autozone With {.CNC = objCnc}.GetSuspectFormats({"1", Nothing}, US)
            Dim objConv As New clsThreadConversion
            objConv.FillHashTable(ret, 1, strTemp & "\doc.tif")
            Assert.Equal("250*100*580*160*90*123-45-6789", objProHash.GetCoordies("0*1*B1*doc.tif"))
            ' The number with 00 as its middle group keeps its box, but its confidence drops to
            ' 45, half of the OCR's 90.
            Assert.Equal("250*200*580*260*45*123-00-6789", objProHash.GetCoordies("1*1*B1*doc.tif"))
            objConv.GenerateXml(strTemp & "\doc.tif")
            Dim rows = XmlRows(strTemp & "\doc.xml").OrderBy(Function(r) r.Item1).ToList()
            Assert.Equal({"0*1*B1*doc.tif", "1*1*B1*doc.tif"}, rows.Select(Function(r) r.Item1))
            ' The XML row carries the four corners and the confidence without the word.
            Assert.Equal({250, 100, 580, 160, 90}, rows(0).Item2)
            Assert.Equal({250, 200, 580, 260, 45}, rows(1).Item2)
        End Using
    End Sub

    ' The tests below open the TIFF with the Atalasoft stand-in's AnnotateViewer as the program does.
    <Fact>
    Public Sub LoadBatchProWritesPageInfoAndStoresOnlyChosenKinds()
        Dim strTemp As String = NewFolder("ocr-loadbatch") & "/B1\temp"
        Directory.CreateDirectory(strTemp)
        ' The page is left blank because the .pro supplies all the words.
        SaveTiff(strTemp & "/doc.tif", MakePage())
        WritePro(strTemp & "\doc.pro", "SSN 123-45-6789 mail john@example.com phone (555) 234-5678")
        Using objKinds As New Kinds(True, 1), objBoxes As New MessageBoxAnswerer
            Call New clsThreadConversion().LoadBatchPro(strTemp & "\doc.tif")
            Assert.Equal({"0"}, File.ReadAllLines(strTemp & "/doc_PageInfo.txt"))
            ' The .pro also holds an e-mail address and a phone number, but only the SSN is
            ' stored, because only kind 1 is chosen.
            Assert.Equal(1, objProHash.GetHashCount("*1*B1*doc.tif", False))
            Assert.EndsWith("*90*123-45-6789", objProHash.GetCoordies("0*1*B1*doc.tif"))
        End Using
    End Sub

    <Fact>
    Public Sub LoadBatchProAsksForManualMaskingOfAnEmptyPro()
        Dim strTemp As String = NewFolder("ocr-emptypro") & "/B1\temp"
        Directory.CreateDirectory(strTemp)
        SaveTiff(strTemp & "/doc.tif", MakePage())
        File.WriteAllText(strTemp & "/doc.pro", "")
        Using objKinds As New Kinds(True, 1), objBoxes As New MessageBoxAnswerer
            Call New clsThreadConversion().LoadBatchPro(strTemp & "\doc.tif")
            Assert.Equal({"Pro file is empty. Please mask the file manually."}, objBoxes.Texts)
            ' The empty .pro stores nothing and leaves the table empty.
            Assert.Equal(0, objProHash.GetHashCount("", True))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertFilesOcrsTheTiffAndSavesTheChosenSuspects()
        Dim strBatch As String = NewFolder("ocr-convert") & "/B1"
        Directory.CreateDirectory(strBatch & "\temp")
        SaveTiff(strBatch & "/doc.tif", MakePage("SSN: 123-45-6789", "Old SSN: 123-00-6789", "E-mail: john.smith@example.com", "Phone: (555) 234-5678"))
        Using objKinds As New Kinds(True, 1, 7, 5), objBoxes As New MessageBoxAnswerer
            ' With no .pro beside the TIFF, ConvertFiles runs OCR and writes the three files
            ' checked below.
            Assert.True(New clsThreadConversion().ConvertFiles(strBatch & "\doc.tif", strBatch & "\temp"))
        End Using
        For Each strFile As String In {"doc.pro", "doc_PageInfo.txt", "doc.xml"}
            Assert.True(File.Exists(strBatch & "/temp/" & strFile), strFile)
        Next
        ' Lines are drawn from y = 300, 150 px apart; each row's box sits on its line.
        Dim rows = XmlRows(strBatch & "/temp/doc.xml").OrderBy(Function(r) r.Item2(1)).ToList()
        Assert.Equal(4, rows.Count)
        For i As Integer = 0 To 3
            ' The top edge must fall between 10 px above and 30 px below the line's drawn y.
            Assert.InRange(rows(i).Item2(1), 290 + 150 * i, 330 + 150 * i)
            Assert.InRange(rows(i).Item2(3), rows(i).Item2(1) + 30, rows(i).Item2(1) + 80)
            Assert.InRange(rows(i).Item2(0), 300, 700)
            ' The right edge must lie at least 200 px right of the left edge and no further than
            ' 1400.
            Assert.InRange(rows(i).Item2(2), rows(i).Item2(0) + 200, 1400)
        Next
        Assert.InRange(rows(0).Item2(4), 70, 100)
        ' The old SSN's confidence must be no more than half the first SSN's confidence plus one.
        Assert.InRange(rows(1).Item2(4), 20, rows(0).Item2(4) \ 2 + 1)
        Assert.InRange(rows(2).Item2(4), 70, 100)
        Assert.InRange(rows(3).Item2(4), 70, 100)

        ' Only SSNs chosen: a second batch with the same page and its .pro (so no new OCR).
        Dim strBatch2 As String = NewFolder("ocr-convert2") & "/B2"
        Directory.CreateDirectory(strBatch2 & "\temp")
        File.Copy(strBatch & "/doc.tif", strBatch2 & "/doc.tif")
        ' The .pro is placed beside doc.tif, not in temp, which is what stops new OCR in this
        ' second run.
        File.Copy(strBatch & "/temp/doc.pro", strBatch2 & "/doc.pro")
        Using objKinds As New Kinds(True, 1), objBoxes As New MessageBoxAnswerer
            Call New clsThreadConversion().ConvertFiles(strBatch2 & "\doc.tif", strBatch2 & "\temp")
        End Using
        ' With only SSNs chosen, the second batch must give exactly the first two rows of the
        ' first batch, the two SSN lines.
        Assert.Equal(rows.Take(2).Select(Function(r) String.Join("*", r.Item2)),
            XmlRows(strBatch2 & "/temp/doc.xml").OrderBy(Function(r) r.Item2(1)).Select(Function(r) String.Join("*", r.Item2)))
    End Sub
#End Region
End Class
