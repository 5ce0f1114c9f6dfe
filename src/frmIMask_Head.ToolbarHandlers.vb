Imports System.IO
Imports Atalasoft.Imaging.WinControls

Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

#Region "Files tab"
    ''' <summary>Select Batches: the chosen folder's sub-folders are listed as batches to tick.</summary>
    Private Sub pcOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcOpen.Click, tsmOpenPDF.Click
        ' Cancelling the folder dialog returns before anything is cleared, so the earlier batch
        ' list and its ticks stay as they were.
        If Browser.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        strSelectedPath = Browser.SelectedPath
        chkSubDirListBox.Items.Clear()
        ' Directory.GetDirectories lists only the immediate sub-folders, not nested ones, and only
        ' each folder's last path segment is shown. Files lying directly in the chosen folder are
        ' not listed.
        For Each strDir As String In Directory.GetDirectories(strSelectedPath)
            chkSubDirListBox.Items.Add(Path.GetFileName(strDir))
        Next
        ' If the box was ticked, unticking it raises CheckedChanged and clears every new item's
        ' tick. If it was already unticked, no event fires and the new items keep their default
        ' state.
        chkSelectAll.Checked = False
        SplitContainer1.Visible = True
        pnlSelectDirectories.Visible = True
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        ' Every item is forced to the box's state, so unticking Select All also clears ticks the
        ' user set one by one.
        For intItem As Integer = 0 To chkSubDirListBox.Items.Count - 1
            chkSubDirListBox.SetItemChecked(intItem, chkSelectAll.Checked)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The flag is reset first so that a Cancel from an earlier selection does not stay set.
        bCanncelled = False
        CreateSubDirectiries()
    End Sub

    Private Sub btnCancle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancle.Click
        ' Cancel only sets the flag here. The panel and the list are left as they are.
        bCanncelled = True
    End Sub

    ''' <summary>Select Files: the chosen PDF and TIFF files go through the same processing.</summary>
    Private Sub pcSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcSelectFile.Click, tsmOpenTIFF.Click
        Dim objOpen As New OpenFileDialog
        objOpen.Multiselect = True
        ' A single filter entry covers all three extensions, so PDFs and TIFFs can be picked
        ' together in one selection.
        objOpen.Filter = "PDF and TIFF files (*.pdf;*.tif;*.tiff)|*.pdf;*.tif;*.tiff"
        If objOpen.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim arrFiles As ArrayList = SortSelectedFiles(New ArrayList(objOpen.FileNames))
        bCanncelled = False
        SetConfid()
        blnLoad = True
        CreateSSNLog()
        mtWorkerIndex = 0
        ' When the queue label reads 0, the document array and its indexes are reset to start a
        ' new list. Otherwise the new files join the existing queue. Convert.ToInt32 throws if the
        ' label holds anything but an integer.
        If Convert.ToInt32(lblQueue.Text) = 0 Then
            ' ReDim Preserve to an upper bound of -1 leaves a zero-length array.
            ReDim Preserve arryAllF(-1)
            AddFIndex = 0
            AllFIndex = 0
            Load1stFile = True
            bFirstXmlGenerated = False
        End If
        ' Each file's folder is its batch, whose temp folder ProcessPdfTiff makes.
        SelectedDirectories.Clear()
        For Each strFile As String In arrFiles
            ' Each folder is added once, compared as a plain string. For example, two files in
            ' C:\a and one in C:\b give two entries.
            If Not SelectedDirectories.Contains(Path.GetDirectoryName(strFile)) Then SelectedDirectories.Add(Path.GetDirectoryName(strFile))
        Next
        SplitContainer1.Visible = True
        ProcessPdfTiff(arrFiles)
    End Sub

    ''' <summary>
    ''' Pending Verifications: the documents of the image folder's batches that were processed (an
    ''' xml in temp) but not saved masked are loaded with their suspects.
    ''' </summary>
    Private Sub pcPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcPending.Click, lblQueue.Click, picVerify.Click
        GetTempDir()
        ' Returns before the pending list is rebuilt, so the earlier list and label stay unchanged
        ' when the temp path is missing.
        If Not Directory.Exists(strTempPath) Then Exit Sub
        objPendingFiles = New ArrayList
        lstStarCount.Items.Clear()
        For Each strBatch As String In arryTempDir
            ' Batches without a temp sub-folder are skipped.
            If Not Directory.Exists(strBatch & "\temp") Then Continue For
            For Each strXml As String In Directory.GetFiles(strBatch & "\temp", "*.xml")
                Dim strName As String = Path.GetFileNameWithoutExtension(strXml)
                ' ChangeExtension keeps the folder, so the TIFF is looked for beside its xml. For
                ' example, B1\temp\doc.xml pairs with B1\temp\doc.tif.
                Dim strTif As String = Path.ChangeExtension(strXml, ".tif")
                ' Because this uses And, not AndAlso, all three File.Exists calls run. A document
                ' is pending when its temp TIFF exists and neither B1\doc.masked.tif nor
                ' B1\doc.masked.pdf does.
                If File.Exists(strTif) And Not File.Exists(strBatch & "\" & strName & ".masked.tif") And Not File.Exists(strBatch & "\" & strName & ".masked.pdf") Then
                    Try
                        ' The xml is read before the path is added, so a file whose xml throws is
                        ' logged and left out of the queue.
                        objProHash.ReadTempXml(strXml)
                        objPendingFiles.Add(strTif)
                    Catch ex As Exception
                        ErrorLog(ex, "pcPending_Click")
                    End Try
                End If
            Next
        Next
        ' The label and tooltip are updated even for a count of 0, before the early exit below.
        lblQueue.Text = objPendingFiles.Count.ToString
        lblQueue.Visible = True
        ttTips.SetToolTip(pcPending, "Click to do Pending Verifications checks(" & objPendingFiles.Count.ToString() & ")")
        If objPendingFiles.Count = 0 Then Exit Sub
        ' The whole document array is replaced, so any earlier queue is dropped in favour of the
        ' pending files.
        arryAllF = CType(objPendingFiles.ToArray(GetType(String)), String())
        ' The last valid index, for example 2 for three pending files.
        AddFIndex = arryAllF.Length - 1
        Load1stFile = False
        LoadFirstFile()
    End Sub
#End Region

#Region "Verification tab"
    Private Sub pcNextExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcNextExp.Click, tsmGoToNextExcp.Click
        GoToNextException()
    End Sub

    ''' <summary>Arms a new box, which the next drag on the page draws, as a double-click does.</summary>
    Private Sub pcSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcSelect.Click
        ' The double-click handler is called with Nothing as its mouse arguments.
        AnnoteView_MouseDoubleClick(sender, Nothing)
    End Sub

    Private Sub pcUNmask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcUNmask.Click, tsmDeleteAnnot.Click
        ' Without an open image there is nothing to delete, so the click does nothing.
        If AnnoteView.Image IsNot Nothing Then RemoveAnnotation()
    End Sub

    Private Sub pcPrevDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcPrevDoc.Click, tsmPrevDoc.Click
        Move2PrevDoc()
    End Sub

    Private Sub pcNextDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcNextDoc.Click, tsmNextDoc.Click
        Move2NextDoc()
    End Sub

    Private Sub pcFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcFirstPage.Click
        ' Reloads only when the current page index is above 0. Clearing objUISelcted first stops a
        ' selection from the old page from carrying over.
        If AnnoteView.Image IsNot Nothing AndAlso AnnoteView.Images.IndexOf(AnnoteView.Images.Current) > 0 Then
            objUISelcted = Nothing
            LoadTiffNotPro(arryAllF(AllFIndex), 0, "")
        End If
    End Sub

    Private Sub pcPrevPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcPrevPage.Click, tsmPrevPage.Click
        PreviousPage()
    End Sub

    Private Sub pcNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcNextPage.Click, tsmNextPage.Click
        NextPage()
    End Sub

    Private Sub pcLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcLastPage.Click
        ' The last index is Count - 1, so a five-page document loads index 4, and only when it is
        ' not already showing.
        If AnnoteView.Image IsNot Nothing AndAlso AnnoteView.Images.IndexOf(AnnoteView.Images.Current) < AnnoteView.Images.Count - 1 Then
            objUISelcted = Nothing
            LoadTiffNotPro(arryAllF(AllFIndex), AnnoteView.Images.Count - 1, "")
        End If
    End Sub

    Private Sub pcRotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcRotateLeft.Click
        RotateLeft()
    End Sub

    Private Sub pcRotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcRotateRight.Click, tsmRotateRight.Click
        RotateRight()
    End Sub

    Private Sub pcFit2Width_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcFit2Width.Click
        blnImageRestore = True
        AnnoteView.AutoZoom = AutoZoomMode.FitToWidth
    End Sub

    Private Sub pcBestFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcBestFit.Click
        blnImageRestore = True
        AnnoteView.AutoZoom = AutoZoomMode.BestFit
    End Sub

    Private Sub pcZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcZoomIn.Click, tsmZoomIn.Click
        ZoomIn()
    End Sub

    Private Sub pcZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcZoomOut.Click, tsmZoomOut.Click
        ZoomOut()
    End Sub

    ''' <summary>A level from 10 to 90 is taken while it is typed; Leave and Enter answer the rest.</summary>
    Private Sub txtConfidence_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConfidence.TextChanged
        ' Partial input is ignored until it is in range. Typing "50" first gives "5", which is
        ' skipped, and then "50", which is taken. Because IsNumeric accepts "12.6", CInt rounds it
        ' to 13. Out-of-range text leaves intConfidLevel unchanged.
        If IsNumeric(txtConfidence.Text) AndAlso CInt(txtConfidence.Text) >= 10 AndAlso CInt(txtConfidence.Text) <= 90 Then
            intConfidLevel = CInt(txtConfidence.Text)
        End If
    End Sub

    Private Sub pcSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcSave.Click
        ' True also produces the masked PDF. The TIFF-only button below passes False.
        SaveMasked(True)
    End Sub

    Private Sub pcTiffSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcTiffSave.Click
        SaveMasked(False)
    End Sub

    ''' <summary>
    ''' Burns the document's masks into every page and writes &lt;batch&gt;\&lt;name&gt;.masked.tif
    ''' and, for PDF, &lt;batch&gt;\&lt;name&gt;.masked.pdf; then the document's temp files and
    ''' suspects go and the next document opens.
    ''' </summary>
    Private Sub SaveMasked(ByVal blnPDF As Boolean)
        If AnnoteView.Image Is Nothing Then Exit Sub
        Try
            Dim strTempTif As String = arryAllF(AllFIndex)
            ' The array holds the temp copy, so two parent steps reach the batch folder.
            ' C:\scan\B1\temp\doc.tif gives C:\scan\B1 and C:\scan\B1\doc.masked.tif.
            Dim strBatchDir As String = Path.GetDirectoryName(Path.GetDirectoryName(strTempTif))
            Dim strMasked As String = Path.Combine(strBatchDir, Path.GetFileNameWithoutExtension(strTempTif) & ".masked.tif")
            Dim imCollTiff As New Atalasoft.Imaging.ImageCollection
            ' BurnOrShow is True only for the page loop. It is reset after the loop and again in
            ' the Catch, so a failure partway through does not leave it set.
            BurnOrShow = True
            For intPage As Integer = 0 To AnnoteView.Images.Count - 1
                ' The layer is cleared for each page so masks from one page are not burned into
                ' the next.
                AnnoteView.Annotations.CurrentLayer.Items.Clear()
                LoadTiffNotPro(strTempTif, intPage, "")
                AnnoteView.Burn(AnnoteView.Images.Current)
                imCollTiff.Add(AnnoteView.Images.Current)
            Next
            BurnOrShow = False
            ' All burned pages are written as one multipage TIFF with Group 4 fax compression.
            imCollTiff.Save(strMasked, New Atalasoft.Imaging.Codec.TiffEncoder(Atalasoft.Imaging.Codec.TiffCompression.Group4FaxEncoding, False), Nothing)
            ' The page count is read here, before the collection is disposed on the next line.
            If blnPDF Then objConvers.TIFF2PDF(strMasked, imCollTiff.Count)
            imCollTiff.Dispose()
            ' The viewer is emptied before the after-save steps run, so the next document opens
            ' into an empty view.
            AnnoteView.Annotations.CurrentLayer.Items.Clear()
            AnnoteView.Images.Clear()
            AnnoteView.Image = Nothing
            tslExtra.Text = "Saved " & Path.GetFileName(strMasked)
            ' AfterSave1 gets the document's path in the batch folder, such as C:\scan\B1\doc.tif,
            ' not its temp path.
            AfterSave1(Path.Combine(strBatchDir, Path.GetFileName(strTempTif)))
            AfterSave2()
        Catch ex As Exception
            ' On failure the document stays open in the viewer, and only the mode flag is reset.
            BurnOrShow = False
            ErrorLog(ex, "SaveMasked")
        End Try
    End Sub
#End Region

#Region "Review, Options and Help tabs"
    ''' <summary>Opens the Review window once; it sets Only1Review back when it closes.</summary>
    Private Sub pcReview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcReview.Click, tsmVerify.Click
        If Only1Review Then
            ' Show is modeless, so the main form stays usable while Review is open. The flag alone
            ' keeps a second Review window from opening.
            Only1Review = False
            frmIMask_Reflesh.Show()
        End If
    End Sub

    Private Sub pcOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcOption.Click
        ' ShowDialog blocks the main form until Options closes.
        frmOption.ShowDialog()
    End Sub

    Private Sub pcAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcAbout.Click
        If Only1About Then
            Only1About = False
            ' ShowDialog blocks until the box closes, so the flag is set back right here rather
            ' than by the dialog.
            frmAbout.ShowDialog()
            Only1About = True
        End If
    End Sub

    Private Sub pcToolTips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcToolTips.Click
        If Only1Help Then
            Only1Help = False
            frmInstruction.ShowDialog()
            Only1Help = True
        End If
    End Sub

    Private Sub pcHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcHelp.Click, tsmHelp.Click
        ShowHelp()
    End Sub

    Private Sub pcExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcExit.Click, tsmExit.Click
        ExitIMask()
    End Sub
#End Region

    Private Sub pcSelectFile_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            pcSelectFile.MouseHover, pcOpen.MouseHover, pcPending.MouseHover, pcOption.MouseHover, pcExit.MouseHover, picVerify.MouseHover, _
            pcNextExp.MouseHover, pcSelect.MouseHover, pcUNmask.MouseHover, pcPrevDoc.MouseHover, pcNextDoc.MouseHover, pcFirstPage.MouseHover, _
            pcPrevPage.MouseHover, pcNextPage.MouseHover, pcLastPage.MouseHover, pcRotateLeft.MouseHover, pcRotateRight.MouseHover, _
            pcFit2Width.MouseHover, pcBestFit.MouseHover, pcZoomIn.MouseHover, pcZoomOut.MouseHover, pcSave.MouseHover, pcTiffSave.MouseHover, _
            pcReview.MouseHover, pcHelp.MouseHover, pcAbout.MouseHover, pcToolTips.MouseHover
        ' DirectCast throws if this handler is ever attached to a control that is not a
        ' PictureBox.
        Dim currentCmd As PictureBox = DirectCast(sender, PictureBox)
        currentCmd.BorderStyle = BorderStyle.FixedSingle
        currentCmd.BackColor = Color.Goldenrod
        ' Refreshing the parent repaints the toolbar at once, so the highlight shows without
        ' waiting for the next paint.
        currentCmd.Parent.Refresh()
    End Sub

    Private Sub pcSelectFile_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            pcSelectFile.MouseLeave, pcOpen.MouseLeave, pcPending.MouseLeave, pcOption.MouseLeave, pcExit.MouseLeave, picVerify.MouseLeave, _
            pcNextExp.MouseLeave, pcSelect.MouseLeave, pcUNmask.MouseLeave, pcPrevDoc.MouseLeave, pcNextDoc.MouseLeave, pcFirstPage.MouseLeave, _
            pcPrevPage.MouseLeave, pcNextPage.MouseLeave, pcLastPage.MouseLeave, pcRotateLeft.MouseLeave, pcRotateRight.MouseLeave, _
            pcFit2Width.MouseLeave, pcBestFit.MouseLeave, pcZoomIn.MouseLeave, pcZoomOut.MouseLeave, pcSave.MouseLeave, pcTiffSave.MouseLeave, _
            pcReview.MouseLeave, pcHelp.MouseLeave, pcAbout.MouseLeave, pcToolTips.MouseLeave
        Dim currentCmd As PictureBox = DirectCast(sender, PictureBox)
        ' MouseLeave handles the same buttons as MouseHover, so every highlighted button returns
        ' to its plain look.
        currentCmd.BackColor = Color.WhiteSmoke
        currentCmd.BorderStyle = BorderStyle.None
        currentCmd.Parent.Refresh()
    End Sub
End Class
