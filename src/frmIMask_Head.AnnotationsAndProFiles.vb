' This is the form code that keeps user-drawn rectangle annotations, and their numeric "Confid"
' text labels, in step with entries in modCommon.objProHash, and that turns TIFF and PDF inputs
' into .pro files in a "temp" folder beside each source. Each rectangle is keyed by a UserName
' built from a count, the page number and the file path with backslashes as "*". Its label carries
' the same key plus "Confid", which is how the move, resize and delete handlers find it.
' GenerateProFiles drives the file work: PDFs pass through ConvertPDFtoTiff, which names each page
' file by way of GetPdfPageNo and strFstPgNo, and then through TIFF2PRO. The file methods check
' bCanncelled and return early, and most methods log exceptions through ErrorLog instead of
' raising them.
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Atalasoft.Imaging


Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works out the 1-based position of arryAllF(intFlIndex) among the entries that are not "*",
    ''' shows it as "position/total" and sets the previous and next buttons. Example: for
    ''' {"a","*","b","c"} at index 2, "a" counts 1, "*" is skipped and "b" stops the loop, so the
    ''' position is 1; if udfGethtStarCount() returns 1, the label reads "2/3" and both buttons are
    ''' enabled.
    ''' </summary>
    Private Sub udfGetFileNo(ByVal intFlIndex As Integer)
        ' A Nothing entry at the requested index leaves the label and buttons as they were.
        If arryAllF(intFlIndex) Is Nothing Then Exit Sub
        Dim intDocPosition As Integer = 0
        For iArr As Integer = 0 To arryAllF.Length - 1
            ' The match is by string value, so if an earlier entry holds the same text, the count
            ' stops at that first occurrence.
            If arryAllF(iArr).ToString = arryAllF(intFlIndex).ToString Then Exit For
            If Not arryAllF(iArr) = "*" Then intDocPosition += 1
        Next
        ' When udfGethtStarCount() equals the array length, no counter is shown and ResetTssl is
        ' called instead.
        If arryAllF.Length <> udfGethtStarCount() Then
            tsslTIFFNoD.Text = (intDocPosition + 1).ToString + "/" + (arryAllF.Length - udfGethtStarCount()).ToString
            If intDocPosition = 0 Then
                pcPrevDoc.Enabled = False
            Else
                pcPrevDoc.Enabled = True
            End If
            ' Next is disabled at the last position, so with a single document both buttons end up
            ' disabled.
            If intDocPosition + 1 = (arryAllF.Length - udfGethtStarCount()) Then
                pcNextDoc.Enabled = False
            Else
                pcNextDoc.Enabled = True
            End If
        Else
            ResetTssl()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every direct subfolder of IRedactTemp that has no subfolders of its own, including
    ''' its files. Folders that still contain subfolders are left in place. If IRedactTemp does not
    ''' exist, GetDirectories throws and the exception is logged.
    ''' </summary>
    Private Sub RemoveDirectory()
        Try
            Dim objDir As DirectoryInfo = New DirectoryInfo(Path.GetTempPath + "\IRedactTemp")
            For Each objDrctory As DirectoryInfo In objDir.GetDirectories
                Dim strSubDirs As String() = System.IO.Directory.GetDirectories(objDrctory.FullName)
                If strSubDirs.Length = 0 Then
                    System.IO.Directory.Delete(objDrctory.FullName, True)
                End If
            Next
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the user finishes drawing an annotation. Only rectangles larger than 5 in both
    ''' height and width are keyed, labelled and followed by a new rectangle; smaller ones are left
    ''' as drawn, and no new drawing is armed.
    ''' </summary>
    Private Sub AnnoteView_AnnotationCreated(ByVal sender As Object, ByVal e As Atalasoft.Annotate.AnnotationEventArgs) Handles AnnoteView.AnnotationCreated
        Try
            If Not AnnoteView.Image Is Nothing Then
                If e.Annotation.GetType().Name = "RectangleAnnotation" And e.Annotation.Bounds.Height > 5 And e.Annotation.Bounds.Width > 5 Then
                    Dim strAnnotUserName As String = ""
                    ' Only unnamed rectangles get a key and a label, so a rectangle that already
                    ' has a UserName goes straight to the button check.
                    If e.Annotation.GetType().Name = "RectangleAnnotation" And e.Annotation.UserName = "" Then
                        Dim strAnnotString As String
                        Dim intHashCount As Integer
                        Dim strKeySuffix As String
                        ' Example: on page 2 of a file whose BatchFileName is "Batch\doc1.tif",
                        ' the suffix is "*2*Batch*doc1.tif"; if GetHashCount returns 3, the
                        ' UserName becomes "3*2*Batch*doc1.tif", and RemoveAnnotation reads back
                        ' the number in front of the first "*".
                        strKeySuffix = "*" + (AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1).ToString + "*" + modCommon.BatchFileName(modCommon.arryAllF(modCommon.AllFIndex)).Replace("\", "*")
                        intHashCount = modCommon.objProHash.GetHashCount(strKeySuffix, False)
                        strAnnotUserName = intHashCount.ToString + strKeySuffix
                        ' The stored value is left*top*right*bottom*90*ManuallySelected; for
                        ' bounds at (10,20) of size 100x30, it is
                        ' "10*20*110*50*90*ManuallySelected". The 90 is the same figure that the
                        ' label shows.
                        strAnnotString = e.Annotation.Bounds.Left & "*" & e.Annotation.Bounds.Top & "*" & e.Annotation.Bounds.Right & "*" & e.Annotation.Bounds.Bottom & "*" & 90 & "*" & "ManuallySelected"
                        e.Annotation.UserName = strAnnotUserName
                        modCommon.objProHash.SetProHashTable(strAnnotUserName, strAnnotString)
                        Dim objText As Atalasoft.Annotate.UI.TextAnnotation
                        objText = New Atalasoft.Annotate.UI.TextAnnotation()
                        objText.Text = "90"
                        objText.Font = New Atalasoft.Annotate.AnnotationFont("Arial", 20)
                        objText.Alignment = StringAlignment.Center
                        objText.FontBrush = New Atalasoft.Annotate.AnnotationBrush(Color.Black)
                        ' The label sits just past the rectangle's right edge, level with its top,
                        ' and its "Confid" name lets the later handlers find it.
                        objText.Location = New PointF(e.Annotation.Bounds.Right + 1.5, e.Annotation.Bounds.Top)
                        objText.UserName = strAnnotUserName & "Confid"
                        objText.Fill = New Atalasoft.Annotate.AnnotationBrush(Color.White)
                        objText.Size = New SizeF(50, 40)
                        objText.EditMode = False
                        AnnoteView.Annotations.CurrentLayer.Items.Add(objText)
                        AnnoteView.Refresh()
                    End If
                    ' Items holds rectangles and labels together, so a single box with its label
                    ' (two items) keeps the button hidden.
                    If AnnoteView.Annotations.CurrentLayer.Items.Count > 2 Then
                        btnNextAnnot.Visible = True
                    Else
                        btnNextAnnot.Visible = False
                    End If
                    ' Arms the next rectangle at once, so the user can keep drawing boxes one
                    ' after another.
                    objRectAnnote = New Atalasoft.Annotate.UI.RectangleAnnotation(New Atalasoft.Annotate.AnnotationBrush(Color.Yellow), New Atalasoft.Annotate.AnnotationPen(Color.Black))
                    objRectAnnote.Translucent = True
                    objRectAnnote.Fill.Color = Color.Khaki
                    AnnoteView.Annotations.CreateAnnotation(objRectAnnote)
                End If
            Else
                ' With no image loaded, any annotation that gets created clears the whole layer.
                AnnoteView.Annotations.CurrentLayer.Items.Clear()
            End If
        Catch Ex As Exception
            ErrorLog(Ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the selection on anything that is not a rectangle, such as a label, means only
    ''' boxes stay selected. AnnotationSelected is reset here and set again by the move and resize
    ''' handlers.
    ''' </summary>
    Private Sub AnnoteView_AnnotationClicked(ByVal sender As Object, ByVal e As Atalasoft.Annotate.AnnotationEventArgs) Handles AnnoteView.AnnotationClicked
        If Not e.Annotation.GetType().Name = "RectangleAnnotation" Then
            e.Annotation.Selected = False
        End If
        modCommon.AnnotationSelected = False
    End Sub

    ''' <summary>
    ''' Starts drawing a khaki rectangle; when it is finished, AnnotationCreated gives it a key and
    ''' a label.
    ''' </summary>
    Private Sub AnnoteView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnnoteView.MouseDoubleClick
        If AnnoteView.Image Is Nothing Then Exit Sub
        objRectAnnote = New Atalasoft.Annotate.UI.RectangleAnnotation(New Atalasoft.Annotate.AnnotationBrush(Color.Yellow), New Atalasoft.Annotate.AnnotationPen(Color.Black))
        objRectAnnote.Translucent = True
        objRectAnnote.Fill.Color = Color.Khaki
        AnnoteView.Annotations.CreateAnnotation(objRectAnnote)
    End Sub

    ''' <summary>
    ''' Recomputes the coordinates in the same format as AnnotationCreated and overwrites the stored
    ''' value under the existing key through ModifyHash. Rectangles without a UserName are ignored.
    ''' </summary>
    Private Sub AnnoteView_AnnotationMoved(ByVal sender As Object, ByVal e As Atalasoft.Annotate.AnnotationEventArgs) Handles AnnoteView.AnnotationMoved
        Try
            If e.Annotation.GetType().Name = "RectangleAnnotation" And e.Annotation.UserName.Length > 0 Then
                Dim strAnnotString, strUserName As String
                strUserName = e.Annotation.UserName
                ' Right and bottom are Location plus Size: Location (10,20) with Size 100x30 gives
                ' "10*20*110*50*90*ManuallySelected".
                strAnnotString = e.Annotation.Location.X.ToString + "*" + e.Annotation.Location.Y.ToString + "*" + (e.Annotation.Location.X + e.Annotation.Size.Width).ToString + "*" + (e.Annotation.Location.Y + e.Annotation.Size.Height).ToString + "*" & 90 & "*" + "ManuallySelected"
                modCommon.AnnotationSelected = True
                modCommon.objProHash.ModifyHash(strUserName, strAnnotString)
                Dim objColAnnot As Atalasoft.Annotate.UI.AnnotationUICollection = AnnoteView.Annotations.CurrentLayer.Items
                Dim objText As Atalasoft.Annotate.UI.AnnotationUI
                For Each objText In objColAnnot
                    If objText.UserName = strUserName & "Confid" Then
                        ' The label follows to 5 left of the box's right edge and 48 below its
                        ' top, which is a different spot from where AnnotationCreated first placed
                        ' it.
                        objText.Location = New PointF(e.Annotation.Bounds.Right - 5, e.Annotation.Bounds.Y + 48)
                    End If
                Next
            End If
            ' The view refreshes even when the annotation was not a keyed rectangle.
            AnnoteView.Refresh()
        Catch Ex As Exception
            ErrorLog(Ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the move handler but on resize, so the stored coordinates and the label
    ''' position track the new size.
    ''' </summary>
    Private Sub AnnoteView_AnnotationResized(ByVal sender As Object, ByVal e As Atalasoft.Annotate.AnnotationEventArgs) Handles AnnoteView.AnnotationResized
        Try
            If e.Annotation.GetType().Name = "RectangleAnnotation" And e.Annotation.UserName.Length > 0 Then
                Dim strAnnotString, strUserName As String
                strUserName = e.Annotation.UserName

                strAnnotString = e.Annotation.Location.X.ToString + "*" + e.Annotation.Location.Y.ToString + "*" + (e.Annotation.Location.X + e.Annotation.Size.Width).ToString + "*" + (e.Annotation.Location.Y + e.Annotation.Size.Height).ToString + "*" & 90 & "*" + "ManuallySelected"
                modCommon.AnnotationSelected = True

                modCommon.objProHash.ModifyHash(strUserName, strAnnotString)

                Dim objColAnnot As Atalasoft.Annotate.UI.AnnotationUICollection = AnnoteView.Annotations.CurrentLayer.Items
                Dim objText As Atalasoft.Annotate.UI.AnnotationUI
                For Each objText In objColAnnot
                    If objText.UserName = strUserName & "Confid" Then
                        objText.Location = New PointF(e.Annotation.Bounds.Right - 5, e.Annotation.Bounds.Top + 48)
                    End If
                Next
            End If
            AnnoteView.Refresh()
        Catch Ex As Exception
            ErrorLog(Ex, "")
        End Try
    End Sub

    Private Sub AnnoteView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnnoteView.KeyDown
        Try
            ' The Delete key removes every selected annotation, together with its stored entry and
            ' its label.
            If e.KeyCode = Keys.Delete Then
                RemoveAnnotation()
            End If
        Catch Ex As Exception
            ErrorLog(Ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' For each selected annotation, removes its objProHash entry, the annotation itself and its
    ''' matching label.
    ''' </summary>
    Private Sub RemoveAnnotation()
        Try
            Dim strAnnotString As String
            strAnnotString = ""
            Dim objAnnotUI As Atalasoft.Annotate.UI.AnnotationUI
            Dim intBoxIndex As Integer
            For Each objAnnotUI In AnnoteView.Annotations.SelectedAnnotations
                strAnnotString = objAnnotUI.UserName
                ' The UserName must contain "*"; for a name without one, such as an empty string,
                ' IndexOf returns -1, Substring throws, and the exception is logged, which stops
                ' the loop.
                intBoxIndex = Convert.ToInt32(strAnnotString.Substring(0, strAnnotString.IndexOf("*")))
                modCommon.objProHash.DeleteFromHash(strAnnotString)
                AnnoteView.Annotations.CurrentLayer.Items.Remove(objAnnotUI)
                ' Each removed box takes its "<key>Confid" label with it.
                Dim objLabel As Atalasoft.Annotate.UI.AnnotationUI = AnnoteView.Annotations.CurrentLayer.Items.Cast(Of Atalasoft.Annotate.UI.AnnotationUI).FirstOrDefault(Function(a) a.UserName = strAnnotString & "Confid")
                If objLabel IsNot Nothing Then AnnoteView.Annotations.CurrentLayer.Items.Remove(objLabel)
            Next
            ' Clears the selection that Select1stElement recorded.
            objUISelcted = Nothing
        Catch Ex As Exception
            ErrorLog(Ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Draws a stored box with padding: X1=100, Y1=200, X2=300, Y2=230 gives a rectangle at
    ''' (90,190) of size 230x55. A Confid at or below intConfidLevel fills it light pink, and a
    ''' higher one fills it khaki.
    ''' </summary>
    Private Sub ShowAnnotForHash(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal AnnotUserString As String, ByVal Confid As Integer)
        Try
            Dim objNewRectangle As Atalasoft.Annotate.UI.RectangleAnnotation
            Dim txtUI As Atalasoft.Annotate.UI.TextAnnotation
            Dim rect As RectangleF = New RectangleF(X1 - 10, Y1 - 10, X2 - X1 + 30, Y2 - Y1 + 25)

            objNewRectangle = New Atalasoft.Annotate.UI.RectangleAnnotation(rect, New Atalasoft.Annotate.AnnotationBrush(Color.Yellow), New Atalasoft.Annotate.AnnotationPen(Color.Black))
            objNewRectangle.Translucent = True
            If Confid <= intConfidLevel Then
                objNewRectangle.Fill.Color = Color.LightPink
            Else
                objNewRectangle.Fill.Color = Color.Khaki
            End If
            objNewRectangle.UserName = AnnotUserString
            ' The rectangle is added before its label, so on a layer filled by this method, item 0
            ' is a rectangle.
            AnnoteView.Annotations.CurrentLayer.Items.Add(objNewRectangle)

            txtUI = New Atalasoft.Annotate.UI.TextAnnotation
            txtUI.Text = Confid.ToString()
            ' The font size is Y2-Y1 capped at 35, which is 30 in the example. If Y2-Y1 is zero or
            ' negative, an invalid font size raises an exception, which is logged after the
            ' rectangle has already been added.
            txtUI.Font = New Atalasoft.Annotate.AnnotationFont("Arial", CSng(IIf((Y2 - Y1) > 35, 35, (Y2 - Y1))))
            txtUI.Alignment = StringAlignment.Center
            txtUI.FontBrush = New Atalasoft.Annotate.AnnotationBrush(Color.Black)
            ' In the example, the label is placed at (320,190), 20 right of X2 and 10 above Y1.
            txtUI.Location = New PointF(X2 + 20, Y1 - 10)
            txtUI.UserName = AnnotUserString + "Confid"
            txtUI.Fill = New Atalasoft.Annotate.AnnotationBrush(Color.White)
            Dim lblPoint As New Windows.Forms.Label
            lblPoint.Font = New System.Drawing.Font("Arial", CSng(IIf((Y2 - Y1) > 35, 35, (Y2 - Y1))))
            ' Measuring the text with an extra "0" added (for example, "850" for a Confid of 85)
            ' leaves the label room for one more character.
            lblPoint.Text = Confid.ToString() & "0"
            Using g As Graphics = Me.CreateGraphics
                txtUI.Size = New SizeF(g.MeasureString(lblPoint.Text, lblPoint.Font))
            End Using
            txtUI.EditMode = False
            AnnoteView.Annotations.CurrentLayer.Items.Add(txtUI)
            AnnoteView.Refresh()
        Catch Ex As Exception
            ErrorLog(Ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Selects item 0, colours it sky blue and scrolls it into view. Item 0 must be a
    ''' RectangleAnnotation, because the cast below is outside any Try.
    ''' </summary>
    Private Sub Select1stElement()
        If AnnoteView.Annotations.CurrentLayer.Items.Count > 0 Then
            AnnoteView.Annotations.CurrentLayer.Items.Item(0).Selected = True
            objUISelcted = AnnoteView.Annotations.CurrentLayer.Items.Item(0)
            Dim objAnnote As Atalasoft.Annotate.UI.RectangleAnnotation = objUISelcted
            objAnnote.Translucent = True
            objAnnote.Fill.Color = Color.LightSkyBlue
        End If
        If AnnoteView.Annotations.CurrentLayer.Items.Count > 2 Then
            btnNextAnnot.Visible = True
        Else
            btnNextAnnot.Visible = False
        End If
        If AnnoteView.Annotations.CurrentLayer.Items.Count > 0 Then
            ' Example: with Left 400, zoom 0.5 and a viewer width of 800, X = CInt(-400*0.5 + 400)
            ' = 200; Y is worked out the same way from Top and the viewer height.
            Dim pnt As New Point(CInt((-1 * AnnoteView.Annotations.CurrentLayer.Items.Item(0).Bounds.Left * AnnoteView.Zoom) + (AnnoteView.Width / 2)), CInt((-1 * AnnoteView.Annotations.CurrentLayer.Items.Item(0).Bounds.Top * AnnoteView.Zoom) + (AnnoteView.Height / 2)))
            AnnoteView.ScrollPosition = pnt
            AnnoteView.Refresh()
        End If
    End Sub

    Public Sub TIFF2PRO(ByVal filepath As String, ByVal strOutputFilePath As String)
        If bCanncelled Then Exit Sub
        Try
            Dim clsTroObject As IQOCRT32.clsTro = New IQOCRT32.clsTro
            ' If a Deskew.tif exists next to the file, it is OCRed instead, and its .pro output is
            ' moved into strOutputFilePath under the file's name, where GenerateProFiles looks
            ' for it. File.Move throws if that target already exists, and the exception is
            ' logged.
            If File.Exists(System.IO.Path.GetDirectoryName(filepath) & "\Deskew.tif") Then
                clsTroObject.StartTOCR()
                clsTroObject.TResult(Path.GetDirectoryName(filepath) & "\Deskew.tif", Path.GetDirectoryName(filepath), False, False, 0, 0)
                clsTroObject.StopTOCR()
                File.Move(System.IO.Path.GetDirectoryName(filepath) & "\Deskew.pro", strOutputFilePath & System.IO.Path.GetFileNameWithoutExtension(filepath) & ".pro")
            Else
                clsTroObject.StartTOCR()
                ' Without a Deskew.tif, TResult receives strOutputFilePath directly, so no move is
                ' needed.
                clsTroObject.TResult(filepath, strOutputFilePath, False, False, 0, 0)
                clsTroObject.StopTOCR()
            End If
            If bCanncelled Then Exit Sub
        Catch ex As Exception
            ErrorLog(ex, "TIFF2PRO")
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure each TIFF or PDF in the list has a .pro file under "&lt;dir&gt;\temp\". Files
    ''' whose .pro already exists are skipped, so a second run only processes new files. Other
    ''' extensions are ignored, and the loop has no Try, so any exception reaches the caller.
    ''' </summary>
    Public Sub GenerateProFiles(ByVal arryDirFiles As ArrayList)
        For Each Filepath As String In arryDirFiles
            If bCanncelled Then Exit Sub
            Dim strOutputFilePath As String
            strOutputFilePath = Path.GetDirectoryName(Filepath) & "\temp\"
            ' Lower-casing the extension lets "Scan.TIF" match; its .pro path becomes
            ' "<dir>\temp\Scan.pro".
            Filepath = System.IO.Path.ChangeExtension(Filepath, System.IO.Path.GetExtension(Filepath).ToLower())
            If Filepath.EndsWith(".tif") Or Filepath.EndsWith(".tiff") Then
                Dim strProPath As String = strOutputFilePath & Path.GetFileNameWithoutExtension(Filepath) & ".pro"
                If Not File.Exists(strProPath) Then
                    tslExtra.Text = "PRO for " & Path.GetFileName(Filepath)
                    TIFF2PRO(Filepath, strOutputFilePath)
                End If
            ElseIf Filepath.EndsWith(".pdf") Then
                Dim strTempName As String = strOutputFilePath & Path.GetFileNameWithoutExtension(Filepath)
                If Not File.Exists(strTempName & ".tif") Or Not File.Exists(strTempName & ".tiff") Then
                    tslExtra.Text = "PDF to tiff for " & Path.GetFileName(Filepath)
                    ' ConvertPDFtoTiff writes "<name>.tif" into the same temp folder, which is the
                    ' file the TIFF2PRO call below reads.
                    ConvertPDFtoTiff(Filepath)
                End If
                Dim strProPath As String = strOutputFilePath & Path.GetFileNameWithoutExtension(Filepath) & ".pro"
                If Not File.Exists(strProPath) Then
                    tslExtra.Text = "PRO for " & Path.GetFileName(Filepath)
                    TIFF2PRO(strTempName & ".tif", strOutputFilePath)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Renders each PDF page at 300 DPI to "temp\&lt;name&gt;_&lt;n&gt;.tif", then despeckles and
    ''' deskews it and collects the result. After the loop, it saves all pages as one Group 4 TIFF,
    ''' "temp\&lt;name&gt;.tif", and deletes the per-page files.
    ''' </summary>
    Public Sub ConvertPDFtoTiff(ByVal Filepath As String)
        If bCanncelled Then Exit Sub
        Try
            pdftron.PDFNet.Initialize("YOUR_PDFNET_LICENSE_KEY")
            Dim strFolderName, strOutputFilePath, strTempFolder As String
            strFolderName = Filepath.Substring(0, Filepath.LastIndexOfAny("\/".ToCharArray))
            strTempFolder = Path.GetDirectoryName(Filepath) & "\temp"
            Dim objPDFDraw As pdftron.PDF.PDFDraw
            objPDFDraw = New pdftron.PDF.PDFDraw
            Dim intPDFpgCount As Integer = 0
            Dim doc As pdftron.PDF.PDFDoc
            doc = New pdftron.PDF.PDFDoc(Filepath)
            doc.InitSecurityHandler()
            Dim R As pdftron.PDF.ElementReader
            R = New pdftron.PDF.ElementReader
            Dim i As pdftron.PDF.PageIterator
            i = doc.GetPageIterator()
            Dim objResult As Atalasoft.Imaging.ImageProcessing.ImageResults = Nothing
            Dim objDeskew As New Atalasoft.Imaging.ImageProcessing.Document.AutoDeskewCommand
            Dim objDespkle As New Atalasoft.Imaging.ImageProcessing.Document.DocumentDespeckleCommand
            Dim imgCol As New Atalasoft.Imaging.ImageCollection
            Dim objTiffEncoder As New Atalasoft.Imaging.Codec.TiffEncoder(Atalasoft.Imaging.Codec.TiffCompression.Group4FaxEncoding, False)

            Dim objPageViewer As New Atalasoft.Annotate.UI.AnnotateViewer
            Dim Page As pdftron.PDF.Page
            strOutputFilePath = strTempFolder.TrimEnd("\"c) + "\" + System.IO.Path.GetFileNameWithoutExtension(Filepath) + ".tif"
            While i.HasNext() ' Read every page
                If bCanncelled Then Exit Sub
                Page = i.Current()
                ' At most GetPageCount pages are processed, even if the iterator would go on.
                If intPDFpgCount >= doc.GetPageCount() Then Exit While
                intPDFpgCount = intPDFpgCount + 1
                ' This sets strFstPgNo, which the Export and Open calls that follow read as the
                ' page file name.
                GetPdfPageNo(Filepath, doc.GetPageCount(), intPDFpgCount)
                objPDFDraw.SetDPI(300)
                If bCanncelled Then Exit Sub
                objPDFDraw.Export(Page, strTempFolder + "\" + strFstPgNo, "TIFF")
                Page = Nothing
                ' Loading the exported page into a viewer provides the Atalasoft image that the
                ' despeckle and deskew commands work on.
                objPageViewer.Open(strTempFolder + "\" + strFstPgNo)
                objDespkle.ApplyToAnyPixelFormat = True
                objResult = objDespkle.Apply(objPageViewer.Image)
                objResult = objDeskew.Apply(objResult.Image)
                imgCol.Add(objResult.Image)
                i.Next() ' Move to the next page
                If bCanncelled Then Exit Sub
            End While
            ' A cancellation inside the loop returns before this line, so no combined TIFF is
            ' written.
            imgCol.Save(strOutputFilePath, objTiffEncoder, Nothing)

            objResult.Image.Dispose()
            objPageViewer.Image.Dispose()
            objPageViewer.Dispose()
            imgCol.Clear()
            imgCol.Dispose()
            doc.Close()

            Dim directory1 As New DirectoryInfo(strTempFolder)
            For Each objFile As FileInfo In directory1.GetFiles
                If objFile.Extension.ToUpper.Contains("TIF") Then
                    ' Every TIF named "<name>_" and a page number is deleted, which matches the
                    ' per-page files written above and keeps other documents' "<name>_<text>.tif".
                    Dim sourcePage As String = strTempFolder + "\" & Path.GetFileNameWithoutExtension(Filepath) + "_"
                    Dim compStr As String = strTempFolder + "\" & Path.GetFileNameWithoutExtension(objFile.FullName)
                    ' For "Report", "Report_12.tif" leaves "12" and is deleted, while the combined
                    ' "Report.tif" does not contain "Report_" and survives.
                    If compStr.Contains(sourcePage) AndAlso IsNumeric(compStr.Substring(sourcePage.Length)) Then
                        File.Delete(objFile.FullName)
                    End If
                End If
            Next
            If bCanncelled Then Exit Sub
            objPDFDraw.Dispose()
            objPDFDraw = Nothing
        Catch ex As pdftron.Common.PDFNetException
            ErrorLog(ex, "Head_GetTiffPDFTron")
        End Try
        ' This runs after every call that is not cancelled and does not fail with anything other
        ' than a PDFNetException. The next call initialises PDFNet again.
        pdftron.PDFNet.Terminate()
    End Sub


    ''' <summary>
    ''' Builds the page file name "&lt;name&gt;_&lt;n&gt;.tif" in strFstPgNo. The zero-padded text
    ''' is turned back into an integer by CInt, so the padding is lost: page 3 of 12 gives "03",
    ''' then 3, then "Report_3.tif".
    ''' </summary>
    Public Sub GetPdfPageNo(ByVal Filepath As String, ByVal FilePageCount As Integer, ByVal CurrentPageCount As Integer)
        If bCanncelled Then Exit Sub
        Try
            Dim intPageNumber As Integer = 0
            ' A page count with five or more digits matches no Case, so intPageNumber stays 0 and
            ' every page gets the name "<name>_0.tif".
            Select Case FilePageCount.ToString.Length
                Case 1
                    intPageNumber = CInt(CurrentPageCount.ToString("0"))
                Case 2
                    intPageNumber = CInt(CurrentPageCount.ToString("00"))
                Case 3
                    intPageNumber = CInt(CurrentPageCount.ToString("000"))
                Case 4
                    intPageNumber = CInt(CurrentPageCount.ToString("0000"))
            End Select
            If bCanncelled Then Exit Sub
            strFstPgNo = System.IO.Path.GetFileNameWithoutExtension(Filepath) + "_" + intPageNumber.ToString + ".tif"
        Catch ex As Exception
            ErrorLog(ex, "GetPdfPageNo")
        End Try
    End Sub
End Class
