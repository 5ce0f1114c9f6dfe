' Stand-in for the IQOCRT32 OCR engine: OCRs a TIFF with Debian's tesseract-ocr and writes
' <name>.pro into the output folder. Only the members i-Mask calls, written from its callers.
'
' The .pro file is plain UTF-8 text, one record a line, fields split by tabs:
'   IMASKPRO <tab> 1                                   header, format version 1
'   PAGE <tab> page <tab> rotation                     one a page, pages from 1; rotation is
'                                                      0, 90, 180 or 270, the clockwise turn
'                                                      that makes the page upright (0 if unknown)
'   WORD <tab> page <tab> line <tab> left <tab> top <tab> right <tab> bottom <tab> conf <tab> text
'                                                      one an OCR word: its line (from 1 on each
'                                                      page, in reading order), its box in the
'                                                      image's pixels, and tesseract's confidence
'                                                      (0 to 100)
' The PAGE records come first, then the WORD records in reading order. An empty file means the
' OCR failed. iQDataProvider.ClsCNC reads it back.
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Public Class clsTro
    ''' <summary>Nothing to start: every TResult runs its own tesseract process.</summary>
    Public Sub StartTOCR()
    End Sub

    ''' <summary>
    ''' OCRs every page of strImage and writes strOutputFolder\&lt;name&gt;.pro. The flags and
    ''' numbers i-Mask passes (False, False, 0, 0) choose nothing here. When tesseract cannot be
    ''' run or fails, an empty .pro is left (i-Mask then asks for manual masking) and the error is
    ''' thrown to the caller.
    ''' </summary>
    Public Sub TResult(ByVal strImage As String, ByVal strOutputFolder As String, ByVal blnFlag1 As Boolean, ByVal blnFlag2 As Boolean, ByVal intValue1 As Integer, ByVal intValue2 As Integer)
        ' tesseract is a native process, for which Mono's MONO_IOMAP doesn't turn \ into /.
        Dim strImg As String = strImage.Replace("\"c, "/"c)
        Dim strPro As String = Path.Combine(strOutputFolder.Replace("\"c, "/"c), Path.GetFileNameWithoutExtension(strImg) & ".pro")
        Try
            ' psm 1 turns each page upright by itself (OSD) and still gives the boxes in the image's
            ' pixels. hOCR tells each line's angle; a page's rotation is that of most of its lines.
            Dim strHocr As String = RunTesseract("""" & strImg & """ stdout -l eng --psm 1 hocr")
            Dim sbPages As New StringBuilder(), sbWords As New StringBuilder()
            Dim intPage As Integer = 0, intLine As Integer = 0, strAngle As String = "0"
            Dim dicAngles As New Dictionary(Of String, Integer)
            For Each m As Match In Regex.Matches(strHocr, "class='ocr_page' id='page_(?<page>\d+)'|class='ocr_(?:line|header|caption|textfloat)'[^>]*title=""(?<line>[^""]*)""|" &
                    "class='ocrx_word'[^>]*title='bbox (?<l>\d+) (?<t>\d+) (?<r>\d+) (?<b>\d+); x_wconf (?<c>\d+)'>(?<w>.*?)</span>")
                If m.Groups("page").Success Then
                    If intPage > 0 Then sbPages.Append("PAGE" & vbTab & intPage & vbTab & PageRotation(dicAngles) & vbLf)
                    intPage = CInt(m.Groups("page").Value)
                    intLine = 0
                    dicAngles.Clear()
                ElseIf m.Groups("line").Success Then
                    intLine += 1
                    strAngle = Regex.Match(m.Groups("line").Value & "; textangle 0", "textangle (\d+)").Groups(1).Value
                    dicAngles(strAngle) = If(dicAngles.ContainsKey(strAngle), dicAngles(strAngle), 0) + 1
                Else
                    ' Word text is HTML-escaped, and may sit inside font tags.
                    Dim strWord As String = WebUtility.HtmlDecode(Regex.Replace(m.Groups("w").Value, "<[^>]*>", "")).Trim()
                    If strWord <> "" Then sbWords.Append(String.Join(vbTab, "WORD", intPage, intLine, m.Groups("l").Value, m.Groups("t").Value,
                        m.Groups("r").Value, m.Groups("b").Value, m.Groups("c").Value, strWord) & vbLf)
                End If
            Next
            If intPage > 0 Then sbPages.Append("PAGE" & vbTab & intPage & vbTab & PageRotation(dicAngles) & vbLf)
            File.WriteAllText(strPro, "IMASKPRO" & vbTab & "1" & vbLf & sbPages.ToString() & sbWords.ToString(), New UTF8Encoding(False))
        Catch
            File.WriteAllText(strPro, "")
            Throw
        End Try
    End Sub

    ''' <summary>Nothing to stop.</summary>
    Public Sub StopTOCR()
    End Sub

    ''' <summary>The angle most of the page's lines have, 0 for a page without lines.</summary>
    Private Function PageRotation(ByVal dicAngles As Dictionary(Of String, Integer)) As String
        Return If(dicAngles.Count = 0, "0", dicAngles.OrderByDescending(Function(kv) kv.Value).First().Key)
    End Function

    ''' <summary>Runs tesseract with the arguments and returns what it printed.</summary>
    Private Function RunTesseract(ByVal strArgs As String) As String
        Dim psi As New ProcessStartInfo("tesseract", strArgs)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.StandardOutputEncoding = Encoding.UTF8
        Using p As Process = Process.Start(psi)
            ' stderr is read on its own task so that neither pipe can fill up and stall tesseract.
            Dim tskErr = p.StandardError.ReadToEndAsync()
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New IOException("tesseract " & strArgs & " failed: " & tskErr.Result.Trim())
            Return strOut
        End Using
    End Function
End Class
