' Toolbar and menu handlers of the redaction review form. They drive an Atalasoft annotation
' viewer over the current TIFF, which is arryMDir(arryMI), the entry at the current index of the
' file list. Page buttons work out a zero-based target index from the viewer's current image and
' reload the file at that page through LoadTiffNotPro. Saving runs BURN2TIF, converts the "-r"
' TIFF to PDF, moves the "-r" files over the old ones, copies bookmarks and keywords from the
' source PDF with pdftron, and then moves to another document based on the "n/m" status text. Menu
' items call the same handlers, and the hover handlers highlight the picture-box buttons.
Imports IMask.MisCodes
Imports PRIVETIX.IMask.RemotingControl
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Serialization.Formatters
Imports System.Management

Imports Atalasoft.Annotate.UI
Imports Atalasoft.Annotate
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.WinControls

Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing

Partial Public Class frmIMask_Reflesh
    Inherits System.Windows.Forms.Form

#Region "Component controls to transfer from Uncheckfile to Refresh form"

#End Region

#Region "Begin || Image Viewer Ribbon - Commands"

    ''' <summary>
    ''' Each click multiplies the zoom by 0.9, so 1.0 becomes 0.9 and then 0.81. Exceptions are
    ''' swallowed, so a failed zoom does nothing visible.
    ''' </summary>
    Private Sub pcZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcZoomOut.Click
        Try
            If AnnoteView.Image Is Nothing Then Exit Sub
            ' blnImageRestore is set by the fit-to-width and best-fit buttons. The automatic fit
            ' they chose is turned off before the zoom is changed by hand.
            If blnImageRestore Then AnnoteView.AutoZoom = AutoZoomMode.None
            AnnoteView.Zoom *= 0.9
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcZoomIn.Click
        Try
            If AnnoteView.Image IsNot Nothing Then
                If blnImageRestore Then AnnoteView.AutoZoom = AutoZoomMode.None
                ' Dividing by 0.9 undoes one zoom-out step. 1.0 becomes about 1.111, and one
                ' zoom-out click brings it back to 1.0.
                AnnoteView.Zoom /= 0.9
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcFit2Width_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcFit2Width.Click
        ' Sets the flag so that the next manual zoom in either zoom handler first clears this
        ' automatic mode.
        blnImageRestore = True
        AnnoteView.AutoZoom = AutoZoomMode.FitToWidth
    End Sub

    Private Sub pcRotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcRotateRight.Click
        Try
            If AnnoteView.Image IsNot Nothing Then
                ' Rotate90 makes a quarter turn. The left button uses Rotate270, three quarter
                ' turns the same way, which ends where one quarter turn the other way would.
                AnnoteView.RotateDocument(Atalasoft.Annotate.DocumentRotation.Rotate90)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub pcRotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcRotateLeft.Click
        Try
            If AnnoteView.Image IsNot Nothing Then AnnoteView.RotateDocument(Atalasoft.Annotate.DocumentRotation.Rotate270)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub pcSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcSelect.Click
        If AnnoteView.Image Is Nothing Then Exit Sub
        ' Each click starts a new rectangle for the user to draw. The yellow brush is replaced by
        ' a khaki fill and made translucent, so the page under the mask stays visible while
        ' reviewing. objRectAnnote keeps only the most recent rectangle.
        objRectAnnote = New RectangleAnnotation(New AnnotationBrush(Color.Yellow), New AnnotationPen(Color.Black))
        objRectAnnote.Translucent = True
        objRectAnnote.Fill.Color = Color.Khaki
        AnnoteView.Annotations.CreateAnnotation(objRectAnnote)
    End Sub

    Private Sub pcUNmask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcUNmask.Click
        Try
            If AnnoteView.Image Is Nothing Then Exit Sub
            ' Removal goes through RemoveAnnotation, the same call the menu's delete item makes.
            ' Any error is ignored.
            RemoveAnnotation()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcLastPage.Click
        Try
            If AnnoteView.Image IsNot Nothing Then
                ' Indexes are zero-based, so with 5 pages the last is index 4, and nothing is
                ' reloaded when already on it. The And evaluates both sides.
                If AnnoteView.Images.Count > 0 And Not AnnoteView.Images.IndexOf(AnnoteView.Images.Current) = AnnoteView.Images.Count - 1 Then
                    LoadTiffNotPro(arryMDir(arryMI), AnnoteView.Images.Count - 1)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcNextPage.Click
        Try
            If AnnoteView.Image IsNot Nothing Then
                ' The stored selection is dropped before any page change is attempted.
                objUISelcted = Nothing
                If AnnoteView.Images.Count > 0 Then
                    ' On index 2 of 5 this loads index 3. On index 4 the last-page message is
                    ' shown instead.
                    If AnnoteView.Images.IndexOf(AnnoteView.Images.Current) < AnnoteView.Images.Count - 1 Then
                        LoadTiffNotPro(arryMDir(arryMI), AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1)
                    ElseIf AnnoteView.Images.IndexOf(AnnoteView.Images.Current) = AnnoteView.Images.Count - 1 Then
                        MsgBox("You are on last page of the document.", MsgBoxStyle.Information)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcPrevPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcPrevPage.Click
        Try
            If AnnoteView.Image IsNot Nothing Then
                objUISelcted = Nothing
                If AnnoteView.Images.Count > 0 Then
                    ' On index 0 the target is -1, so no page loads and the first-page message is
                    ' shown.
                    If AnnoteView.Images.IndexOf(AnnoteView.Images.Current) - 1 >= 0 Then
                        LoadTiffNotPro(arryMDir(arryMI), AnnoteView.Images.IndexOf(AnnoteView.Images.Current) - 1)
                    ElseIf AnnoteView.Images.IndexOf(AnnoteView.Images.Current) = 0 Then
                        MsgBox("You are on first page of the document.", MsgBoxStyle.Information)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcFirstPage.Click
        Try
            If AnnoteView.Image IsNot Nothing Then
                If AnnoteView.Images.Count > 0 And Not AnnoteView.Images.IndexOf(AnnoteView.Images.Current) = 0 Then
                    ' Reloads page 0 only when the viewer is on another page.
                    LoadTiffNotPro(arryMDir(arryMI), 0)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pcNextDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcNextDoc.Click
        If AnnoteView.Image Is Nothing Then Exit Sub
        Dim ifRes As Integer

        ' Only the No answer calls Move2NextDoc. The Yes answer calls BURN2TIF and nothing else
        ' here.
        ifRes = MsgBox("Do You Like To Save Current Document, " & IO.Path.GetFileName(arryMDir(arryMI)) & "?", MsgBoxStyle.YesNo)
        If ifRes = MsgBoxResult.Yes Then
            BURN2TIF()
        Else
            Move2NextDoc()
        End If
    End Sub

    Private Sub pcPrevDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcPrevDoc.Click
        ' Unlike the next-document button, going back asks nothing about saving.
        If AnnoteView.Image IsNot Nothing Then Move2PrevDoc()
    End Sub

    Private Sub pcSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcSave.Click
        Try
            If AnnoteView.Image Is Nothing Then Exit Sub
            ' The form is repainted before the burn and the file work begin.
            Me.Refresh()

            ' The flag is raised before BURN2TIF and checked right after it. The page count is
            ' read before the burn and handed to the PDF conversion.
            blnBurnTiffPDF = True
            Dim PageCount As Integer
            PageCount = AnnoteView.Images.Count
            BURN2TIF()
            ' A failed burn clears blnBurnTiffPDF, and the files are then left as they are.
            If blnBurnTiffPDF = False Then Exit Sub
            Dim arryTIFFName() As String
            ' BatchFlName returns a "*"-separated string. Its second part, index 1, is the TIFF
            ' file name that every path below is built from.
            arryTIFFName = BatchFlName(arryMDir(arryMI)).Split("*")

            Dim strFolder As String

            If strSelectedFile.EndsWith(".tif", StringComparison.InvariantCultureIgnoreCase) = True Or strSelectedFile.EndsWith(".tiff", StringComparison.InvariantCultureIgnoreCase) = True Then
                ' This keeps only the folder of the chosen TIFF. A
                ' path without ".tif" or ".tiff" is taken as the folder itself, as
                ' picOpenBatch_Click stores it.
                strFolder = strSelectedFile.Substring(0, strSelectedFile.LastIndexOfAny("\/".ToCharArray))

            Else
                strFolder = strSelectedFile
            End If

            ' For "doc.masked.tif" this converts "doc.masked-r.tif". The moves below then expect
            ' "doc.masked-r.pdf" beside it in the same folder.
            objConvPdf.TIFF2PDF2(strFolder & "\" & IO.Path.GetFileNameWithoutExtension(arryTIFFName(1)) _
                                & "-r.tif", PageCount)

            ' The document's entry leaves objRevHash, and its slot in arryMDir becomes "*".
            ' lstStarCountR gains one item per save, and the end-of-batch test below compares
            ' arryMDir.Length with udfGethtStarCountR().
            objRevHash.RemoveFromHash(BatchFlName(arryMDir(arryMI)))
            arryMDir.SetValue("*", arryMI)

            'Adding to star count R
            lstStarCountR.Items.Add("*")


            ' The viewer is emptied before the files on disk are deleted and replaced.
            AnnoteView.Images.Clear()

            ''deleting converted.tif and existing pdf
            IO.File.Delete(strFolder & "\" & arryTIFFName(1))
            ' After both deletes, the "-r" TIFF and PDF take the plain names. For
            ' "doc.masked.tif", "doc.masked-r.tif" becomes "doc.masked.tif" and "doc.masked-r.pdf"
            ' becomes "doc.masked.pdf".
            IO.File.Delete(strFolder & "\" & IO.Path.GetFileNameWithoutExtension(arryTIFFName(1)) & ".pdf")

            'moving -r.tif to .tif
            IO.File.Move(strFolder & "\" & IO.Path.GetFileNameWithoutExtension(arryTIFFName(1)) _
                         & "-r.tif", strFolder & "\" & arryTIFFName(1))
            'moving -r.pdf to .pdf
            IO.File.Move(strFolder & "\" & IO.Path.GetFileNameWithoutExtension(arryTIFFName(1)) _
                         & "-r.pdf", strFolder & "\" & IO.Path.GetFileNameWithoutExtension(arryTIFFName(1)) & ".pdf")

            ' CreateBookMark reads the bookmarks and keywords from the source PDF and writes them
            ' into the new one. For "doc.masked.tif" or "doc.masked.tiff" it reads "doc.pdf" and
            ' writes into "doc.masked.pdf", the file just moved into place.
            CreateBookMark(strFolder & "\" & IO.Path.ChangeExtension(arryTIFFName(1), ".pdf").Replace(".masked.pdf", ".pdf") _
                           , strFolder & "\" & IO.Path.ChangeExtension(arryTIFFName(1), ".pdf"))

            ' Restores the viewer and controls and lowers the flag, so later BURN2TIF calls do not
            ' run in save-and-convert mode.
            AnnoteView.Visible = True
            btnTIFF2PDF.Visible = False
            blnBurnTiffPDF = False
            EnableVerifyControls()

            MsgBox("File " & IO.Path.ChangeExtension(arryTIFFName(1), ".pdf") & " has been Saved with Data redaction")

            BurnOrShow = False

            ' The status text reads current over total. With "3/3" the last file is shown: if not
            ' every file is starred, Move2PrevDoc goes back toward unsaved ones, otherwise the
            ' status bar and star list are reset. With "2/3" it moves forward. Empty text means no
            ' navigation.
            If tsslTIFFNoD.Text <> "" Then
                Dim arrNoIntegers() As String = Split(tsslTIFFNoD.Text, "/")
                If arrNoIntegers(0) = arrNoIntegers(1) Then

                    If arryMDir.Length <> udfGethtStarCountR() Then

                        Move2PrevDoc()

                    Else
                        tsslTIFFNoD.Text = "0/0"
                        tsslBatchNameD.Text = ""
                        tsslPageNoD.Text = "0/0"
                        tsslTIFFNameD.Text = ""
                        tsslMultiOrNot.Text = ""

                        'Clear List
                        lstStarCountR.Items.Clear()
                    End If

                Else
                    Move2NextDoc()
                End If
            End If


        Catch ex As Exception
            ' A failure is only logged. Steps already done, such as deletes or moves, stay done.
            modCommon.ErrorLog(ex, "Reflesh_btnTIFF2PDF_Click")
        End Try
    End Sub

    Private Sub pcTiffSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcTiffSave.Click
        Try
            Me.Refresh()
            ' Only burns the annotations into the TIFF. There is no PDF conversion, file swap or
            ' navigation.
            BURN2TIF()
        Catch ex As Exception
            modCommon.ErrorLog(ex, "Reflesh_pcTiffSave_Click")
        End Try
    End Sub

#End Region

#Region "Begin || Select PDF file button - Click"

    Private Sub picOpenBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears the previous choice so a cancelled dialog leaves strSelectedFile empty.
        Browser.SelectedPath = Nothing
        strSelectedFile = Nothing

        Browser.ShowNewFolderButton = False
        If Browser.ShowDialog() = DialogResult.OK Then
            strSelectedFile = Browser.SelectedPath.ToString
            If strSelectedFile.ToString <> Nothing Then
                ' The folder must end with "\Masked" (a case-sensitive match) and hold at least
                ' one top-level .tif file before LoadFirstFile runs.
                arryMDir = Directory.GetFiles(strSelectedFile, "*.tif", SearchOption.TopDirectoryOnly)

                If strSelectedFile.EndsWith("\Masked") = False Then
                    MsgBox("Please Select The Masked Folder.")
                    Exit Sub
                End If

                If arryMDir.Length <= 0 Then
                    MsgBox("There are no TIF files in the selected folder.")
                    Exit Sub
                End If

                If Load1stFile Then LoadFirstFile()

            End If
        End If
    End Sub

    Private Sub pcSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcSelectFile.Click
        strSelectedFile = Nothing
        OpenFileD.FileName = ""
        ' The filter offers only masked and masked-r TIFFs, but a name typed into the dialog can
        ' bypass it, so the checks below still apply.
        OpenFileD.InitialDirectory = strTempPath
        OpenFileD.Filter = "Masked Files(*.masked.tif;*.masked.Tiff;*.masked-r.tif;*.masked-r.tiff)|*.masked.tif;*.masked.Tiff;*.masked-r.tif;*.masked-r.tiff"

        If OpenFileD.ShowDialog() = DialogResult.OK Then

            'Check if the file contains the word masked.


            If OpenFileD.FileName.ToLower.Contains("masked") = False Then

                Dim msgRes As DialogResult = MessageBox.Show("The selected file is not the masked one." & _
                                                                "Do you want to mask this file?", ProductTitle, _
                                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If msgRes = DialogResult.No Then
                    Exit Sub
                End If

            End If

            strSelectedFile = OpenFileD.FileName
            ' Lowercasing the extension lets ".TIF" and ".Tiff" pass. Any other extension stops
            ' here.
            If (Path.GetExtension(strSelectedFile).ToLower <> ".tif") And _
                (Path.GetExtension(strSelectedFile).ToLower <> ".tiff") Then

                MessageBox.Show("Please select the masked tif file", ProductTitle, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' When a file is already loaded, the list shrinks to just this file at index 0.
            ' Otherwise the file is taken only if objRevHash has no pending entries. If entries
            ' are pending, Load1stFile stays False, so nothing loads below.
            If Load1stFile Then

                arryMI = 0
                ReDim Preserve arryMDir(arryMI)
                arryMDir.SetValue(strSelectedFile, arryMI)

            Else

                'Check for data in hash table
                If objRevHash.GetValidHashCount("") > 0 Then
                    MessageBox.Show("Please save the current document.", ProductTitle _
                                    , MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    arryMI = 0
                    ReDim Preserve arryMDir(arryMI)
                    arryMDir.SetValue(strSelectedFile, arryMI)

                    Load1stFile = True
                End If

            End If


            ' After the ReDim the list has at least one entry, so this message appears only when
            ' no file was stored.
            If strSelectedFile <> Nothing Then
                If arryMDir.Length <= 0 Then
                    MessageBox.Show("Please select the tif File.", ProductTitle, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Load1stFile Then LoadFirstFile()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Handles hover for every toolbar picture box. DirectCast throws if the sender is not a
    ''' PictureBox. Refreshing the parent redraws the border and colour at once.
    ''' </summary>
    Private Sub pcSelect_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            pcSelect.MouseHover, pcUNmask.MouseHover, pcPrevDoc.MouseHover, pcNextDoc.MouseHover, pcFirstPage.MouseHover, pcPrevPage.MouseHover, _
            pcNextPage.MouseHover, pcLastPage.MouseHover, pcRotateLeft.MouseHover, pcRotateRight.MouseHover, pcFit2Width.MouseHover, _
            pcZoomIn.MouseHover, pcZoomOut.MouseHover, pcSave.MouseHover, pcTiffSave.MouseHover, pcExit.MouseHover, _
            pcBestFit.MouseHover, pcSelectFile.MouseHover
        Dim currentCmd As PictureBox
        currentCmd = DirectCast(sender, PictureBox)
        currentCmd.BorderStyle = BorderStyle.FixedSingle
        currentCmd.BackColor = Color.Goldenrod
        currentCmd.Parent.Refresh()
    End Sub
    Private Sub pcSelect_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        pcSelect.MouseLeave, pcUNmask.MouseLeave, pcPrevDoc.MouseLeave, pcNextDoc.MouseLeave, pcFirstPage.MouseLeave, pcPrevPage.MouseLeave, _
            pcNextPage.MouseLeave, pcLastPage.MouseLeave, pcRotateLeft.MouseLeave, pcRotateRight.MouseLeave, pcFit2Width.MouseLeave, _
            pcZoomIn.MouseLeave, pcZoomOut.MouseLeave, pcSave.MouseLeave, pcTiffSave.MouseLeave, pcExit.MouseLeave, _
            pcBestFit.MouseLeave, pcSelectFile.MouseLeave
        Dim currentCmd As PictureBox
        currentCmd = DirectCast(sender, PictureBox)
        ' Restores the flat look set before the hover.
        currentCmd.BackColor = Color.WhiteSmoke
        currentCmd.BorderStyle = BorderStyle.None
        currentCmd.Parent.Refresh()
    End Sub

#End Region

#Region "Begin || Image Viewer MenuStrip - Click"

    Private Sub tsmOpenPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenPDF.Click
        ' Menu items forward to the toolbar handlers so both paths behave the same.
        pcSelectFile_Click(sender, e)
    End Sub

    Private Sub tsmPrevPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrevPage.Click
        pcPrevPage_Click(sender, e)
    End Sub

    Private Sub tsmNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNextPage.Click
        pcNextPage_Click(sender, e)
    End Sub

    Private Sub tsmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExit.Click
        Me.Close()
    End Sub

    Private Sub tsmRotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRotateRight.Click
        Try
            pcRotateRight_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tsmZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomIn.Click
        pcZoomIn_Click(sender, e)
    End Sub

    Private Sub tsmZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomOut.Click
        pcZoomOut_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Unlike pcUNmask, this path does not first check that an image is loaded.
    ''' </summary>
    Private Sub tsmDeleteAnnot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteAnnot.Click
        RemoveAnnotation()
    End Sub
#End Region

    Private Sub pcBestFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcBestFit.Click
        blnImageRestore = True
        ' Raises the same flag as fit-to-width, so the zoom buttons drop best-fit before zooming
        ' by hand.
        AnnoteView.AutoZoom = AutoZoomMode.BestFit
    End Sub

    ''' <summary>
    ''' inDoc is the source PDF whose bookmarks and keywords are read. outDoc is opened, changed and
    ''' saved back to its own path by AddRootBookMark. Both documents are closed afterwards, and
    ''' errors are only logged.
    ''' </summary>
    Private Sub CreateBookMark(ByVal inDoc As String, ByVal outDoc As String)
        Try
            Dim key As String = "YOUR-PDFNET-LICENSE-KEY"

            Dim pdDocIn As pdftron.PDF.PDFDoc = New pdftron.PDF.PDFDoc(inDoc)
            Dim pdDocOut As pdftron.PDF.PDFDoc = New pdftron.PDF.PDFDoc(outDoc)

            ' Copying starts at the first root bookmark as a top-level entry; a source without
            ' bookmarks gets only its keywords copied. The keywords come from the source
            ' document's info.
            AddRootBookMark(pdDocIn.GetFirstBookmark, pdDocOut, outDoc, pdDocIn.GetDocInfo.GetKeywords.ToString, False)
            pdDocIn.Close()
            pdDocOut.Close()
        Catch ex As Exception
            modCommon.ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Walks a chain of sibling bookmarks and recreates each one by title in pdDoc, as a root entry
    ''' or, when isChild is True, under a parent. The parent is found by searching from the output's
    ''' first bookmark for the source parent's title, so repeated titles attach to the first match.
    ''' </summary>
    Sub AddRootBookMark(ByVal inputBkMark As pdftron.PDF.Bookmark, ByVal pdDoc As pdftron.PDF.PDFDoc, ByVal outFile As String, ByVal keyWords As String, Optional ByVal isChild As Boolean = False)

        Try
            Do While (inputBkMark IsNot Nothing AndAlso inputBkMark.IsValid)
                Dim newBookMark As pdftron.PDF.Bookmark = pdftron.PDF.Bookmark.Create(pdDoc, inputBkMark.GetTitle)
                If isChild Then
                    pdDoc.GetFirstBookmark.Find(inputBkMark.GetParent.GetTitle).AddChild(newBookMark)
                Else
                    pdDoc.AddRootBookmark(newBookMark)
                End If

                SetAction(inputBkMark, newBookMark, pdDoc)

                If inputBkMark.HasChildren() Then
                    ' Goes down to the first child, copies that whole level recursively, then
                    ' GetParent returns to this bookmark so GetNext moves to its sibling. For A
                    ' with children A1 and A2 followed by B, the order is A, A1, A2, then B.
                    inputBkMark = inputBkMark.GetFirstChild()
                    AddRootBookMark(inputBkMark, pdDoc, outFile, keyWords, True)
                    inputBkMark = inputBkMark.GetParent
                End If
                inputBkMark = inputBkMark.GetNext()
            Loop

            ' This runs at the end of every call, nested ones included, so keywords are set and
            ' the file is saved once per level that is walked. The last call writes the final
            ' linearized file.
            pdDoc.GetDocInfo.SetKeywords(keyWords)

            pdDoc.Save(outFile, pdftron.SDF.SDFDoc.SaveOptions.e_linearized)

        Catch ex As Exception
            modCommon.ErrorLog(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' A valid source action becomes a Fit destination on the same page index in the output, so
    ''' that index must exist there. The bookmark is left closed. Without a valid action, the new
    ''' bookmark gets none, and errors are only logged.
    ''' </summary>
    Private Sub SetAction(ByVal inBkMrk As pdftron.PDF.Bookmark, ByRef outBkMrk As pdftron.PDF.Bookmark, ByRef doc As pdftron.PDF.PDFDoc)
        Try
            If inBkMrk.GetAction.IsValid Then
                Dim dest As pdftron.PDF.Destination = pdftron.PDF.Destination.CreateFit(doc.GetPage(inBkMrk.GetAction.GetDest.GetPage().GetIndex))
                outBkMrk.SetAction(pdftron.PDF.Action.CreateGoto(dest))
                outBkMrk.SetOpen(False)
            End If
        Catch ex As Exception
            modCommon.ErrorLog(ex, "")
        End Try
    End Sub

End Class
