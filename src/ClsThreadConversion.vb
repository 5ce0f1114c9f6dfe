' Turns PDF and TIFF inputs into despeckled Group 4 TIFFs in a temp folder and carries each
' through one chain. TIFF2PRO makes a .pro beside the image, LoadBatchPro reads it and passes each
' page's suspect-format results to FillHashTable, which stores boxes and words in objProHash, and
' GenerateXml writes that data to a .xml beside the image. ConvertFiles picks the path by
' extension: GetTiffPDFTron renders PDF pages, and TIFDeskew cleans a copied TIFF. Both end by
' adding the image path to arryAllF under a lock. An existing .xml makes ConvertFiles,
' LoadBatchPro and GenerateXml skip their work, and most steps return early once bCanncelled is
' set. Each pipeline stage locks its own Shared object, and the outer conversion lock stays held
' while the inner stage locks are taken. UpdateSSNLog separately rewrites one 20-character column
' of a fixed-width log.
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec
Imports Atalasoft.Imaging.WinControls
Imports Atalasoft.Imaging.Printing
Imports Atalasoft.Imaging.ColorManagement
Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI
Imports System.Diagnostics
Imports System.IO
Imports Atalasoft.Imaging.Drawing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Collections
Imports iQDataProvider
Imports Atalasoft.Imaging.ImageProcessing.Document

Imports Microsoft.Win32
Imports System
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Atalasoft.Imaging.ImageProcessing
Imports System.Drawing.Printing
Imports pdftron
Imports pdftron.PDF
Imports pdftron.Common


Public Class clsThreadConversion

    ''' <summary>
    ''' Name of the page file being exported, set by GetPdfPageNo and read right after by
    ''' GetTiffPDFTron under its lock.
    ''' </summary>
    Public strFstPgNo As String
    ''' <summary>
    ''' Path of the fixed-width log that UpdateSSNLog reads and rewrites; it must be set before that
    ''' call.
    ''' </summary>
    Public strSSNLog As String
    Public objTxtWr As StreamWriter
    Public objTxtWriter As StreamWriter
    Public objTxtRe As StreamReader
    ''' <summary>
    ''' Set by ErrorLog once a report is written; its Finally closes the writer only when this is
    ''' set, and nothing shown clears it.
    ''' </summary>
    Public blnError As Boolean
    Public isDeskew As Boolean = False

    ''' <summary>
    ''' Shared across all instances, so each stage serves one call at a time process-wide;
    ''' objConvertFiles guards the AddFIndex, arryAllF and bFirstXmlGenerated update.
    ''' </summary>
    Public Shared objConvertFiles As New Object
    Public Shared objTIFDeskew As New Object
    Public Shared objGetTiffPDFTron As New Object
    Public Shared objGenerateXml As New Object
    Public Shared objTIFF2PRO As New Object
    Public Shared objLoadBatchPro As New Object
    Public Shared objFillHash As New Object


    ''' <summary>
    ''' A new ClsCNC is made for each .pro that LoadBatchPro loads and is cleared afterwards;
    ''' objAutozone reaches it through its CNC property.
    ''' </summary>
    Private objPro As ClsCNC

    Private objPdfPro As clsConversion
    ''' <summary>
    ''' Page counter for the PDF being rendered, reset per document by GetTiffPDFTron and used to
    ''' build the page file name.
    ''' </summary>
    Dim CurrPageCount As Integer = 0
    ''' <summary>
    ''' Combined TIFF for the current PDF, "&lt;pdf folder&gt;\temp\&lt;name&gt;.tif", handed to the
    ''' stages after rendering.
    ''' </summary>
    Dim strImageName As String


#Region "Property Procedures"

    Private _FormManager As frmIMask_Head
    Public Property FormManager() As frmIMask_Head
        Get
            Return _FormManager
        End Get
        Set(ByVal Value As frmIMask_Head)
            _FormManager = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Returns True when the input was handled or had another extension, and Nothing when skipped
    ''' or cancelled. Extensions are compared in lower case, so ".PDF" and ".TIF" match too.
    ''' </summary>
    Public Function ConvertFiles(strFileName As String, ByVal strTmpSubDir As String)
        If File.Exists(strTmpSubDir + "\" + Path.GetFileNameWithoutExtension(strFileName) + ".xml") Then
            Exit Function
        End If
        If Path.GetExtension(strFileName).ToLower.Equals(".pdf") Then
            If bCanncelled = True Then Exit Function
            Call GetTiffPDFTron(strFileName)
        ElseIf Path.GetExtension(strFileName).ToLower.Equals(".tiff") Or Path.GetExtension(strFileName).ToLower.Equals(".tif") Then
            If bCanncelled = True Then Exit Function
            ' A .pro beside the TIFF travels with it, so TIFF2PRO finds it and doesn't make one;
            ' "C:\in\a.tiff" brings "C:\in\a.pro".
            Dim strProFile As String = Path.GetDirectoryName(strFileName) & "\" & Path.GetFileNameWithoutExtension(strFileName) & ".pro"
            If File.Exists(strProFile) Then
                File.Copy(strProFile, strTmpSubDir & "\" & Path.GetFileName(strProFile), True)
            End If
            ' The copy always gets a .tif extension, because later stages make sidecar names by
            ' replacing that extension; "a.tiff" becomes "a.tif".
            File.Copy(strFileName, strTmpSubDir & "\" & Path.GetFileNameWithoutExtension(strFileName) & ".tif", True)
            Call TIFDeskew(strTmpSubDir.TrimEnd("\"c) & "\" & Path.GetFileNameWithoutExtension(strFileName) & ".tif")
            If bCanncelled = True Then Exit Function
        End If
        Return True
    End Function

    ''' <summary>
    ''' Joins the last two path segments with "*": "C:\Batch1\doc.tif" gives "Batch1*doc.tif", the
    ''' form UpdateSSNLog splits. Nothing or "" return Nothing. A path with no separator throws on
    ''' index -1, which is logged, and also returns Nothing.
    ''' </summary>
    Function BatchFile2(ByVal ShortFilePath As String) As String
        Try
            If Not ShortFilePath = Nothing And Not ShortFilePath = "" Then
                Dim strarray() As String = ShortFilePath.Split("\"c, "/"c)
                BatchFile2 = strarray(strarray.Length - 2) & "*" & strarray(strarray.Length - 1)
            End If
        Catch ex As Exception
            modCommon.ErrorLog(ex, "BatchFile2")
        End Try
    End Function

    ''' <summary>
    ''' Replaces field AtPosition, counted from 1, of the seven 20-character fields on the line for
    ''' BatchFile, and copies every other line unchanged. Position 3 replaces characters 40 to 59.
    ''' The reader is opened before Try, so a missing log raises to the caller.
    ''' </summary>
    Sub UpdateSSNLog(ByVal BatchFile As String, ByVal LogText As String, ByVal AtPosition As Integer)
        If bCanncelled Then Exit Sub

        Dim objStrRead As New StreamReader(strSSNLog)
        Dim strFileLine As String = ""
        Dim arlValue As New ArrayList
        Dim arrfilevalue() As String = BatchFile.Split("*")
        Dim strSearchString As String
        ' The batch and file names are each padded or cut to 20 characters, as BulidSSNLog writes
        ' them, so this key matches the first 40 characters of that document's log line.
        ' "Batch1*doc.tif" gives "Batch1" and "doc.tif", each padded to 20.
        strSearchString = arrfilevalue(0).PadRight(20, " ").Substring(0, 20) & arrfilevalue(1).PadRight(20, " ").Substring(0, 20)
        Dim objStreamWriter As StreamWriter
        Try
            ' A cancel inside this loop leaves the log unchanged, and Finally still closes the
            ' reader.
            Do While objStrRead.Peek <> -1
                If bCanncelled = True Then Exit Sub
                strFileLine = objStrRead.ReadLine

                If strFileLine.StartsWith(strSearchString) Then
                    Select Case AtPosition
                        Case 3
                            arlValue.Add(strFileLine.Substring(0, 20) & strFileLine.Substring(20, 20) & LogText.PadRight(20, " ") & strFileLine.Substring(60, 20) & strFileLine.Substring(80, 20) & strFileLine.Substring(100, 20) & strFileLine.Substring(120, 20))
                        Case 4
                            arlValue.Add(strFileLine.Substring(0, 20) & strFileLine.Substring(20, 20) & strFileLine.Substring(40, 20) & LogText.PadRight(20, " ") & strFileLine.Substring(80, 20) & strFileLine.Substring(100, 20) & strFileLine.Substring(120, 20))
                        Case 5
                            arlValue.Add(strFileLine.Substring(0, 20) & strFileLine.Substring(20, 20) & strFileLine.Substring(40, 20) & strFileLine.Substring(60, 20) & LogText.PadRight(20, " ") & strFileLine.Substring(100, 20) & strFileLine.Substring(120, 20))
                        Case 6
                            arlValue.Add(strFileLine.Substring(0, 20) & strFileLine.Substring(20, 20) & strFileLine.Substring(40, 20) & strFileLine.Substring(60, 20) & strFileLine.Substring(80, 20) & LogText.PadRight(20, " ") & strFileLine.Substring(120, 20))
                        Case 7
                            arlValue.Add(strFileLine.Substring(0, 20) & strFileLine.Substring(20, 20) & strFileLine.Substring(40, 20) & strFileLine.Substring(60, 20) & strFileLine.Substring(80, 20) & strFileLine.Substring(100, 20) & LogText.PadRight(20, " "))
                    End Select
                Else
                    arlValue.Add(strFileLine)
                End If
            Loop
            ' The reader must be closed before the same file is reopened for writing. The whole
            ' log is then rewritten from the buffered lines. A line shorter than 140 characters
            ' throws before this point, and the log is left as it was; Finally still closes the
            ' reader.
            objStrRead.Close()
            objStreamWriter = New StreamWriter(strSSNLog)
            For Each strFileLine In arlValue
                objStreamWriter.WriteLine(strFileLine)
            Next
            objStreamWriter.Close()

        Catch ex As Exception
            modCommon.ErrorLog(ex, "UpdateSSNLog")
        Finally
            objStrRead.Close()
        End Try
    End Sub

    Sub New()
        ' Each instance initialises PDFNet and loads its resources from pdfnet.res in the program
        ' folder. GetTiffPDFTron and TIFF2PDF initialise PDFNet again when they start and terminate
        ' it when they finish.
        PDFNet.Initialize("YOUR_PDFNET_LICENSE_KEY")
        PDFNet.SetResourcesPath(Application.StartupPath & "\pdfnet.res")

        objPdfPro = New clsConversion

    End Sub

    ''' <summary>
    ''' Renders each page at 300 DPI into a temp folder beside the PDF, despeckles it, and saves all
    ''' pages as one Group 4 TIFF: "C:\in\doc.pdf" gives "C:\in\temp\doc.tif". It then runs
    ''' TIFF2PRO, LoadBatchPro and GenerateXml on that file and registers it. Only PDFNetException
    ''' is caught here, so other errors reach the caller.
    ''' </summary>
    Public Sub GetTiffPDFTron(ByVal Filepath As String)
        SyncLock objGetTiffPDFTron
            If bCanncelled = True Then Exit Sub
            PDFNet.Initialize("YOUR_PDFNET_LICENSE_KEY")

            Try
                Dim FileDirectory As String = Filepath.Substring(0, Filepath.LastIndexOfAny("\/".ToCharArray))
                Dim Tempdirectory As String = Path.GetDirectoryName(Filepath) & "\temp"

                Dim objDrawing As New PDFDraw
                CurrPageCount = 0
                Dim doc As PDFDoc = New PDFDoc(Filepath)

                doc.InitSecurityHandler()

                Dim reader As ElementReader = New ElementReader()

                Dim iter As PageIterator = doc.GetPageIterator()

                Dim objDespeckleResults As ImageResults = Nothing
                Dim objDeskew As New AutoDeskewCommand
                Dim objDespeckle As New DocumentDespeckleCommand
                Dim collection As New ImageCollection
                Dim objencode As New TiffEncoder(TiffCompression.Group4FaxEncoding, False)
                Dim objAnView As New AnnotateViewer

                strImageName = Tempdirectory.TrimEnd("\"c) & "\" & Path.GetFileNameWithoutExtension(Filepath) & ".tif"

                While (iter.HasNext())

                    If bCanncelled = True Then Exit Sub

                    Dim pg As Page = iter.Current()

                    Dim dblPageSize As Double = pg.GetUserUnitSize() * 72

                    ' Stops if the iterator yields more pages than GetPageCount reports.
                    If CurrPageCount >= doc.GetPageCount Then
                        Exit While
                    End If
                    CurrPageCount = CurrPageCount + 1
                    ' Sets strFstPgNo to "<name>_<page>.tif", the page file exported and reopened
                    ' next.
                    Call GetPdfPageNo(Filepath, doc.GetPageCount, CurrPageCount)

                    objDrawing.SetDPI(300)
                    If bCanncelled = True Then Exit Sub
                    objDrawing.Export(pg, Tempdirectory & "\" & strFstPgNo, "TIFF")
                    pg = Nothing
                    ' The exported page is read back through the viewer so that its image can go
                    ' through the despeckle command.
                    objAnView.Open(Tempdirectory & "\" & strFstPgNo)

                    objDespeckle.ApplyToAnyPixelFormat = True
                    objDespeckleResults = objDespeckle.Apply(objAnView.Image)

                    ' Each despeckled page stays in the collection until the single save after the
                    ' loop.
                    collection.Add(objDespeckleResults.Image)

                    iter.Next()
                    If bCanncelled = True Then Exit Sub

                End While
                ' This is the same path as strImageName, which the later stages use.
                collection.Save(Tempdirectory & "\" & Path.GetFileNameWithoutExtension(Filepath) & ".tif", objencode, Nothing)
                objDespeckleResults.Image.Dispose()
                objAnView.Image.Dispose()
                objAnView.Dispose()
                collection.Clear()
                collection.Dispose()
                doc.Close()

                Dim dirNew As New DirectoryInfo(Tempdirectory)
                Dim ff As FileInfo
                For Each ff In dirNew.GetFiles()
                    ' This removes the per-page files "<name>_<n>.tif" left by the export and
                    ' keeps the combined "<name>.tif" and other documents' "<name>_<text>.tif".
                    If ff.Extension.ToUpper.Contains("TIF") Then
                        Dim strPagePrefix As String = Tempdirectory + "\" + System.IO.Path.GetFileNameWithoutExtension(Filepath) & "_"
                        Dim strTiffName As String = Tempdirectory + "\" + System.IO.Path.GetFileNameWithoutExtension(ff.FullName)
                        If strTiffName.Contains(strPagePrefix) AndAlso IsNumeric(strTiffName.Substring(strPagePrefix.Length)) Then
                            File.Delete(ff.FullName)
                        End If
                    End If
                Next
                ' Each stage takes its own Shared lock while objGetTiffPDFTron is still held.
                TIFF2PRO(strImageName)
                If bCanncelled = True Then Exit Sub
                LoadBatchPro(strImageName)
                If bCanncelled = True Then Exit Sub
                GenerateXml(strImageName)
                If bCanncelled = True Then Exit Sub
                ' AddFIndex advances for every document except the list's first. arryAllF grows
                ' to hold this image path at that index. The first may be stored before the
                ' viewer has loaded it, so bFirstXmlGenerated tells that it is there. TIFDeskew
                ' changes the same list under the same lock.
                SyncLock objConvertFiles
                    If Not Load1stFile Or bFirstXmlGenerated Then
                        AddFIndex = AddFIndex + 1
                    End If
                    strTIFFNoD = strTIFFNoD + 1
                    ReDim Preserve arryAllF(AddFIndex)
                    arryAllF.SetValue(strImageName, AddFIndex)
                    bFirstXmlGenerated = True
                End SyncLock
                If bCanncelled = True Then Exit Sub
                objDrawing.Dispose()
                objDrawing = Nothing
            Catch ex As PDFNetException
                modCommon.ErrorLog(ex, "GetTiffPDFTron")
            End Try
            ' Runs after a caught PDFNetException as well, pairing with the Initialize at the
            ' start.
            PDFNet.Terminate()
        End SyncLock
    End Sub

    ''' <summary>
    ''' The zero padding chosen by the digits of the page count is lost when CInt turns it back into
    ''' a number. Page 3 of 12 formats as "03", becomes 3, and names "doc_3.tif". A count of five or
    ''' more digits matches no case, and the number stays 0.
    ''' </summary>
    Public Sub GetPdfPageNo(ByVal Filepath As String, ByVal FilePageCount As Integer, CurrentPageCount As Integer)
        If bCanncelled = True Then Exit Sub
        Try
            Dim intPageNo As Integer = 0

            Select Case FilePageCount.ToString.Length
                Case 1
                    intPageNo = CInt(CurrentPageCount.ToString("0"))
                Case 2
                    intPageNo = CInt(CurrentPageCount.ToString("00"))
                Case 3
                    intPageNo = CInt(CurrentPageCount.ToString("000"))
                Case 4
                    intPageNo = CInt(CurrentPageCount.ToString("0000"))
            End Select
            If bCanncelled = True Then Exit Sub
            strFstPgNo = Path.GetFileNameWithoutExtension(Filepath) & "_" & intPageNo.ToString & ".tif"
        Catch ex As Exception
            modCommon.ErrorLog(ex, "GetPdfPageNo")
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure a .pro exists beside filepath. With a Deskew.tif in the folder, that file goes
    ''' through IQOCRT32.clsTro, and the Deskew.pro it leaves is moved to "&lt;name&gt;.pro". That
    ''' move throws, and is logged, if the target exists. Otherwise clsTro runs on the image only
    ''' when "&lt;name&gt;.pro" is missing.
    ''' </summary>
    Public Function TIFF2PRO(ByVal filepath As String)
        SyncLock objTIFF2PRO
            If bCanncelled = True Then Exit Function
            Try
                Dim objIQOCRt As New IQOCRT32.clsTro
                Dim swSourceFolder As StreamWriter
                ' TIFDeskew renames its Deskew.tif onto the image before calling here, so on that
                ' path the else branch runs.
                If File.Exists(Path.GetDirectoryName(filepath) + "\Deskew.tif") Then
                    objIQOCRt.StartTOCR()
                    objIQOCRt.TResult(Path.GetDirectoryName(filepath) + "\Deskew.tif", Path.GetDirectoryName(filepath), False, False, 0, 0)
                    objIQOCRt.StopTOCR()
                    File.Move(Path.GetDirectoryName(filepath) + "\Deskew.pro", filepath.Replace(Path.GetExtension(filepath), ".pro"))
                Else
                    If Not File.Exists(Path.GetDirectoryName(filepath) + "\" + Path.GetFileNameWithoutExtension(filepath) + ".pro") Then
                        objIQOCRt.StartTOCR()
                        objIQOCRt.TResult(filepath, Path.GetDirectoryName(filepath), False, False, 0, 0)
                        objIQOCRt.StopTOCR()
                    End If
                    ' Records the source folder in "<name>.txt" by removing "\temp" from the image
                    ' folder: "C:\in\temp" gives "C:\in". Every "\temp" in the path is removed,
                    ' not just the last.
                    swSourceFolder = New StreamWriter(Path.GetDirectoryName(filepath) + "\" + Path.GetFileNameWithoutExtension(filepath) + ".txt")
                    swSourceFolder.WriteLine(Path.GetDirectoryName(filepath).Replace("\temp", ""))
                    swSourceFolder.Flush()
                    swSourceFolder.Close()
                End If
                If bCanncelled = True Then Exit Function

            Catch ex As Exception
                modCommon.ErrorLog(ex, "TIFF2PRO")
            End Try
        End SyncLock
    End Function

    Private Sub MergeTiffImgEdit(ByVal strFirstImage As String, ByVal strImageName As String, ByVal intPageNo As Integer)

    End Sub

    ''' <summary>
    ''' Appends stack trace, message and source to one file per day in the program folder, with the
    ''' date's "/" turned into "." for the file name. Failures while writing are swallowed.
    ''' </summary>
    Sub ErrorLog(ByVal ex As Exception)
        Try


            objTxtWriter = File.AppendText(My.Application.Info.DirectoryPath & "\ErrorLog" & DateTime.Now.ToShortDateString.Replace("/", ".") & ".txt")
            objTxtWriter.WriteLine()
            objTxtWriter.Write(Now & " : Error ::   : " & ex.StackTrace)
            objTxtWriter.WriteLine()
            objTxtWriter.Write(Now & " : Error ::   : " & ex.Message)
            objTxtWriter.WriteLine()
            objTxtWriter.Write(ex.Source)
            objTxtWriter.WriteLine()
            objTxtWriter.Write("------------------------------------------------------------------------------------------------------------------------------")
            blnError = True

        Catch ex1 As Exception
        Finally
            If blnError = True Then
                objTxtWriter.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds a linearized PDF beside the TIFF, "C:\t\doc.tif" giving "C:\t\doc.pdf", with one page
    ''' for each of frames 0 to intPageCnt - 1. Each frame is placed at the page origin, scaled to
    ''' 612 by 794 points. Errors other than PDFNetException, such as a frame index past the file's
    ''' frames, aren't caught here.
    ''' </summary>
    Public Sub TIFF2PDF(ByVal InputTiffFile As String, ByVal intPageCnt As Integer)
        If bCanncelled Then Exit Sub
        PDFNet.Initialize("YOUR_PDFNET_LICENSE_KEY")
        Try
            Dim doc As PDFDoc = New PDFDoc()
            Dim builder As ElementBuilder = New ElementBuilder()
            Dim writer As ElementWriter = New ElementWriter()
            Dim objPage As Page = doc.PageCreate()
            Dim objset As New SDF.ObjSet
            ' Images created with this name object are encoded as JBIG2.
            Dim filter As SDF.Obj = objset.CreateName("JBIG2")
            Dim img As Bitmap
            If File.Exists(InputTiffFile) Then
                ' System.Drawing opens the file natively, where Mono's MONO_IOMAP doesn't turn \ into /.
                img = New Bitmap(InputTiffFile.Replace("\"c, Path.DirectorySeparatorChar))
            Else
                MsgBox("File  - " & InputTiffFile & " Does Not Exists.")
                Exit Sub
            End If
            Dim image1 As pdftron.PDF.Image = pdftron.PDF.Image.Create(doc.GetSDFDoc, img, filter)

            Dim i As Integer
            For i = 0 To intPageCnt - 1
                If bCanncelled Then Exit Sub
                objPage = doc.PageCreate()
                writer.Begin(objPage)
                ' Selecting the frame makes the bitmap present page i, which Image.Create then
                ' reads.
                img.SelectActiveFrame(FrameDimension.Page, i)
                image1 = pdftron.PDF.Image.Create(doc.GetSDFDoc, img, filter)
                Dim objElement As Element = builder.CreateImage(image1, New Common.Matrix2D(612, 0, 0, 794, 0, 0))
                writer.WritePlacedElement(objElement)
                writer.End()
                doc.PagePushBack(objPage)
                If bCanncelled Then Exit Sub
            Next i

            builder.Dispose()
            writer.Dispose()

            doc.Save(InputTiffFile.Substring(0, InputTiffFile.LastIndexOf(".")) & ".pdf", SDF.SDFDoc.SaveOptions.e_linearized)

            doc.Close()
            doc = Nothing
        Catch ex As PDFNetException
            modCommon.ErrorLog(ex, "TIFF2PDF")
        End Try

        PDFNet.Terminate()

    End Sub

    ''' <summary>
    ''' Despeckles every frame of the TIFF and writes them over the original as Group 4. It then
    ''' runs the same TIFF2PRO, LoadBatchPro, GenerateXml and registration steps as GetTiffPDFTron.
    ''' Only the despeckle command is applied to the frames.
    ''' </summary>
    Public Sub TIFDeskew(ByVal TIF2DESKEW As String)

        SyncLock objTIFDeskew
            isDeskew = True
            Dim objDespeckleResults As ImageResults = Nothing
            Dim objDeskew As New AutoDeskewCommand
            Dim objDespeckle As New DocumentDespeckleCommand
            Dim collection As New ImageCollection
            Dim objDespeckleResultsp As AutoDeskewResults = Nothing
            Dim objDespeckleResults1 As ImageResults = Nothing
            Dim objencode As New TiffEncoder(TiffCompression.Group4FaxEncoding, False)


            ' The folder is cut at the last backslash, so the path needs one; without it Substring
            ' throws, and nothing here catches it.
            Dim strDirectot As String = TIF2DESKEW.Substring(0, TIF2DESKEW.LastIndexOf("\"))
            Dim objAnView As New AnnotateViewer
            objAnView.Open(TIF2DESKEW)

            For iCountm As Integer = 0 To objAnView.Images.Count - 1

                objDespeckle.ApplyToAnyPixelFormat = True
                objDespeckleResults = objDespeckle.Apply(objAnView.Images(iCountm))

                collection.Add(objDespeckleResults.Image)

            Next
            ' Deskew.tif is one fixed name per folder, and the shared objTIFDeskew lock keeps two
            ' calls from writing it at once.
            collection.Save(strDirectot.TrimEnd("\"c) & "\Deskew.tif", objencode, Nothing)

            collection.Clear()
            collection.Dispose()
            objAnView.Dispose()

            objDespeckle = Nothing
            objDeskew = Nothing
            collection = Nothing
            ' The original is deleted only after the cleaned copy is saved. The copy then takes
            ' its name, so later stages find "<name>.tif".
            File.Delete(TIF2DESKEW)
            File.Move(strDirectot.TrimEnd("\"c) & "\Deskew.tif", TIF2DESKEW)
            If bCanncelled = True Then Exit Sub
            Call TIFF2PRO(TIF2DESKEW)
            If bCanncelled = True Then Exit Sub
            Call LoadBatchPro(TIF2DESKEW)
            If bCanncelled = True Then Exit Sub
            Call GenerateXml(TIF2DESKEW)
            If bCanncelled = True Then Exit Sub
            ' Same registration as in GetTiffPDFTron, under the same objConvertFiles lock.
            SyncLock objConvertFiles
                If Not Load1stFile Or bFirstXmlGenerated Then
                    AddFIndex = AddFIndex + 1
                End If
                strTIFFNoD = strTIFFNoD + 1
                ReDim Preserve arryAllF(AddFIndex)
                arryAllF.SetValue(TIF2DESKEW, AddFIndex)
                bFirstXmlGenerated = True
            End SyncLock
            If bCanncelled = True Then Exit Sub
        End SyncLock
    End Sub

    ''' <summary>
    ''' Works only on a TIFF with no .xml beside it. It loads the .pro of the same name, writes one
    ''' orientation line per page to "&lt;name&gt;_PageInfo.txt", asks Autozone for the formats
    ''' chosen by the bln flags, and passes each page's results to FillHashTable. Every sidecar name
    ''' is made by replacing strProFile's extension. A missing .pro does nothing beyond opening the
    ''' image; an empty or unloadable one shows a message and stops.
    ''' </summary>
    Public Sub LoadBatchPro(ByVal strProFile As String)
        SyncLock objLoadBatchPro
            If bCanncelled = True Then Exit Sub
            Dim objAnView As New AnnotateViewer
            Dim objAutozone As New IMaskAutozone.Autozone

            Try
                If Not File.Exists(strProFile.Replace(Path.GetExtension(strProFile), ".xml")) Then
                    objAnView.Open(strProFile.Replace(Path.GetExtension(strProFile), ".tif"))

                    objPro = New ClsCNC

                    If File.Exists(strProFile.Replace(Path.GetExtension(strProFile), ".pro")) Then
                        Dim objfinfo As FileInfo = New FileInfo(strProFile.Replace(Path.GetExtension(strProFile), ".pro"))
                        If objfinfo.Length = 0 Then
                            MessageBox.Show("Pro file is empty. Please mask the file manually.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        If objPro.LoadPROFile(strProFile.Replace(Path.GetExtension(strProFile), ".pro"), False, "OCR") = -1 Then
                            System.Windows.Forms.MessageBox.Show("Image is corrupted. Please mask the file manually.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If


                        Dim objGetSSN As New clsStruct.RetStructF3

                        ' The page count comes from the TIFF and bounds both the page-info loop
                        ' and the FillHashTable calls, whose pages count from 1.
                        Dim iPageCount As Integer = objAnView.Images.Count
                        Dim iCount As Integer = 1

                        Dim swPageInfo As New StreamWriter(Path.GetDirectoryName(strProFile) & "\" & Path.GetFileNameWithoutExtension(strProFile) & "_PageInfo.txt")

                        For iCount1 As Integer = 1 To iPageCount

                            swPageInfo.WriteLine(objPro.GetOreintation(iCount1))
                            swPageInfo.Flush()

                        Next
                        swPageInfo.Close()

                        objPro.GetMetaData(2)
                        objAutozone.CNC = objPro

                        ' Codes for the enabled fields fill the array from index 0 in this order,
                        ' and unused slots stay Nothing. With only blnSSN and blnZip set, it holds
                        ' "1" and "4".
                        Dim strFields(9) As String
                        Dim iCntFields As Integer = -1
                        If blnSSN = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 1
                        End If
                        If blnFID = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 2
                        End If
                        If blnNamNAdd = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 8
                        End If
                        If blnAgeNDOB = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 9
                        End If
                        If blnCredit = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 10
                        End If
                        If blnEmailId = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 7
                        End If
                        If blnTelephone = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 5
                        End If
                        If blnZip = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 4
                        End If
                        If blnWebsite = True Then
                            iCntFields = iCntFields + 1
                            strFields(iCntFields) = 6
                        End If
                        Dim strThreshold As String = "001"
                        If Not blnCountry Then
                            strThreshold = "044"
                        End If

                        objGetSSN = objAutozone.GetSuspectFormats(strFields, strThreshold)
                        If objGetSSN.Flag IsNot Nothing Then

                            Do While iCount <= iPageCount
                                If bCanncelled = True Then Exit Sub
                                FillHashTable(objGetSSN, iCount, Path.ChangeExtension(strProFile, ".tif"))
                                iCount = iCount + 1
                            Loop
                        End If
                    End If
                    objPro = Nothing
                    objAnView.Dispose()
                    ' Clearing objAnView after disposing it keeps Finally from disposing it again.
                    ' The early Exit Sub paths leave it set, so Finally disposes it there.
                    objAnView = Nothing
                End If
            Catch ex As Exception
                modCommon.ErrorLog(ex, "LoadBatchPro")
            Finally
                If objAnView IsNot Nothing Then objAnView.Dispose()
                objAutozone = Nothing
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' When Status is "S", adds one objProHash entry per word on intCurrentPage. The key is
    ''' "&lt;index&gt;*&lt;page&gt;*" plus BatchFile(strTifFile), with the index counting from 0 in
    ''' each call, so one call per page keeps keys distinct. The value is
    ''' "left*top*right*bottom*confidence*word". The second word found on page 2 gets the key "1*2*"
    ''' followed by BatchFile's result.
    ''' </summary>
    Public Sub FillHashTable(ByVal objGetSSN As clsStruct.RetStructF3, ByVal intCurrentPage As Integer, ByVal strTifFile As String)
        SyncLock objFillHash
            Dim strHashKey As String = Nothing
            Dim strHashValue As String = Nothing
            Dim HashIndex As Integer = 0
            Try

                If objGetSSN.Status = "S" Then
                    Dim iCount As Integer = 0
                    For iCount = 0 To objGetSSN.Words.Count - 1
                        If bCanncelled Then Exit Sub
                        If intCurrentPage = objGetSSN.Words(iCount).PageNo Then
                            strHashKey = HashIndex.ToString & "*" & intCurrentPage.ToString & "*" & BatchFile(strTifFile)
                            ' ConfidenceLevelofSuspect is read at the word's own index, so it must
                            ' line up with Words.
                            strHashValue = objGetSSN.Words(iCount).Left.ToString & "*" & objGetSSN.Words(iCount).Top.ToString _
                            & "*" & objGetSSN.Words(iCount).Right.ToString & "*" _
                            & objGetSSN.Words(iCount).Bottom.ToString _
                             & "*" & objGetSSN.ConfidenceLevelofSuspect(iCount).ToString _
                             & "*" & objGetSSN.Words(iCount).strWord.ToString
                            objProHash.SetProHashTable(strHashKey, strHashValue)
                            HashIndex = HashIndex + 1
                            If bCanncelled Then Exit Sub
                        End If
                    Next
                End If
            Catch ex As Exception
                modCommon.ErrorLog(ex, "FillHashTable")
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes the data that objProHash returns for this file as XML beside the TIFF, unless the
    ''' .xml already exists. Replace changes every ".tif" in the path, so the name should contain
    ''' ".tif" only as its extension.
    ''' </summary>
    Public Sub GenerateXml(ByVal strXmlFile As String)
        SyncLock objGenerateXml
            Try
                If bCanncelled Then Exit Sub
                If Not File.Exists(strXmlFile.Replace(".tif", ".xml")) Then
                    Dim objds As DataSet = objProHash.FillDataSet(BatchFile(strXmlFile))
                    objds.WriteXml(strXmlFile.Replace(".tif", ".xml"))
                End If
            Catch ex As Exception
                modCommon.ErrorLog(ex, "GenerateXml")
            End Try
        End SyncLock
    End Sub

End Class
