' Converts between PDF and multi-page TIFF with the PDFNet and Atalasoft libraries. GetTiffPDFTron
' renders each PDF page to a 300 DPI TIFF, despeckles and deskews it, merges the pages into one
' Group 4 TIFF, deletes the page files and hands the result to TIFF2PRO. TIFDeskew cleans an
' existing TIFF in place and also ends in TIFF2PRO. TIFF2PDF goes the other way, putting one TIFF
' frame on each PDF page, then copies a source PDF's bookmarks and keywords through
' CreateBookMark, AddRootBookMark and SetAction.
#Region "<Imports>"
Imports System
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec

Imports pdftron
Imports pdftron.SDF
Imports pdftron.Common
Imports pdftron.Filters
Imports pdftron.PDF
Imports pdftron.PDF.Annots
Imports pdftron.PDF.Optimization

Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI

Imports Atalasoft.Imaging.ImageProcessing.Document
Imports Atalasoft.Imaging.WinControls
Imports Atalasoft.Imaging.ImageProcessing
#End Region
Public Class clsConversion

#Region "<Declaration>"
    ''' <summary>
    ''' Reset at the start of each GetTiffPDFTron run and passed to GetPdfPageNo to number each page
    ''' file.
    ''' </summary>
    Private CurrPageCount As Integer = 0
    Private strImageName As String

#End Region

#Region "<Construtor>"
    Sub New()
        ' PDFNet must be initialised before any PDFDoc or PDFDraw is used. GetTiffPDFTron and
        ' TIFF2PDF initialise it again when they start, as they call Terminate at their end.
        pdftron.PDFNet.Initialize("YOUR_PDFNET_LICENSE_KEY")
        pdftron.PDFNet.SetResourcesPath(Application.StartupPath + "\pdfnet.res")

    End Sub
#End Region

    Public Sub GetTiffPDFTron(ByVal Filepath As String)
        Dim objPDFDraw As New pdftron.PDF.PDFDraw

        CurrPageCount = 0 'Counting only those pages converted to Tiff --Tiff Generated 

        Dim strTiffPath As String
        ' For C:\Work\Job1\scan.pdf, strWorkFLDR is C:\Work\Job1 and strSubFLDR is \Job1, so
        ' strTiffPath is the temp path plus IRedactTemp\Job1\scan. The last term drops the
        ' separator and four more characters, so it expects a dot plus a three-letter extension.
        Dim strWorkFLDR As String = Filepath.Substring(0, Filepath.LastIndexOfAny("\/".ToCharArray))
        Dim strSubFLDR As String = Filepath.Substring(strWorkFLDR.LastIndexOfAny("\/".ToCharArray), strWorkFLDR.Length - strWorkFLDR.LastIndexOfAny("\/".ToCharArray))
        strTiffPath = Path.GetTempPath() & "IRedactTemp" & strSubFLDR & "\" & Filepath.Substring(Filepath.LastIndexOfAny("\/".ToCharArray) + 1, Filepath.Length - (Filepath.LastIndexOfAny("\/".ToCharArray) + 5))

        Try
            pdftron.PDFNet.Initialize("YOUR_PDFNET_LICENSE_KEY")
            Dim objDocument As PDFDoc
            objDocument = New PDFDoc(Filepath)
            objDocument.InitSecurityHandler()

            Dim reader As New ElementReader
            Dim itr As PageIterator = objDocument.GetPageIterator()

            Dim objResults As ImageResults = Nothing
            Dim objRotate As AutoDeskewCommand
            Dim objDespeck As DocumentDespeckleCommand
            Dim objImageColl As ImageCollection
            Dim objTiffEnc As TiffEncoder
            Dim TiffImg As AnnotateViewer

            objRotate = New AutoDeskewCommand
            objDespeck = New DocumentDespeckleCommand
            objImageColl = New ImageCollection

            objTiffEnc = New TiffEncoder(Codec.TiffCompression.Group4FaxEncoding, False)
            TiffImg = New AnnotateViewer

            While (itr.HasNext())
                Dim page As pdftron.PDF.Page = itr.Current()

                ' Stops once as many pages as the document holds are exported, even if the
                ' iterator would continue.
                If CurrPageCount >= objDocument.GetPageCount Then
                    Exit While
                End If
                CurrPageCount += 1
                ' Sets strFstPgNo to this page's file name, such as scan_03.tif, which the export
                ' and reopen below both use.
                GetPdfPageNo(Filepath, objDocument.GetPageCount, CurrPageCount)
                objPDFDraw.SetDPI(300)
                objPDFDraw.Export(page, strTiffPath + "\" & strFstPgNo, "TIFF")
                page = Nothing

                ' The page is reopened from disk so it can be despeckled first and the despeckled
                ' result then deskewed.
                TiffImg.Open(strTiffPath + "\" & strFstPgNo)
                objDespeck.ApplyToAnyPixelFormat = True
                objResults = objDespeck.Apply(TiffImg.Image)
                objResults = objRotate.Apply(objResults.Image)
                objImageColl.Add(objResults.Image)

                itr.Next() ' Move to the next page
            End While
            ' All cleaned pages go into one Group 4 TIFF named after the PDF, such as scan.tif.
            objImageColl.Save(strTiffPath + "\" & Path.GetFileNameWithoutExtension(Filepath) & ".tif", objTiffEnc, Nothing)

            objResults.Image.Dispose()
            TiffImg.Image.Dispose()
            TiffImg.Dispose()

            objImageColl.Clear()
            objImageColl.Dispose()
            objDocument.Close()

            ' Any file whose name contains the PDF name plus an underscore is deleted, so
            ' scan_03.tif goes while scan.tif stays; oldscan_x.tif would match too.
            Dim objDir As New DirectoryInfo(strTiffPath)
            For Each objFile As FileInfo In objDir.GetFiles()
                If Path.GetFileNameWithoutExtension(objFile.Name).Contains(Path.GetFileNameWithoutExtension(Filepath) & "_") Then
                    File.Delete(objFile.FullName)
                End If
            Next
            TIFF2PRO(strTiffPath & "\" & Path.GetFileNameWithoutExtension(Filepath) & ".tif")

            objPDFDraw.Dispose()
            objPDFDraw = Nothing

            pdftron.PDFNet.Terminate()

        Catch oExp As PDFNetException
            ErrorLog(oExp, "")
        End Try
    End Sub

    ''' <summary>
    ''' Pads CurrentPageCount to as many digits as FilePageCount has: with 57 pages, page 3 gives
    ''' scan_03.tif. Counts of 10000 or more match no case and give scan_.tif. The name is stored in
    ''' strFstPgNo, not returned.
    ''' </summary>
    Public Sub GetPdfPageNo(ByVal Filepath As String, ByVal FilePageCount As Integer, ByVal CurrentPageCount As Integer)
        Try
            Dim strPgNo As String = ""
            Select Case FilePageCount.ToString.Length
                Case 1
                    strPgNo = CurrentPageCount.ToString("0")
                Case 2
                    strPgNo = CurrentPageCount.ToString("00")
                Case 3
                    strPgNo = CurrentPageCount.ToString("000")
                Case 4
                    strPgNo = CurrentPageCount.ToString("0000")
            End Select

            strFstPgNo = Path.GetFileNameWithoutExtension(Filepath) & "_" & strPgNo & ".tif"
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs a TIFF through the clsTro object between StartTOCR and StopTOCR. A Deskew.tif in the
    ''' same folder is used instead of the given file, and its Deskew.pro is moved to the given path
    ''' with a .pro extension, so ...\scan.tif yields ...\scan.pro.
    ''' </summary>
    Public Function TIFF2PRO(ByVal filepath As String)
        Try
            Dim objFndCRT As New IQOCRT32.clsTro
            If File.Exists(Path.GetDirectoryName(filepath) & "\Deskew.tif") = True Then
                objFndCRT.StartTOCR()
                objFndCRT.TResult(Path.GetDirectoryName(filepath) & "\Deskew.tif", Path.GetDirectoryName(filepath), False, False, 0, 0)
                objFndCRT.StopTOCR()
                File.Move(Path.GetDirectoryName(filepath) & "\Deskew.pro", filepath.Replace(Path.GetExtension(filepath), ".pro"))
            Else
                objFndCRT.StartTOCR()
                objFndCRT.TResult(filepath, Path.GetDirectoryName(filepath), False, False, 0, 0)
                objFndCRT.StopTOCR()
            End If
            Marshal.ReleaseComObject(objFndCRT)
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Builds a PDF with one page per frame for frames 0 to intPageCnt - 1, saves it beside the
    ''' TIFF, then copies bookmarks onto it.
    ''' </summary>
    Public Sub TIFF2PDF(ByVal InputTiffFile As String, ByVal intPageCnt As Integer)

        Try
            pdftron.PDFNet.Initialize("YOUR_PDFNET_LICENSE_KEY")
            Dim doc As New PDFDoc
            Dim eb As New ElementBuilder
            Dim img As pdftron.PDF.Image

            Dim w As New ElementWriter
            Dim page As pdftron.PDF.Page = doc.PageCreate()
            Dim objset As New ObjSet
            Dim element As pdftron.PDF.Element
            Dim bitMap As Bitmap

            If File.Exists(InputTiffFile) Then
                ' System.Drawing opens the file natively, where Mono's MONO_IOMAP doesn't turn \ into /.
                bitMap = New Bitmap(InputTiffFile.Replace("\"c, Path.DirectorySeparatorChar))
            Else
                MsgBox("File Does Not Exists.")
                Exit Sub
            End If

            For i As Integer = 0 To intPageCnt - 1
                page = doc.PageCreate()
                w.Begin(page)
                ' Makes frame i the image Image.Create reads from the multi-page Bitmap.
                bitMap.SelectActiveFrame(FrameDimension.Page, i)
                img = pdftron.PDF.Image.Create(doc.GetSDFDoc(), bitMap)
                ' Scales the image to 612 by 794 points at the page origin.
                element = eb.CreateImage(img, New Matrix2D(612, 0, 0, 794, 0, 0))

                w.WritePlacedElement(element)
                w.End()
                doc.PagePushBack(page)
            Next

            eb.Dispose()
            w.Dispose()
            ' Replaces the text after the last dot, so scan.masked.tif is saved as
            ' scan.masked.pdf.
            doc.Save(InputTiffFile.Substring(0, InputTiffFile.LastIndexOf(".")) & ".pdf", pdftron.SDF.SDFDoc.SaveOptions.e_linearized)
            doc.Close()

            ' For ...\scan.masked.tif the source is ...\scan.pdf and the target
            ' ...\scan.masked.pdf, so the original PDF's bookmarks land on the new one.
            CreateBookMark(InputTiffFile.Replace(".masked.tif", ".pdf"), InputTiffFile.Replace(".tif", ".pdf"))
            pdftron.PDFNet.Terminate()

        Catch oExp As PDFNetException
            ErrorLog(oExp, "")
        End Try
    End Sub

    ''' <summary>
    ''' Despeckles and deskews every frame, writes Deskew.tif in the same folder, replaces the
    ''' original with it, then runs TIFF2PRO.
    ''' </summary>
    Public Sub TIFDeskew(ByVal TIF2DESKEW As String)
        Try
            isDeskew = True
            Dim objResults As ImageResults = Nothing
            Dim objRotate As AutoDeskewCommand
            Dim objDespeck As DocumentDespeckleCommand
            Dim objImageColl As ImageCollection
            Dim objTiffEnc As TiffEncoder
            Dim strWFLDR As String
            Dim imgTiff As AnnotateViewer

            objRotate = New AutoDeskewCommand
            objDespeck = New DocumentDespeckleCommand
            objImageColl = New ImageCollection
            objTiffEnc = New TiffEncoder(Codec.TiffCompression.Group4FaxEncoding, False)
            ' Only a backslash is searched for; a path without one makes Substring throw, which
            ' the Catch logs.
            strWFLDR = TIF2DESKEW.Substring(0, TIF2DESKEW.LastIndexOf("\"))
            imgTiff = New AnnotateViewer
            imgTiff.Open(TIF2DESKEW)

            For Page As Integer = 0 To imgTiff.Images.Count - 1
                objDespeck.ApplyToAnyPixelFormat = True
                objResults = objDespeck.Apply(imgTiff.Images(Page))
                objResults = objRotate.Apply(objResults.Image)
                objImageColl.Add(objResults.Image)
            Next

            objImageColl.Save(strWFLDR & "\Deskew.tif", objTiffEnc, Nothing)
            objImageColl.Clear()
            objImageColl.Dispose()
            imgTiff.Dispose()

            ' Delete then Move leaves the cleaned TIFF under the original name and no Deskew.tif,
            ' so TIFF2PRO takes its direct branch.
            File.Delete(TIF2DESKEW)
            File.Move(strWFLDR & "\Deskew.tif", TIF2DESKEW)

            TIFF2PRO(TIF2DESKEW)

        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

#Region "<Traverse through BookMark>"

    ''' <summary>
    ''' Opens both PDFs and copies the source's bookmark tree and keywords into the target;
    ''' AddRootBookMark saves the target before both are closed.
    ''' </summary>
    Private Sub CreateBookMark(ByVal inDoc As String, ByVal outDoc As String)
        Try
            Dim inputDoc As PDFDoc = New PDFDoc(inDoc)
            Dim outputDoc As PDFDoc = New PDFDoc(outDoc)
            AddRootBookMark(inputDoc.GetFirstBookmark(), outputDoc, outDoc, inputDoc.GetDocInfo.GetKeywords.ToString)
            inputDoc.Close()
            outputDoc.Close()
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies a chain of sibling bookmarks by title, recursing into children. A child is attached
    ''' under whatever Find returns for its parent's title, so parents sharing a title can receive
    ''' each other's children.
    ''' </summary>
    Public Sub AddRootBookMark(ByVal inputBkMark As pdftron.PDF.Bookmark, ByVal pdDoc As PDFDoc, ByVal outFile As String, ByVal keyWords As String, Optional ByVal isChild As Boolean = False)
        Try
            Do While inputBkMark IsNot Nothing AndAlso inputBkMark.IsValid()
                Dim inBookMark As Bookmark = Bookmark.Create(pdDoc, inputBkMark.GetTitle())

                If isChild = True Then
                    pdDoc.GetFirstBookmark().Find(inputBkMark.GetParent().GetTitle()).AddChild(inBookMark)
                Else
                    pdDoc.AddRootBookmark(inBookMark)
                End If
                SetAction(inputBkMark, inBookMark, pdDoc)
                If inputBkMark.HasChildren Then
                    ' The recursive call walks the child chain; GetParent then returns to this
                    ' bookmark so GetNext continues at this level.
                    inputBkMark = inputBkMark.GetFirstChild()
                    AddRootBookMark(inputBkMark, pdDoc, outFile, keyWords, True)
                    inputBkMark = inputBkMark.GetParent()
                End If
                inputBkMark = inputBkMark.GetNext()
            Loop
            ' Runs at the end of every call, nested ones too, so the file is saved several times
            ' and the outermost save is the last.
            pdDoc.GetDocInfo.SetKeywords(keyWords)
            pdDoc.Save(outFile, pdftron.SDF.SDFDoc.SaveOptions.e_linearized)
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Points the copy at a Fit view of the page with the same index in doc as the source's GoTo
    ''' target, so page N links to page N, and leaves it collapsed. An error is logged instead of
    ''' stopping the copy.
    ''' </summary>
    Private Sub SetAction(ByVal inBkMrk As pdftron.PDF.Bookmark, ByRef outBkMrk As pdftron.PDF.Bookmark, ByRef doc As PDFDoc)
        Dim dest As Destination
        Try
            If inBkMrk.GetAction().IsValid() Then
                dest = Destination.CreateFit(doc.GetPage(inBkMrk.GetAction().GetDest().GetPage().GetIndex()))
                outBkMrk.SetAction(pdftron.PDF.Action.CreateGoto(dest))
                outBkMrk.SetOpen(False)
            End If
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub
#End Region

End Class
