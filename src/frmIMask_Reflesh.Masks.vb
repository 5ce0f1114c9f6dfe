' Drives a TIFF redaction screen. Files listed in arryMDir are loaded page by page into the
' annotation viewer. The mask rectangles stored in objRevHash are keyed by page number, batch
' folder and file name. They are drawn as editable rectangles, or, while BurnOrShow is True,
' stamped as asterisk text and burned into the pixels. Drawing, moving, resizing and deleting
' rectangles writes each change back to objRevHash under the same key scheme. BURN2TIF burns every
' page, merges the pages into one multipage TIFF and, unless blnBurnTiffPDF is set, replaces the
' source with it, marks the entry "*" in arryMDir and in lstStarCountR, and moves on; navigation
' and the file counter skip "*" entries.
Imports System.IO
Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec

Partial Public Class frmIMask_Reflesh
    Inherits System.Windows.Forms.Form

#Region "Methods"


    ''' <summary>
    ''' Shows one page of a file and its masks. Page 0 is the signal to open the file from disk, so
    ''' callers must load page 0 before any other page of a new file. BURN2TIF relies on this when
    ''' it walks pages 0..n-1.
    ''' </summary>
    Private Sub LoadTiffNotPro(ByVal strFilePath As String, ByVal intCurrentPage As Integer)

        Try
            ' Only the first page reopens the file; for later pages the Images collection already
            ' loaded is reused, so the Multipage/Singlepage label is set once per file.
            If intCurrentPage = 0 Then
                AnnoteView.Open(strFilePath)
                If AnnoteView.Images.Count > 1 Then
                    tsslMultiOrNot.Text = "Multipage"
                Else
                    tsslMultiOrNot.Text = "Singlepage"
                End If
            End If
            AnnoteView.Image = AnnoteView.Images(intCurrentPage)
            ' Any error in the steps below, such as a path with no folder part, is caught and
            ' logged, and the page stays shown without its masks.
            blnImageRestore = True

            AnnoteView.ScrollPosition = New Point(0, 0)

            ' The path is split on both separators, so "C:\scan\Batch01\doc.tif" gives "Batch01"
            ' as the batch label and "doc.tif" as the file label.
            Dim arryBatchTIFF() As String = strFilePath.Split("\"c, "/"c)
            tsslBatchNameD.Text = arryBatchTIFF(arryBatchTIFF.Length - 2)
            ' The page label is 1-based: the second page of a five-page file reads "2/5".
            tsslPageNoD.Text = (AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1).ToString _
                               & "/" & AnnoteView.Images.Count.ToString
            tsslTIFFNameD.Text = arryBatchTIFF(arryBatchTIFF.Length - 1)
            udfGetFileNo(arryMI)
            MaskAreas(strFilePath, intCurrentPage)

        Catch ex As Exception
            ErrorLog(ex, "IMask_Reflesh_LoadTiffNotPro")
        End Try

    End Sub

    ''' <summary>
    ''' Reads every stored area for one page and either shows it or burns it, depending on
    ''' BurnOrShow. Page 0 of C:\scan\Batch01\doc.tif gives page key "1*Batch01*doc.tif", and its
    ''' first area is read from "0*1*Batch01*doc.tif".
    ''' </summary>
    Private Sub MaskAreas(ByVal strFilePath As String, ByVal intCurrentPage As Integer)
        Dim intAreaCount As Integer
        Dim intLoop As Integer
        If BurnOrShow = False Then
            ' In show mode the layer is cleared so masks of the previous page don't stay, and a
            ' new interactive rectangle is started so the user can draw at once.
            AnnoteView.Annotations.CurrentLayer.Items.Clear()
            AnnoteView.Image = AnnoteView.Images(intCurrentPage)
            objRectAnnote = New RectangleAnnotation(New AnnotationBrush(Color.Khaki), New AnnotationPen(Color.Black))
            objRectAnnote.Translucent = True
            AnnoteView.Annotations.CreateAnnotation(objRectAnnote)
        End If
        Dim strPageKey As String = CStr(intCurrentPage + 1) & "*" & BatchFlName(strFilePath).Replace("\", "*")
        ' Area keys are numbered from 0, so the count from GetHashCount is the loop bound and also
        ' the next free index used by AnnotationCreated.
        intAreaCount = objRevHash.GetHashCount(strPageKey, False)
        For intLoop = 0 To intAreaCount - 1
            Dim strOCRAreas As String = objRevHash.GetCoordies((intLoop.ToString() & "*") & strPageKey)
            ' An entry that returns an empty string is skipped rather than parsed.
            If strOCRAreas <> "" Then
                ' Entries are stored as "Left*Top*Right*Bottom*Confidence*Source". Show mode needs
                ' at least five fields, and burn mode reads only the four corners.
                splittedArray = strOCRAreas.Split("*"c)
                If BurnOrShow = False Then
                    If splittedArray.Length >= 5 Then
                        ' The full area key is passed on as the annotation's UserName, which is
                        ' how later moves, resizes and deletes find the same hash entry.
                        ShowAnnotForHash(CInt(splittedArray(0)), CInt(splittedArray(1)), CInt(splittedArray(2)), CInt(splittedArray(3)), intLoop.ToString() & "*" & strPageKey, CInt(splittedArray(4)))
                    End If
                ElseIf BurnOrShow = True Then
                    Burn2TIFF(CInt(splittedArray(0)), CInt(splittedArray(1)), CInt(splittedArray(2)), CInt(splittedArray(3)), intCurrentPage)
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Covers one area with a row of asterisks, black text on a white fill, whose font size equals
    ''' the area height. Corners (10,20)-(110,40) give font size 20, location (8,18) and size
    ''' 104x24: a 2-pixel margin on every side. The annotation is only added to the layer here;
    ''' BURN2TIF later burns it into the image.
    ''' </summary>
    Private Sub Burn2TIFF(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal intCurPage As Integer)
        Try
            Dim AnnoteText As New TextAnnotation("******************************", New AnnotationFont("Arial", Y2 - Y1), New AnnotationBrush(Color.Black), New AnnotationBrush(Color.White), New AnnotationPen(Color.White, 0.5F))
            AnnoteText.Location = New PointF(X1 - 2, Y1 - 2)
            AnnoteText.Size = New SizeF(X2 - X1 + 4, Y2 - Y1 + 4)
            AnnoteView.Annotations.CurrentLayer.Items.Add(AnnoteText)
        Catch ex As Exception
            ErrorLog(ex, "IMask_Reflesh_Burn2Tiff")
        End Try
    End Sub
    ''' <summary>
    ''' Burns all masks of the current file arryMDir(arryMI) into its pixels, one page at a time.
    ''' Each page is saved as a Group 4 TIFF next to the source, named stem_page. These pages are
    ''' merged into "stem-r.tif" in the workspace folder, and the single-page files are then
    ''' deleted.
    ''' </summary>
    Private Sub BURN2TIF()

        Try
            'If there is no image with bates number it exits from the sub without executing ahead
            If AnnoteView.Image Is Nothing Then Exit Sub
            'This will signal many functions and sub to behave differently to meet the need of burning image
            BurnOrShow = True
            Dim AnnoteFileName As String = Nothing
            AnnoteView.Visible = False
            tslProgress.Value = 0
            tslProgress.Visible = True
            If AnnoteView.Images.Count > 0 Then
                Dim tifenc As New TiffEncoder(TiffCompression.Group4FaxEncoding, False)
                'The following image collection will hold the "burned" tiffs before putting them together into a multipage tiff
                Dim imCollTiff As New ImageCollection
                ' This is the folder where the merged file is written and where the page files are
                ' looked for afterwards.
                Dim BrowseWorkspace As String
                'In case of multipage tiff, the browse button will return file name. Hence the file name has to be dropped to get the directory
                If strSelectedFile.EndsWith(".tif", StringComparison.InvariantCultureIgnoreCase) Or strSelectedFile.EndsWith(".tiff", StringComparison.InvariantCultureIgnoreCase) Then
                    BrowseWorkspace = strSelectedFile.Substring(0, strSelectedFile.LastIndexOfAny("\/".ToCharArray))
                    'Else statement is needed if whole directory is selected for redaction
                Else
                    BrowseWorkspace = strSelectedFile
                End If
                'the follwoign two steps could be skipped here if array value is stored in the list box
                'Technique for getting the tiff file name so as to return back
                Dim arryTIFFName() As String = BatchFlName(arryMDir(arryMI)).Split("*"c)
                Dim intPage As Integer
                For intPage = 0 To AnnoteView.Images.Count - 1
                    ' Clearing before each load keeps asterisks from one page out of the next
                    ' page's burn.
                    AnnoteView.Annotations.CurrentLayer.Items.Clear()
                    tslProgress.Visible = True
                    'This will load the tiff in the verification stage; for this pass the value of the array index for files
                    'The following sub will load all the masks listed in the hash table (with coordinates)
                    LoadTiffNotPro(arryMDir(arryMI), intPage)
                    ' Progress runs from the first page to 100 on the last; three pages give 33,
                    ' 67 and 100.
                    tslProgress.Value = CInt(100 * (intPage + 1) / AnnoteView.Images.Count)
                    Dim TiffNameToBurn As String = Path.GetDirectoryName(arryMDir(arryMI)) & "\" & Path.GetFileNameWithoutExtension(arryMDir(arryMI)) _
                    & "_" & intPage.ToString & Path.GetExtension(arryMDir(arryMI))
                    ' Burn flattens the current annotations into the current image. That image is
                    ' then saved under its own page name and read back into the collection for
                    ' merging.
                    AnnoteView.Burn(AnnoteView.Images.Current)
                    AnnoteView.Image.Save(TiffNameToBurn, tifenc, Nothing)
                    imCollTiff.Add(New AtalaImage(TiffNameToBurn))
                Next
                AnnoteFileName = arryTIFFName(1)
                tslProgress.Value = 0
                tslProgress.Visible = False
                ' Reusing the Group 4 encoder writes the collection as one multipage TIFF.
                imCollTiff.Save(BrowseWorkspace & "\" & Path.GetFileNameWithoutExtension(arryTIFFName(1)) & "-r.tif", tifenc, Nothing)
                imCollTiff.Clear()
                imCollTiff.Dispose()
                AnnoteView.Annotations.CurrentLayer.Items.Clear()
                AnnoteView.Images.Clear()
                'The following code will make sure all the intermediate burned tiffs (ecah tiff is burned first (single page) and then put togather to come-up with a redacted multi page)
                Dim dirinfo As New System.IO.DirectoryInfo(BrowseWorkspace)
                Dim tiffiles As System.IO.FileInfo
                ' Intermediate files are found by name: any file in the workspace named the source
                ' stem followed by "_" and a page number is deleted.
                Dim strPagePrefix As String = Path.GetFileNameWithoutExtension(arryMDir(arryMI)) & "_"
                For Each tiffiles In dirinfo.GetFiles()
                    'Checks if the file name is the tiff (multi page) name followed by "_ and a page number"
                    Dim strTiffName As String = Path.GetFileNameWithoutExtension(tiffiles.Name)
                    ' Only names of the form stem_N with a numeric N match, so "doc_2.tif" is
                    ' deleted but "doc_final.tif" and "doc-r.tif" are kept.
                    If strTiffName.StartsWith(strPagePrefix) AndAlso IsNumeric(strTiffName.Substring(strPagePrefix.Length)) Then
                        File.Delete(tiffiles.FullName)
                    End If
                Next
                ' When blnBurnTiffPDF is True the burned "-r.tif" is left in place, and the hash,
                ' the file list and the view are not changed here.
                If blnBurnTiffPDF = False Then
                    ' The file's stored areas are dropped once they are burned in.
                    objRevHash.RemoveFromHash(BatchFlName(arryMDir(arryMI)))
                    ' "*" marks the entry as done. Navigation skips it, and the count in
                    ' lstStarCountR is subtracted from the file total.
                    arryMDir.SetValue("*", arryMI)
                    lstStarCountR.Items.Add("*")
                    AnnoteView.Images.Clear()
                    'following four lines will over-write the file with the masked file
                    File.Delete(BrowseWorkspace & "\" & arryTIFFName(1))
                    File.Move(BrowseWorkspace & "\" & Path.GetFileNameWithoutExtension(arryTIFFName(1)) & "-r.tif", _
                              BrowseWorkspace & "\" & arryTIFFName(1))
                    'Following code makes the image viwecontrol visibile and also ends the code adopted for burning (combining multiple SPT to MPT) functions.
                    AnnoteView.Visible = True
                    AnnoteFileName = Nothing
                    btnTIFF.Visible = False
                    EnableVerifyControls()
                    MessageBox.Show("File " & arryTIFFName(1) & " has been saved with data redaction", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    BurnOrShow = False
                    ' The counter reads "current/remaining" and is read before it is updated. When
                    ' the two parts are equal, the burned file was the last one shown, so the code
                    ' steps back if any remain, or clears the labels when every file is done;
                    ' otherwise it steps forward.
                    If tsslTIFFNoD.Text <> "" Then
                        Dim arrNoIntegers() As String = tsslTIFFNoD.Text.Split("/"c)
                        If arrNoIntegers(0) = arrNoIntegers(1) Then
                            If arryMDir.Length <> udfGethtStarCountR() Then
                                Move2PrevDoc()
                            Else
                                tsslTIFFNoD.Text = "0/0"
                                tsslBatchNameD.Text = ""
                                tsslPageNoD.Text = "0/0"
                                tsslTIFFNameD.Text = ""
                                tsslMultiOrNot.Text = ""
                                lstStarCountR.Items.Clear()

                            End If
                        Else
                            Move2NextDoc()
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ' The error is logged first, then the viewer and show mode are restored so the form
            ' stays usable.
            ErrorLog(ex, "IMask_Reflesh_burn2tif")
            ' The viewer and show mode come back, and a PDF save in progress is called off.
            AnnoteView.Visible = True
            BurnOrShow = False
            blnBurnTiffPDF = False
        End Try
    End Sub

    ''' <summary>
    ''' Turns on every viewer and navigation control used during verification.
    ''' </summary>
    Private Sub EnableVerifyControls()
        pcExit.Enabled = True
        pcFirstPage.Enabled = True
        pcFit2Width.Enabled = True
        pcLastPage.Enabled = True
        pcNextDoc.Enabled = True
        pcPrevDoc.Enabled = True
        pcNextPage.Enabled = True
        pcPrevPage.Enabled = True
        pcRotateLeft.Enabled = True
        pcRotateRight.Enabled = True
        pcZoomIn.Enabled = True
        pcZoomOut.Enabled = True
        pcSave.Enabled = True
        pcTiffSave.Enabled = True
        pcUNmask.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaves only Exit and file selection usable, for when no file is loaded.
    ''' </summary>
    Private Sub DisableVerifyControls()
        pcExit.Enabled = True
        pcFirstPage.Enabled = False
        pcFit2Width.Enabled = False
        pcLastPage.Enabled = False
        pcNextDoc.Enabled = False
        pcPrevDoc.Enabled = False
        pcNextPage.Enabled = False
        pcPrevPage.Enabled = False
        pcSelectFile.Enabled = True
        pcRotateLeft.Enabled = False
        pcRotateRight.Enabled = False
        pcZoomIn.Enabled = False
        pcZoomOut.Enabled = False
        pcSave.Enabled = False
        pcTiffSave.Enabled = False
        pcUNmask.Enabled = False
        pcSelect.Enabled = False

    End Sub

    ''' <summary>
    ''' Shows only the first panel, loads page 0 of the first file and selects its first mask.
    ''' Load1stFile is then cleared.
    ''' </summary>
    Private Sub LoadFirstFile()
        SplitContainer1.Panel1Collapsed = False
        SplitContainer2.Panel1Collapsed = True
        SplitContainer1.Panel2Collapsed = True
        SplitContainer2.Panel2Collapsed = True
        ' Starting at index 0 assumes arryMDir has been filled and its first entry is not "*".
        arryMI = 0
        LoadTiffNotPro(arryMDir(arryMI), 0)
        Select1stElement()
        AnnoteView.Enabled = True
        EnableVerifyControls()
        Load1stFile = False
        SplitContainer1.Visible = True
    End Sub

    ''' <summary>
    ''' Sets the file counter as "position/remaining", counting only entries not marked "*". For
    ''' {a,*,c,d} at index 2 with one star, a is counted, "*" is skipped and c stops the loop,
    ''' giving "2/3".
    ''' </summary>
    Private Sub udfGetFileNo(ByVal intFlIndex As Integer)
        Dim intCountR As Integer
        Dim intLoop As Integer
        intCountR = 0
        For intLoop = 0 To arryMDir.Length - 1
            ' The loop stops at the first entry equal to the current one, so the position is that
            ' of the first match in the list.
            If arryMDir(intLoop).ToString = arryMDir(intFlIndex).ToString Then
                Exit For
            ElseIf arryMDir(intLoop) <> "*" Then
                intCountR = intCountR + 1
            End If
        Next
        ' When every entry has been burned, the count equals the list length and all labels are
        ' reset.
        If arryMDir.Length <> udfGethtStarCountR() Then
            tsslTIFFNoD.Text = CStr(intCountR + 1) & "/" _
            & (arryMDir.Length - udfGethtStarCountR()).ToString
        Else
            tsslTIFFNoD.Text = "0/0"
            tsslBatchNameD.Text = ""
            tsslPageNoD.Text = "0/0"
            tsslTIFFNameD.Text = ""
            tsslMultiOrNot.Text = ""
            lstStarCountR.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Moves forward past any "*" entries to the next file still to burn. With {a,*,*,d} and arryMI
    ''' 0, the scan reaches index 2, loads d and leaves arryMI at 3. If only "*" entries follow,
    ''' nothing is loaded and arryMI is unchanged.
    ''' </summary>
    Private Sub Move2NextDoc()
        If arryMI + 1 < arryMDir.Length AndAlso arryMDir(arryMI + 1) <> Nothing Then
            BurnOrShow = False
            Dim intScanIndex As Integer = arryMI
            Do While (intScanIndex + 1 < arryMDir.Length)
                If arryMDir(intScanIndex + 1) = "*" Then
                    intScanIndex = intScanIndex + 1
                Else
                    ' arryMI is set to the slot just before the file to load and then stepped onto
                    ' it, so it always ends on the loaded file.
                    arryMI = intScanIndex
                    If (arryMI + 1 < arryMDir.Length) And Not arryMDir(arryMI + 1) = Nothing Then
                        LoadTiffNotPro(arryMDir(arryMI + 1), 0)
                        arryMI = arryMI + 1
                    End If
                    Exit Do
                End If
            Loop

            ' The counter and the burn buttons are refreshed even when no later file was found.
            udfGetFileNo(arryMI)
            btnTIFF.Visible = True
            btnTIFF2PDF.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The mirror of Move2NextDoc: scans backward past "*" entries and loads the nearest earlier
    ''' file still to burn, leaving arryMI on it.
    ''' </summary>
    Private Sub Move2PrevDoc()
        If arryMI > 0 AndAlso (arryMI - 1 < arryMDir.Length And arryMDir(arryMI - 1) <> Nothing) Then
            BurnOrShow = False
            Dim intScanIndex As Integer = arryMI
            Do While (intScanIndex > 0)
                If arryMDir(intScanIndex - 1) = "*" Then
                    intScanIndex = intScanIndex - 1
                Else
                    arryMI = intScanIndex
                    If (arryMI > 0) And Not arryMDir(arryMI - 1) = Nothing Then
                        LoadTiffNotPro(arryMDir(arryMI - 1), 0)
                        arryMI = arryMI - 1
                    End If
                    udfGetFileNo(arryMI)
                    Exit Do
                End If
            Loop
        End If

    End Sub

    ''' <summary>
    ''' "C:\scan\Batch01\doc.tif" gives "Batch01*doc.tif". Empty, Nothing or "*" gives "". A path
    ''' without a separator fails on index -1 and also returns "".
    ''' </summary>
    Private Function BatchFlName(ByVal FlFilePath As String) As String
        Dim strBatchFlNm As String = ""
        Try

            If FlFilePath <> "" And FlFilePath <> Nothing And FlFilePath <> "*" Then
                Dim arryNm() As String = FlFilePath.Split("\"c, "/"c)
                ' The "*" join matches the separator of the hash keys, so this value drops
                ' directly into page keys and is split again on "*" in BURN2TIF.
                strBatchFlNm = arryNm(arryNm.Length - 2) & "*" & arryNm(arryNm.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex, "IMask_Reflesh_BatchFileName")
        End Try

        Return strBatchFlNm
    End Function

    ''' <summary>
    ''' Each burned file adds one "*" item to lstStarCountR, so the item count is the number of
    ''' finished files.
    ''' </summary>
    Private Function udfGethtStarCountR() As Integer
        Return lstStarCountR.Items.Count
    End Function

    ''' <summary>
    ''' Registers a rectangle the user has just drawn. Rectangles of 5 pixels or less in either
    ''' direction are ignored.
    ''' </summary>
    Private Sub AnnoteView_AnnotationCreated(ByVal sender As Object, ByVal e As Atalasoft.Annotate.AnnotationEventArgs) Handles AnnoteView.AnnotationCreated
        Try
            If AnnoteView.Image Is Nothing Then Exit Sub
            If e.Annotation.GetType().Name = "RectangleAnnotation" And e.Annotation.Bounds.Height > 5 And e.Annotation.Bounds.Width > 5 Then
                Dim objAnntion As AnnotationUI = e.Annotation
                ' A rectangle loaded from the hash already has a UserName, so only new rectangles
                ' get a key and a stored entry here.
                If e.Annotation.GetType().Name = "RectangleAnnotation" And e.Annotation.UserName = "" Then
                    Dim objRectAnnotation As RectangleAnnotation = CType(objAnntion, RectangleAnnotation)
                    Dim strPageKey As String
                    Dim strAreaKey As String
                    Dim intAreaCount As Integer
                    strPageKey = (AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1).ToString & "*" & BatchFileName(arryMDir(arryMI)).Replace("\", "*")
                    intAreaCount = objRevHash.GetHashCount(strPageKey, False)
                    ' The key takes the current area count as its index. On page 2 with three
                    ' stored areas, the new key is "3*2*" followed by the batch and file part.
                    strAreaKey = intAreaCount & "*" & strPageKey
                    ' Hand-drawn areas are stored with confidence 90 and source
                    ' "ManuallySelected", in the same field order that MaskAreas reads.
                    Dim strJoinCoodies As String = e.Annotation.Bounds.Left & "*" & e.Annotation.Bounds.Top & "*" & e.Annotation.Bounds.Right & "*" & e.Annotation.Bounds.Bottom & "*" & 90 & "*" & "ManuallySelected"
                    objRectAnnotation.UserName = strAreaKey
                    objRectAnnotation.Translucent = True
                    objRectAnnotation.Fill.Color = Color.Khaki
                    objRevHash.SetProHashTable(strAreaKey, strJoinCoodies)
                End If
                If AnnoteView.Annotations.CurrentLayer.Items.Count > 2 Then
                    btnNextAnnot.Visible = True
                Else
                    btnNextAnnot.Visible = False
                End If
                ' A fresh rectangle is started straight away so the user can keep drawing masks
                ' one after another.
                objRectAnnote = New RectangleAnnotation(New AnnotationBrush(Color.Yellow), New AnnotationPen(Color.Black))
                objRectAnnote.Translucent = True
                objRectAnnote.Fill.Color = Color.Khaki
                AnnoteView.Annotations.CreateAnnotation(objRectAnnote)
            End If
        Catch ex As Exception
            ErrorLog(ex, "IMask_Reflesh_AnnotationCreated")
        End Try

    End Sub

    ''' <summary>
    ''' Any key press deletes the selected rectangles and their stored areas.
    ''' </summary>
    Private Sub AnnoteView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnnoteView.KeyDown
        RemoveAnnotation()
    End Sub

    Private Sub AnnoteView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles AnnoteView.Paint
    End Sub

    Private Sub AnnoteViewBorder(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    ''' <summary>
    ''' Each selected rectangle's hash entry is deleted by its UserName before the shape is removed.
    ''' Then one item named after the last removed key plus "Confid" is also removed.
    ''' </summary>
    Private Sub RemoveAnnotation()
        Try
            Dim strAnnotUser As String = ""
            Dim objUIItem As Atalasoft.Annotate.UI.AnnotationUI
            For Each objSelected As Atalasoft.Annotate.UI.AnnotationUI In AnnoteView.Annotations.SelectedAnnotations
                strAnnotUser = objSelected.UserName
                objRevHash.DeleteFromHash(strAnnotUser)
                AnnoteView.Annotations.CurrentLayer.Items.Remove(objSelected)
            Next
            For Each objUIItem In AnnoteView.Annotations.CurrentLayer.Items
                If objUIItem.UserName = strAnnotUser.ToString & "Confid" Then
                    AnnoteView.Annotations.CurrentLayer.Items.Remove(objUIItem)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrorLog(ex, "IMask_Reflesh_ReoveAnnotation")
        End Try

    End Sub

    ''' <summary>
    ''' Draws one stored area as an editable translucent rectangle from its corner coordinates. The
    ''' key is kept as UserName so later edits update the same entry.
    ''' </summary>
    Private Sub ShowAnnotForHash(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal AnnotUserString As String, ByVal Confid As Integer)
        Try
            Dim rectaglAnnot As New RectangleF(X1, Y1, X2 - X1, Y2 - Y1)
            Dim objRectAnnotation As New RectangleAnnotation(rectaglAnnot, New AnnotationBrush(Color.Khaki), New AnnotationPen(Color.Black))
            objRectAnnotation.Translucent = True
            objRectAnnotation.Fill.Color = Color.Khaki
            objRectAnnotation.UserName = AnnotUserString
            AnnoteView.Annotations.CurrentLayer.Items.Add(objRectAnnotation)
        Catch ex As Exception
            ErrorLog(ex, "IMask_Reflesh_ShowAnnotForHash")
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first mask on the layer and keeps it in objUISelcted. The next-mask button shows
    ''' only when the layer holds more than two items.
    ''' </summary>
    Private Sub Select1stElement()

        If AnnoteView.Annotations.CurrentLayer.Items.Count > 0 Then
            AnnoteView.Annotations.CurrentLayer.Items(0).Selected = True
            objUISelcted = AnnoteView.Annotations.CurrentLayer.Items(0)
        End If

        If AnnoteView.Annotations.CurrentLayer.Items.Count > 2 Then
            btnNextAnnot.Visible = True
        Else
            btnNextAnnot.Visible = False
        End If
        Dim pt1stAnnoteLocation As Point
        If AnnoteView.Annotations.CurrentLayer.Items.Count > 0 Then
            pt1stAnnoteLocation = New Point(Convert.ToInt32((Convert.ToInt32(AnnoteView.Annotations.CurrentLayer.Items(0).Bounds.Left * AnnoteView.Zoom)) - (AnnoteView.Width / 2)), Convert.ToInt32((Convert.ToInt32(AnnoteView.Annotations.CurrentLayer.Items(0).Bounds.Top * AnnoteView.Zoom) - (AnnoteView.Height / 2))))
        End If

    End Sub

    ''' <summary>
    ''' Handles both moves and resizes. Only rectangles that already have a key are written back.
    ''' </summary>
    Private Sub AnnoteView_AnnotationMoved(ByVal sender As Object, ByVal e As Atalasoft.Annotate.AnnotationEventArgs) Handles AnnoteView.AnnotationMoved, AnnoteView.AnnotationResized
        Try
            ' A moved or resized rectangle overwrites its entry under the same key, and its confidence is
            ' reset to 90 with source "ManuallySelected".
            If e.Annotation.GetType().Name = "RectangleAnnotation" And e.Annotation.UserName.Length > 0 Then
                Dim strAnnotUser As String = e.Annotation.UserName
                Dim strCoordies As String = e.Annotation.Bounds.Left & "*" & e.Annotation.Bounds.Top & "*" & e.Annotation.Bounds.Right & "*" _
                                      & e.Annotation.Bounds.Bottom & "*" & 90 & "*" & "ManuallySelected"
                objRevHash.ModifyHash(strAnnotUser, strCoordies)
            End If
            ' The view is redrawn even for shapes that weren't saved, so the new position shows at
            ' once.
            AnnoteView.Refresh()

        Catch ex As Exception
            ErrorLog(ex, "IMask_Reflesh_AnnotationMoved")
        End Try


    End Sub

    ''' <summary>
    ''' A double-click starts drawing a new rectangle whenever a page is shown.
    ''' </summary>
    Private Sub AnnoteView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnnoteView.MouseDoubleClick
        If AnnoteView.Image Is Nothing Then Exit Sub
        objRectAnnote = New RectangleAnnotation(New AnnotationBrush(Color.Yellow), New AnnotationPen(Color.Black))
        objRectAnnote.Translucent = True
        objRectAnnote.Fill.Color = Color.Khaki
        AnnoteView.Annotations.CreateAnnotation(objRectAnnote)
    End Sub

    ''' <summary>
    ''' Any error raised while the form closes is ignored.
    ''' </summary>
    Private Sub pcExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcExit.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs only when the form has no MDI children. It records the folder chosen in Browser as
        ' strSelectedFile and then opens the instructions form.
        If Me.MdiChildren.Length < 1 Then
            strSelectedFile = Browser.SelectedPath.ToString()
            Dim oInstruction As frmInstruction
            oInstruction = New frmInstruction
            oInstruction.Show()
        End If
    End Sub

#End Region

End Class
