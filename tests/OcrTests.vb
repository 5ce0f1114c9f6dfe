Imports System.Drawing.Imaging
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Text
Imports iQDataProvider
Imports IMaskAutozone
Imports Xunit

''' <summary>
''' The OCR stand-ins: IQOCRT32 (tesseract into a .pro), iQDataProvider (the .pro's reader) and
''' IMaskAutozone (the suspect finder), alone and through the program's conversion path.
''' </summary>
Public Class OcrTests
    Private Const US As String = "001", UK As String = "044"

#Region "Helpers"
    ''' <summary>A white 2550 x 3300 page (letter at 300 DPI) with the lines in black, 150 px apart
    ''' from (200, 300), turned clockwise by intTurn degrees (0, 90, 180 or 270).</summary>
    Private Shared Function MakePage(ByVal intTurn As Integer, ByVal ParamArray strLines() As String) As Bitmap
        Dim bmp As New Bitmap(2550, 3300, PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmp), fnt As New Font("DejaVu Sans", 60, GraphicsUnit.Pixel)
            g.Clear(Color.White)
            Select Case intTurn
                Case 90 : g.TranslateTransform(2550, 0)
                Case 180 : g.TranslateTransform(2550, 3300)
                Case 270 : g.TranslateTransform(0, 3300)
            End Select
            g.RotateTransform(intTurn)
            For i As Integer = 0 To strLines.Length - 1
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
                Dim intRow As Integer = (bmp.Width + 7) \ 8
                Dim bits(intRow * bmp.Height - 1) As Byte
                Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                Dim rgb(data.Stride * bmp.Height - 1) As Byte
                Marshal.Copy(data.Scan0, rgb, 0, rgb.Length)
                bmp.UnlockBits(data)
                For y As Integer = 0 To bmp.Height - 1
                    For x As Integer = 0 To bmp.Width - 1
                        If rgb(y * data.Stride + x * 3) < 128 Then bits(y * intRow + x \ 8) = bits(y * intRow + x \ 8) Or CByte(&H80 >> (x Mod 8))
                    Next
                Next
                ' 10 tags (width, height, 1 bit, no compression, white is 0, strip, rows, bytes,
                ' x and y resolution), the next IFD's offset, 300/1 and the pixels.
                Dim lngRes As Long = bw.BaseStream.Position + 2 + 10 * 12 + 4
                Dim tags() As Integer = {256, 4, bmp.Width, 257, 4, bmp.Height, 258, 3, 1, 259, 3, 1, 262, 3, 0,
                    273, 4, CInt(lngRes + 8), 278, 4, bmp.Height, 279, 4, bits.Length, 282, 5, CInt(lngRes), 283, 5, CInt(lngRes)}
                bw.Write(10US)
                For i As Integer = 0 To tags.Length - 1 Step 3
                    bw.Write(CUShort(tags(i)))
                    bw.Write(CUShort(tags(i + 1)))
                    bw.Write(1UI)
                    bw.Write(CUInt(tags(i + 2)))
                Next
                bw.Write(CUInt(If(p = pages.Length - 1, 0, lngRes + 8 + bits.Length)))
                bw.Write(300UI)
                bw.Write(1UI)
                bw.Write(bits)
                bmp.Dispose()
            Next
        End Using
    End Sub

    ''' <summary>Writes a one-page .pro: a line of words per text line, 100 px apart, each word
    ''' 30 px a character with a 30 px gap, OCR confidence 90.</summary>
    Private Shared Sub WritePro(ByVal strFile As String, ByVal ParamArray strLines() As String)
        Dim sb As New StringBuilder("IMASKPRO" & vbTab & "1" & vbLf & "PAGE" & vbTab & "1" & vbTab & "0" & vbLf)
        For i As Integer = 0 To strLines.Length - 1
            Dim intLeft As Integer = 100
            For Each strWord As String In strLines(i).Split(" "c)
                sb.Append(String.Join(vbTab, "WORD", 1, i + 1, intLeft, 100 + i * 100, intLeft + 30 * strWord.Length, 160 + i * 100, 90, strWord) & vbLf)
                intLeft += 30 * strWord.Length + 30
            Next
        Next
        File.WriteAllText(strFile, sb.ToString())
    End Sub

    ''' <summary>Runs Autozone on a .pro made of the lines, for the kinds ("1,5") in the form.</summary>
    Private Shared Function Find(ByVal strThreshold As String, ByVal strKinds As String, ByVal ParamArray strLines() As String) As clsStruct.RetStructF3
        Dim strFile As String = Path.Combine(NewFolder("ocr-find"), "doc.pro")
        WritePro(strFile, strLines)
        Dim objCnc As New ClsCNC
        Assert.True(objCnc.LoadPROFile(strFile, False, "OCR") > 0)
        Dim strFields(9) As String
        strKinds.Split(","c).CopyTo(strFields, 0)
        Return New Autozone With {.CNC = objCnc}.GetSuspectFormats(strFields, strThreshold)
    End Function

    ''' <summary>Each suspect's text with its confidence.</summary>
    Private Shared Function Suspects(ByVal ret As clsStruct.RetStructF3) As Dictionary(Of String, Integer)
        Assert.Equal(ret.Words.Count, ret.ConfidenceLevelofSuspect.Count)
        Dim dic As New Dictionary(Of String, Integer)
        For i As Integer = 0 To ret.Words.Count - 1
            dic.Add(ret.Words(i).strWord, ret.ConfidenceLevelofSuspect(i))
        Next
        Return dic
    End Function

    Private Shared Sub AssertSuspects(ByVal dicExpected As Dictionary(Of String, Integer), ByVal ret As clsStruct.RetStructF3)
        Assert.Equal(dicExpected.OrderBy(Function(kv) kv.Key), Suspects(ret).OrderBy(Function(kv) kv.Key))
    End Sub
#End Region

#Region "OCR and the .pro reader"
    <Fact>
    Public Sub TResultOcrsEveryPageWithItsBoxesAndRotation()
        Dim strDir As String = NewFolder("ocr-tresult")
        Dim strLines() As String = {"SSN: 123-45-6789", "The quick brown fox jumps over the lazy dog", "Pack my box with five dozen liquor jugs",
            "Sphinx of black quartz, judge my vow", "How vexingly quick daft zebras jump", "The five boxing wizards jump quickly"}
        SaveTiff(strDir & "/Deskew.tif", MakePage(0, strLines), MakePage(0), MakePage(90, strLines), MakePage(180, strLines), MakePage(270, strLines))
        ' The program's mixed separators, and Deskew.tif gives Deskew.pro as TIFF2PRO expects.
        Dim objTro As New IQOCRT32.clsTro
        objTro.StartTOCR()
        objTro.TResult(strDir & "\Deskew.tif", strDir & "\", False, False, 0, 0)
        objTro.StopTOCR()

        Dim objCnc As New ClsCNC
        Assert.True(objCnc.LoadPROFile(strDir & "\Deskew.pro", False, "OCR") > 100)
        Assert.Equal({"0", "0", "270", "180", "90", "0"}, {1, 2, 3, 4, 5, 6}.Select(Function(p) objCnc.GetOreintation(p)))
        Assert.Equal(5, objCnc.GetMetaData(2).PageCount)
        Assert.Empty(objCnc.Words.Where(Function(w) w.PageNo = 2))
        ' The number is read on every turned page, its box in the image's pixels.
        Dim ssn = objCnc.Words.Where(Function(w) w.strWord = "123-45-6789").ToList()
        Assert.Equal({1, 3, 4, 5}, ssn.Select(Function(w) w.PageNo()))
        Assert.InRange(ssn(0).Left, 330, 400)
        Assert.InRange(ssn(0).Top, 290, 330)
        Assert.InRange(ssn(0).Right, 700, 780)
        Assert.InRange(ssn(0).Bottom, 340, 380)
        Assert.InRange(ssn(2).Left, 2550 - ssn(0).Right - 20, 2550 - ssn(0).Right + 20)
        Assert.InRange(ssn(2).Top, 3300 - ssn(0).Bottom - 20, 3300 - ssn(0).Bottom + 20)
        Assert.All(ssn, Sub(w) Assert.InRange(w.Confidence, 60, 100))
    End Sub

    <Fact>
    Public Sub TResultLeavesAnEmptyProWhenTesseractFails()
        Dim strDir As String = NewFolder("ocr-fail")
        File.WriteAllText(strDir & "/doc.tif", "not an image")
        Assert.Throws(Of IOException)(Sub() Call New IQOCRT32.clsTro().TResult(strDir & "\doc.tif", strDir, False, False, 0, 0))
        Assert.Equal(0, New FileInfo(strDir & "/doc.pro").Length)
    End Sub

    <Fact>
    Public Sub LoadPROFileGivesMinusOneForWhatItCannotRead()
        Dim strDir As String = NewFolder("ocr-reader")
        Dim objCnc As New ClsCNC
        Assert.Equal(-1, objCnc.LoadPROFile(strDir & "\missing.pro", False, "OCR"))
        File.WriteAllText(strDir & "/empty.pro", "")
        Assert.Equal(-1, objCnc.LoadPROFile(strDir & "\empty.pro", False, "OCR"))
        File.WriteAllText(strDir & "/other.pro", "Just some text")
        Assert.Equal(-1, objCnc.LoadPROFile(strDir & "\other.pro", False, "OCR"))
        File.WriteAllText(strDir & "/bad.pro", "IMASKPRO" & vbTab & "1" & vbLf & "WORD" & vbTab & "1" & vbTab & "x")
        Assert.Equal(-1, objCnc.LoadPROFile(strDir & "\bad.pro", False, "OCR"))
        Assert.Empty(objCnc.Words)
        File.WriteAllText(strDir & "/blank.pro", "IMASKPRO" & vbTab & "1" & vbLf & "PAGE" & vbTab & "1" & vbTab & "90" & vbLf)
        Assert.Equal(0, objCnc.LoadPROFile(strDir & "\blank.pro", False, "OCR"))
        Assert.Equal("90", objCnc.GetOreintation(1))
        Assert.Equal("0", objCnc.GetOreintation(2))
        Assert.Equal(1, objCnc.GetMetaData(2).PageCount)
    End Sub
#End Region

#Region "Suspect kinds"
    <Fact>
    Public Sub SsnFollowsValidateSSNRules()
        ' Valid ones get the OCR's 90; a broken rule or no separators halves it.
        AssertSuspects(New Dictionary(Of String, Integer) From {
            {"123-45-6789", 90}, {"772-01-0001", 90}, {"001.99.1234", 90},
            {"123-00-6789", 45}, {"000-12-3456", 45}, {"729-12-3456", 45}, {"773-12-3456", 45}, {"123-45.6789", 45}, {"987654321", 45}},
            Find(US, "1", "SSN: 123-45-6789", "772-01-0001 and 001.99.1234", "123-00-6789", "000-12-3456 729-12-3456 773-12-3456",
                 "123-45.6789 987654321", "Not: 1234-56-7890 12-345-6789 1234567890"))
    End Sub

    <Fact>
    Public Sub NumberSplitByOcrIsOneSuspectSpanningItsWords()
        Dim ret = Find(US, "1", "SSN: 123-45 -6789", "123 45 6789 on file")
        AssertSuspects(New Dictionary(Of String, Integer) From {{"123-45 -6789", 90}, {"123 45 6789", 90}}, ret)
        ' Line 1: "SSN:" 100-220, "123-45" 250-430, "-6789" 460-610; line 2: 100-190, 220-280, 310-430.
        Assert.Equal({250, 100, 610, 160}, {ret.Words(0).Left, ret.Words(0).Top, ret.Words(0).Right, ret.Words(0).Bottom})
        Assert.Equal({100, 200, 430, 260}, {ret.Words(1).Left, ret.Words(1).Top, ret.Words(1).Right, ret.Words(1).Bottom})
        Assert.Equal({1, 1}, ret.Words.Select(Function(w) w.PageNo()))
    End Sub

    <Fact>
    Public Sub CountrySwitchChoosesUSOrUKForms()
        Dim strLines() As String = {"SSN 123-45-6789 NI AB 12 34 56 C", "NI QQ 12 34 56 A", "Tel (555) 234-5678 or 020 7946 0958",
            "Springfield, IL 62704 London SW1A 1AA", "EIN 12-3456789 VAT GB 123 4567 82", "Dates 12/31/1980 31/12/1980"}
        AssertSuspects(New Dictionary(Of String, Integer) From {{"123-45-6789", 90}, {"(555) 234-5678", 90}, {"62704", 90},
            {"12-3456789", 90}, {"12/31/1980", 63}, {"31/12/1980", 32}}, Find(US, "1,2,4,5,9", strLines))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"AB 12 34 56 C", 90}, {"QQ 12 34 56 A", 45}, {"020 7946 0958", 90},
            {"SW1A 1AA", 90}, {"GB 123 4567 82", 90}, {"12/31/1980", 32}, {"31/12/1980", 63}}, Find(UK, "1,2,4,5,9", strLines))
    End Sub

    <Fact>
    Public Sub FederalIdZipAndTelephoneRules()
        AssertSuspects(New Dictionary(Of String, Integer) From {{"12-3456789", 90}, {"07-1234567", 45}},
            Find(US, "2", "EIN: 12-3456789", "EIN 07-1234567", "Not 123-456789"))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"GB 123 4567 82", 90}, {"GB123456783", 45}},
            Find(UK, "2", "VAT GB 123 4567 82", "VAT GB123456783"))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"62704", 90}, {"90210", 90}, {"12345-6789", 81}},
            Find(US, "4", "Springfield, IL 62704", "Zip Code: 90210", "12345-6789", "Total 12345"))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"SW1A 1AA", 90}, {"CR2 6XH", 90}, {"M1 1CI", 45}},
            Find(UK, "4", "London SW1A 1AA", "Croydon CR2 6XH", "M1 1CI"))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"(555) 234-5678", 90}, {"555.234.5678", 90}, {"+1 555 234 5678", 90}, {"(555) 123-4567", 45}},
            Find(US, "5", "Phone: (555) 234-5678", "555.234.5678", "Cell +1 555 234 5678", "Fax (555) 123-4567", "Short 234-5678"))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"020 7946 0958", 90}, {"+44 7700 900123", 90}, {"0400 123 4567", 45}},
            Find(UK, "5", "Tel: 020 7946 0958", "Mobile +44 7700 900123", "0400 123 4567", "Short 0123 456"))
    End Sub

    <Fact>
    Public Sub WebsiteEmailAndCreditCardRules()
        Dim strLines() As String = {"Web: www.example.com", "https://example.org/page.", "See example.co.uk", "Mail: john.smith@example.com",
            "john..smith@example.com", "Split jane.doe@ example.net", "Card 4111 1111 1111 1111", "4111-1111-1111-1112", "Amex 3782 822463 10005"}
        AssertSuspects(New Dictionary(Of String, Integer) From {{"www.example.com", 90}, {"https://example.org/page", 90}, {"example.co.uk", 72}},
            Find(US, "6", strLines))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"john.smith@example.com", 90}, {"john..smith@example.com", 45}, {"jane.doe@ example.net", 90}},
            Find(UK, "7", strLines))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"4111 1111 1111 1111", 90}, {"4111-1111-1111-1112", 45}, {"3782 822463 10005", 90}},
            Find(US, "10", strLines))
    End Sub

    <Fact>
    Public Sub NameAddressAgeAndBirthDateRules()
        Dim strLines() As String = {"Name: Jane Doe DOB: 05/12/1980", "Address: 12 Oak Lane, Springfield", "Mr. John Smith lives at 221B Baker Street",
            "Date of Birth: 12 May 1980", "Age: 45 and Age 150", "He is 45 years old", "Signed 06/30/2020", "Born 02/30/1980"}
        AssertSuspects(New Dictionary(Of String, Integer) From {{"Jane Doe", 81}, {"12 Oak Lane, Springfield", 81}, {"Mr. John Smith", 72},
            {"221B Baker Street", 72}}, Find(US, "8", strLines))
        AssertSuspects(New Dictionary(Of String, Integer) From {{"05/12/1980", 90}, {"12 May 1980", 90}, {"45", 90}, {"150", 45},
            {"45 years old", 81}, {"06/30/2020", 63}, {"02/30/1980", 45}}, Find(US, "9", strLines))
    End Sub

    <Fact>
    Public Sub OnlyChosenKindsAreFoundAndOcrConfidenceCounts()
        Dim ret = Find(US, "1", "SSN 123-45-6789 mail john@example.com phone (555) 234-5678")
        Assert.Equal({"S", "Y"}, {ret.Status, ret.Flag})
        Assert.Equal({"123-45-6789"}, ret.Words.Select(Function(w) w.strWord))
        ret = Find(US, "1,7,5", "SSN 123-45-6789 mail john@example.com phone (555) 234-5678")
        Assert.Equal({"123-45-6789", "john@example.com", "(555) 234-5678"}, ret.Words.Select(Function(w) w.strWord))
        ret = Find(US, "1", "Nothing to see")
        Assert.Equal({"S", "N"}, {ret.Status, ret.Flag})
        Assert.Empty(ret.Words)
        Assert.Equal("F", New Autozone().GetSuspectFormats(New String(9) {}, US).Status)

        ' The least sure word of a split number sets the OCR part of its confidence.
        Dim strFile As String = Path.Combine(NewFolder("ocr-conf"), "doc.pro")
        File.WriteAllLines(strFile, {"IMASKPRO" & vbTab & "1", "PAGE" & vbTab & "1" & vbTab & "0",
            String.Join(vbTab, "WORD", 1, 1, 10, 10, 100, 40, 80, "123-45"), String.Join(vbTab, "WORD", 1, 1, 110, 10, 200, 40, 60, "-6789"),
            String.Join(vbTab, "WORD", 1, 2, 10, 60, 200, 90, 60, "123-00-6789")})
        Dim objCnc As New ClsCNC
        objCnc.LoadPROFile(strFile, False, "OCR")
        AssertSuspects(New Dictionary(Of String, Integer) From {{"123-45 -6789", 60}, {"123-00-6789", 30}},
            New Autozone With {.CNC = objCnc}.GetSuspectFormats({"1", Nothing}, US))
    End Sub
#End Region

#Region "Through the program"
    ''' <summary>Sets the kinds' flags and the country for one test; Dispose puts them back.</summary>
    Private Class Kinds
        Implements IDisposable
        Private ReadOnly blnOld() As Boolean = {blnSSN, blnFID, blnNamNAdd, blnAgeNDOB, blnCredit, blnEmailId, blnWebsite, blnTelephone, blnZip, blnCountry}
        Public Sub New(ByVal blnUS As Boolean, ByVal ParamArray intKinds() As Integer)
            blnSSN = intKinds.Contains(1) : blnFID = intKinds.Contains(2) : blnZip = intKinds.Contains(4) : blnTelephone = intKinds.Contains(5)
            blnWebsite = intKinds.Contains(6) : blnEmailId = intKinds.Contains(7) : blnNamNAdd = intKinds.Contains(8)
            blnAgeNDOB = intKinds.Contains(9) : blnCredit = intKinds.Contains(10) : blnCountry = blnUS
            bCanncelled = False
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
        If ds.Tables.Count = 0 Then Return New List(Of Tuple(Of String, Integer()))
        Return ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) Tuple.Create(CStr(r("Key")), CStr(r("Value")).Split("*"c).Select(Function(s) CInt(s)).ToArray())).ToList()
    End Function

    <Fact>
    Public Sub FillHashTableAndGenerateXmlKeepEachSuspectsBoxAndConfidence()
        Dim strTemp As String = NewFolder("ocr-hash") & "/B1\temp"
        Directory.CreateDirectory(strTemp)
        WritePro(strTemp & "\doc.pro", "SSN: 123-45-6789", "Bad: 123-00-6789")
        Using objKinds As New Kinds(True, 1)
            Dim objCnc As New ClsCNC
            objCnc.LoadPROFile(strTemp & "\doc.pro", False, "OCR")
            Dim ret = New Autozone With {.CNC = objCnc}.GetSuspectFormats({"1", Nothing}, US)
            Dim objConv As New clsThreadConversion
            objConv.FillHashTable(ret, 1, strTemp & "\doc.tif")
            Assert.Equal("250*100*580*160*90*123-45-6789", objProHash.GetCoordies("0*1*B1*doc.tif"))
            Assert.Equal("250*200*580*260*45*123-00-6789", objProHash.GetCoordies("1*1*B1*doc.tif"))
            objConv.GenerateXml(strTemp & "\doc.tif")
            Dim rows = XmlRows(strTemp & "\doc.xml").OrderBy(Function(r) r.Item1).ToList()
            Assert.Equal({"0*1*B1*doc.tif", "1*1*B1*doc.tif"}, rows.Select(Function(r) r.Item1))
            Assert.Equal({250, 100, 580, 160, 90}, rows(0).Item2)
            Assert.Equal({250, 200, 580, 260, 45}, rows(1).Item2)
        End Using
    End Sub

    ' The tests below open the TIFF with the Atalasoft stand-in's AnnotateViewer as the program does.
    <Fact>
    Public Sub LoadBatchProWritesPageInfoAndStoresOnlyChosenKinds()
        Dim strTemp As String = NewFolder("ocr-loadbatch") & "/B1\temp"
        Directory.CreateDirectory(strTemp)
        SaveTiff(strTemp & "/doc.tif", MakePage(0))
        WritePro(strTemp & "\doc.pro", "SSN 123-45-6789 mail john@example.com phone (555) 234-5678")
        Using objKinds As New Kinds(True, 1), objBoxes As New MessageBoxAnswerer
            Call New clsThreadConversion().LoadBatchPro(strTemp & "\doc.tif")
            Assert.Equal({"0"}, File.ReadAllLines(strTemp & "/doc_PageInfo.txt"))
            Assert.Equal(1, objProHash.GetHashCount("*1*B1*doc.tif", False))
            Assert.EndsWith("*90*123-45-6789", objProHash.GetCoordies("0*1*B1*doc.tif"))
        End Using
    End Sub

    <Fact>
    Public Sub LoadBatchProAsksForManualMaskingOfAnEmptyPro()
        Dim strTemp As String = NewFolder("ocr-emptypro") & "/B1\temp"
        Directory.CreateDirectory(strTemp)
        SaveTiff(strTemp & "/doc.tif", MakePage(0))
        File.WriteAllText(strTemp & "/doc.pro", "")
        Using objKinds As New Kinds(True, 1), objBoxes As New MessageBoxAnswerer
            Call New clsThreadConversion().LoadBatchPro(strTemp & "\doc.tif")
            Assert.Equal({"Pro file is empty. Please mask the file manually."}, objBoxes.Texts)
            Assert.Equal(0, objProHash.GetHashCount("", True))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertFilesOcrsTheTiffAndSavesTheChosenSuspects()
        Dim strBatch As String = NewFolder("ocr-convert") & "/B1"
        Directory.CreateDirectory(strBatch & "\temp")
        SaveTiff(strBatch & "/doc.tif", MakePage(0, "SSN: 123-45-6789", "Old SSN: 123-00-6789", "E-mail: john.smith@example.com", "Phone: (555) 234-5678"))
        Using objKinds As New Kinds(True, 1, 7, 5), objBoxes As New MessageBoxAnswerer
            Assert.True(New clsThreadConversion().ConvertFiles(strBatch & "\doc.tif", strBatch & "\temp"))
        End Using
        For Each strFile As String In {"doc.pro", "doc_PageInfo.txt", "doc.xml"}
            Assert.True(File.Exists(strBatch & "/temp/" & strFile), strFile)
        Next
        ' Lines are drawn from y = 300, 150 px apart; each row's box sits on its line.
        Dim rows = XmlRows(strBatch & "/temp/doc.xml").OrderBy(Function(r) r.Item2(1)).ToList()
        Assert.Equal(4, rows.Count)
        For i As Integer = 0 To 3
            Assert.InRange(rows(i).Item2(1), 290 + 150 * i, 330 + 150 * i)
            Assert.InRange(rows(i).Item2(3), rows(i).Item2(1) + 30, rows(i).Item2(1) + 80)
            Assert.InRange(rows(i).Item2(0), 300, 700)
            Assert.InRange(rows(i).Item2(2), rows(i).Item2(0) + 200, 1400)
        Next
        Assert.InRange(rows(0).Item2(4), 70, 100)
        Assert.InRange(rows(1).Item2(4), 20, rows(0).Item2(4) \ 2 + 1)
        Assert.InRange(rows(2).Item2(4), 70, 100)
        Assert.InRange(rows(3).Item2(4), 70, 100)

        ' Only SSNs chosen: a second batch with the same page and its .pro (so no new OCR).
        Dim strBatch2 As String = NewFolder("ocr-convert2") & "/B2"
        Directory.CreateDirectory(strBatch2 & "\temp")
        File.Copy(strBatch & "/doc.tif", strBatch2 & "/doc.tif")
        File.Copy(strBatch & "/temp/doc.pro", strBatch2 & "/doc.pro")
        Using objKinds As New Kinds(True, 1), objBoxes As New MessageBoxAnswerer
            Call New clsThreadConversion().ConvertFiles(strBatch2 & "\doc.tif", strBatch2 & "\temp")
        End Using
        Assert.Equal(rows.Take(2).Select(Function(r) String.Join("*", r.Item2)),
            XmlRows(strBatch2 & "/temp/doc.xml").OrderBy(Function(r) r.Item2(1)).Select(Function(r) String.Join("*", r.Item2)))
    End Sub
#End Region
End Class
