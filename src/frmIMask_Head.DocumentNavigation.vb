' Handles navigation and housekeeping for a list of TIFF and PDF files shown one at a time in an
' annotation viewer, plus rotation, zoom, help and exit. The shared array arryAllF holds the file
' paths, and AllFIndex points at the entry on screen. After a file is saved, AfterSave1 replaces
' its entry with "*", and AfterSave2 then moves to a neighbour, so the navigation routines skip
' every "*" entry. The file lists come from GetSortedList or SortSelectedFiles, which place TIFFs
' before PDFs and order each group with SortFiles. Suspect lookups read objProHash with keys built
' from a 1-based page number and the batch file name.
Option Strict Off
Option Explicit On
Imports Atalasoft.Annotate.UI
Imports Atalasoft.Annotate
Imports Atalasoft.AnnotateUI
Imports Atalasoft.Controls
Imports Atalasoft.Imaging.Codec
Imports Atalasoft.PDF
Imports System.Collections
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.WinControls
Imports System.IO
Imports VB = Microsoft.VisualBasic

Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation and only calls Application.Exit on a Yes answer, so closing can be
    ''' cancelled.
    ''' </summary>
    Private Sub ExitIMask()
        If MessageBox.Show("Are you sure you want to exit i-Mask?", ProductTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub
    Private Sub ShowHelp()
        ShowHelpFile()
    End Sub
    ''' <summary>
    ''' Launches the help file as a separate process, which lets the platform's associated viewer
    ''' open it instead of the form reading it. The path is built with a backslash and is rewritten
    ''' for Unix below.
    ''' </summary>
    Private Sub ShowHelpFile()
        Dim p As New System.Diagnostics.Process
        With p.StartInfo
            .FileName = Application.StartupPath & "\" & HlpFileName
            .WindowStyle = ProcessWindowStyle.Normal
            ' Mono's shell execute tries to run a document instead of opening it, so on Linux the
            ' desktop's opener gets the file.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' The path is quoted, so a startup folder that contains spaces still reaches the
                ' opener as one argument.
                .Arguments = """" & .FileName.Replace("\"c, "/"c) & """"
                .FileName = "xdg-open"
            End If
        End With
        p.Start()
    End Sub
    Private Sub Move2NextDoc()
        Dim intScanIndex As Integer
        ' The selected annotation is dropped before any page change, so no selection survives onto
        ' another document.
        objUISelcted = Nothing
        If AllFIndex + 1 < arryAllF.Length Then
            ' In VB, comparing a string with = treats Nothing and "" as equal, so an empty or
            ' unset slot stops forward navigation.
            If arryAllF(AllFIndex + 1) <> VB.Constants.vbNullString Then
                BurnOrShow = False
                AnnoteView.Images.Clear()
                intScanIndex = AllFIndex
                ' Skips entries already marked "*" by AfterSave1. Example: entries {a, *, *, d}
                ' starting at index 0 walk intScanIndex to 2, load d and leave AllFIndex at 3. When
                ' every later entry is "*", nothing loads and the viewer stays cleared.
                While (intScanIndex + 1) < arryAllF.Length
                    If arryAllF(intScanIndex + 1) = "*" Then
                        intScanIndex = intScanIndex + 1
                    Else
                        AllFIndex = intScanIndex
                        If arryAllF(AllFIndex + 1) <> VB.Constants.vbNullString Then
                            LoadTiffNotPro(arryAllF(AllFIndex + 1), 0, "")
                            AllFIndex = AllFIndex + 1
                        End If
                        Exit While
                    End If
                End While
                ' Runs even when the scan loaded nothing, so the file counter reflects the final
                ' AllFIndex.
                udfGetFileNo(AllFIndex)
                btnTIFF.Visible = True
                btnTIFF2PDF.Visible = True
            End If
        ElseIf AllFIndex + 1 = arryAllF.Length And AnnoteView.Image IsNot Nothing Then
            MessageBox.Show("You are on the last document.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors Move2NextDoc in the backward direction, walking down over "*" entries until it
    ''' reaches a real entry to load. Example: entries {a, *, c} with AllFIndex at 2 load a and
    ''' leave AllFIndex at 0.
    ''' </summary>
    Private Sub Move2PrevDoc()
        Dim intScanIndex As Integer
        objUISelcted = Nothing
        If AllFIndex > 0 Then
            ' Empty or Nothing slots block backward movement, just as in forward navigation.
            If AllFIndex - 1 < arryAllF.Length And arryAllF(AllFIndex - 1) <> VB.Constants.vbNullString Then
                BurnOrShow = False
                AnnoteView.Images.Clear()
                intScanIndex = AllFIndex
                While intScanIndex > 0
                    If arryAllF(intScanIndex - 1) = "*" Then
                        intScanIndex = intScanIndex - 1
                    Else
                        AllFIndex = intScanIndex
                        ' The loop condition keeps intScanIndex above zero, so AllFIndex - 1 is a valid
                        ' index even though And evaluates both sides.
                        If AllFIndex > 0 And arryAllF(AllFIndex - 1) <> VB.Constants.vbNullString Then
                            LoadTiffNotPro(arryAllF(AllFIndex - 1), 0, "")
                            AllFIndex = AllFIndex - 1
                        End If
                        udfGetFileNo(AllFIndex)
                        Exit While
                    End If
                End While
                ' intScanIndex reaches 0 only when every earlier entry is "*"; the viewer has already
                ' been cleared by then.
                If intScanIndex = 0 Then
                    If arryAllF(0).Equals("*") Then
                        MessageBox.Show("You are on the first document.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    Else
                        MessageBox.Show("You are on the first document.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        ElseIf AllFIndex = 0 And AnnoteView.Visible Then
            If arryAllF(0).Equals("*") Then
                MessageBox.Show("You are on the first document.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            Else
                MessageBox.Show("You are on the first document.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Turns the annotation layer first and then the image, so the marks stay lined up with the
    ''' page. With no image loaded, nothing happens.
    ''' </summary>
    Private Sub RotateRight()
        If AnnoteView.Image IsNot Nothing Then
            AnnoteView.Annotations.RotateDocument(CType(-2, DocumentRotation), AnnoteView.Annotations.CurrentLayer)
            AnnoteView.RotateDocument(DocumentRotation.Rotate90)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same annotation-then-image order as RotateRight. Errors from the viewer are shown
    ''' to the user instead of being raised.
    ''' </summary>
    Private Sub RotateLeft()
        Try
            If AnnoteView.Image IsNot Nothing Then
                AnnoteView.Annotations.RotateDocument(CType(-2, DocumentRotation), AnnoteView.Annotations.CurrentLayer)
                AnnoteView.RotateDocument(DocumentRotation.Rotate270)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' The annotation layer gets a different rotation value here than in the quarter-turn routines,
    ''' and the image turns by half a revolution.
    ''' </summary>
    Private Sub Rotate180()
        Try
            If AnnoteView.Image IsNot Nothing Then
                AnnoteView.Annotations.RotateDocument(CType(-1, DocumentRotation), AnnoteView.Annotations.CurrentLayer)
                AnnoteView.RotateDocument(DocumentRotation.Rotate180)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Each step divides the zoom by 0.9, so 1.0 becomes about 1.111. Turning off AutoZoom when
    ''' blnImageRestore is set keeps the viewer from resetting the manual zoom.
    ''' </summary>
    Private Sub ZoomIn()
        If AnnoteView.Image IsNot Nothing Then
            If blnImageRestore Then
                AnnoteView.AutoZoom = AutoZoomMode.None
            End If
            AnnoteView.Zoom = AnnoteView.Zoom / 0.9
        End If
    End Sub
    ''' <summary>
    ''' Each step multiplies the zoom by 0.9, so 1.0 becomes 0.9. One zoom-in followed by one
    ''' zoom-out returns to the starting value, apart from rounding.
    ''' </summary>
    Private Sub ZoomOut()
        If AnnoteView.Image IsNot Nothing Then
            If blnImageRestore Then
                AnnoteView.AutoZoom = AutoZoomMode.None
            End If
            AnnoteView.Zoom = AnnoteView.Zoom * 0.9
        End If
    End Sub
    ''' <summary>
    ''' Expects AllFIndex to still point at the saved file, because the hash removal and the "*"
    ''' marking both use that slot.
    ''' </summary>
    Private Sub AfterSave1(ByVal strFileName As String)
        Try
            ' Deletes every file in the "temp" subfolder whose name without extension matches the
            ' saved file, ignoring case; saving doc1.tif removes temp\doc1.png and temp\DOC1.xml
            ' alike. If the temp folder is absent there is nothing to delete, and the marking
            ' steps still run.
            Dim objtDir As DirectoryInfo = New DirectoryInfo(IO.Path.GetDirectoryName(strFileName) & "\temp")
            If objtDir.Exists Then
                For Each ftFil As System.IO.FileInfo In objtDir.GetFiles("*.*")
                    If IO.Path.GetFileNameWithoutExtension(ftFil.Name).ToLower.Equals(IO.Path.GetFileNameWithoutExtension(strFileName).ToLower) Then
                        System.IO.File.Delete(ftFil.FullName)
                    End If
                Next
            End If
            ' Clears the objProHash entries for the current file, which are keyed by its batch
            ' file name, so they are not counted again.
            objProHash.RemoveFromHash(BatchFileName(arryAllF(AllFIndex)))
            'Replace Masked File to list box 
            arryAllF.SetValue("*", AllFIndex)
            ' Adds one star per saved file to lstStarCount; ResetTssl compares this item count
            ' with intTotalFiles.
            lstStarCount.Items.Add("*")
            Dim intStarCount As Integer = 0
            Dim intTempFile As Integer = 0
            ' Counts the "*" slots. Example: with three files, the third save makes the count 3,
            ' which equals Length, and the open and select controls are enabled again.
            For intTempFile = 0 To arryAllF.Length - 1
                If arryAllF(intTempFile) = "*" Then
                    intStarCount = intStarCount + 1
                End If
            Next

            If intStarCount = arryAllF.Length Then
                pcOpen.Enabled = True
                pcSelectFile.Enabled = True
                pcSelect.Enabled = True
            End If
        Catch ex As System.AccessViolationException
            MessageBox.Show("This is  hardware related exception,pls stop the application and start again. ", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ErrorLog(ex, "AfterSave1")

        End Try
    End Sub
    ''' <summary>
    ''' Runs after AfterSave1. It shows the viewer again, refreshes the pending-queue count, then
    ''' chooses the next document from the "current/total" text in tsslTIFFNoD.
    ''' </summary>
    Private Sub AfterSave2()
        Try
            Dim intCount As Integer
            objUISelcted = Nothing
            AnnoteView.Visible = True
            EnableVerifyControls()
            ' Only queued paths that still exist on disk are counted, so files removed elsewhere
            ' drop out of the badge and tooltip.
            If objPendingFiles IsNot Nothing Then
                For Each strQueFiles As String In objPendingFiles
                    If System.IO.File.Exists(strQueFiles) Then
                        intCount = intCount + 1
                    End If
                Next
                lblQueue.Text = intCount
                ttTips.SetToolTip(pcPending, "Click to do Pending Verifications checks(" & intCount.ToString() & ")")
            End If
            If tsslTIFFNoD.Text <> "" Then
                ' Example: "1/5" moves forward. "3/5" moves back while some entry is not yet "*",
                ' and otherwise resets the status bar and re-enables selection. If the text has no
                ' "/", indexing strTemp(1) throws and the empty Catch ends the method quietly.
                Dim strTemp() As String = tsslTIFFNoD.Text.Split("/")
                If Int32.Parse(strTemp(0)) = 1 Then
                    Move2NextDoc()
                Else
                    If Int32.Parse(strTemp(0)) <= Int32.Parse(strTemp(1)) Then
                        If arryAllF.Length <> udfGethtStarCount() Then
                            Move2PrevDoc()
                        Else
                            ResetTssl()
                            pcSelect.Enabled = True
                            pcSelectFile.Enabled = True
                        End If
                    Else
                        Move2NextDoc()
                    End If
                End If
            End If
        Catch ex As System.AccessViolationException
            MessageBox.Show("This is  hardware related exception,pls stop the application and start again. ", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception


        End Try
    End Sub
    Private Sub WrongDir()
    End Sub
    ''' <summary>
    ''' Sets the counters back to "0/0" and clears the name fields. The counter labels are hidden
    ''' only once every file counted in intTotalFiles has a star in lstStarCount.
    ''' </summary>
    Private Sub ResetTssl()
        tsslTIFFNoD.Text = "0/0"
        tsslBatchNameD.Text = ""
        tsslPageNoD.Text = "0/0"
        tsslTIFFNameD.Text = ""
        tsslMultiOrNot.Text = ""
        tslExtra.Text = ""
        If intTotalFiles = lstStarCount.Items.Count Then
            tsslTIFFNo.Visible = False
            tsslTIFFNoD.Visible = False
            tsslPageNoD.Visible = False
            tsslPageNo.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the work list from one folder. It drops any file whose name contains "masked", counts
    ''' files that already have a .masked.tif or .masked.pdf sibling instead of listing them, and
    ''' keeps only .tif, .tiff and .pdf. Example: a.tif, a.masked.tif and b.pdf give {b.pdf} plus
    ''' one notice. On an exception, the entries added so far are returned.
    ''' </summary>
    Private Function GetSortedList(ByVal strPath As String) As ArrayList
        GetSortedList = New ArrayList
        Dim intMaskedCount As Integer = 0
        Try
            Dim DI As DirectoryInfo = New DirectoryInfo(strPath)
            Dim objTiffFileList As New List(Of System.IO.FileInfo)
            Dim objPDFFileList As New List(Of System.IO.FileInfo)
            Dim FIL As FileInfo
            For Each FIL In DI.GetFiles("*.*")
                If Not IO.Path.GetFileName(FIL.Name).ToLower.Contains("masked") Then
                    Dim strPathNameTemp As String = IO.Path.GetDirectoryName(FIL.FullName) & "\" & IO.Path.GetFileNameWithoutExtension(FIL.Name)
                    ' A single notice covers all already-masked files, no matter how many were
                    ' found.
                    If System.IO.File.Exists(strPathNameTemp & ".masked.tif") Or System.IO.File.Exists(strPathNameTemp & ".masked.pdf") Then
                        intMaskedCount = intMaskedCount + 1
                    Else
                        If FIL.Extension.ToLower.Equals(".tif") Or FIL.Extension.ToLower.Equals(".tiff") Then
                            objTiffFileList.Add(FIL)
                        ElseIf FIL.Extension.ToLower.Equals(".pdf") Then
                            objPDFFileList.Add(FIL)
                        End If
                    End If
                End If
            Next
            If intMaskedCount <> 0 Then
                MessageBox.Show("There are some files which are alread Masked. They will not be processed", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Dim arryFilTif() As System.IO.FileInfo = SortFiles(objTiffFileList.ToArray)
            Dim arryFilPdf() As System.IO.FileInfo = SortFiles(objPDFFileList.ToArray)
            Dim tmpFI As System.IO.FileInfo
            Dim tmpFP As System.IO.FileInfo
            objTiffFileList.Clear()
            ' All TIFF paths go in before any PDF path, and each group is in SortFiles order.
            For Each tmpFI In arryFilTif
                GetSortedList.Add(tmpFI.FullName)
            Next
            For Each tmpFP In arryFilPdf
                GetSortedList.Add(tmpFP.FullName)
            Next
            If arryFilTif.Length > 0 Then
                Array.Clear(arryFilTif, 0, arryFilTif.Length - 1)
            End If
            If arryFilPdf.Length > 0 Then
                Array.Clear(arryFilPdf, 0, arryFilPdf.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex, "GetSortedList")

        End Try
        Return GetSortedList
    End Function
    ''' <summary>
    ''' Applies the same filtering and ordering rules as the folder version, but to a list the
    ''' caller supplies, so files can come from several folders. Errors are logged under a separate
    ''' tag.
    ''' </summary>
    Private Function GetSortedList(ByVal lstFiles As List(Of System.IO.FileInfo)) As ArrayList
        GetSortedList = New ArrayList
        Dim intMaskedCount As Integer = 0
        Try
            Dim objTiffFileList As New List(Of System.IO.FileInfo)
            Dim objPDFFileList As New List(Of System.IO.FileInfo)
            Dim FIL As FileInfo
            For Each FIL In lstFiles
                If Not IO.Path.GetFileName(FIL.Name).ToLower.Contains("masked") Then
                    Dim strPathNameTemp As String = IO.Path.GetDirectoryName(FIL.FullName) & "\" & IO.Path.GetFileNameWithoutExtension(FIL.Name)
                    If System.IO.File.Exists(strPathNameTemp & ".masked.tif") Or System.IO.File.Exists(strPathNameTemp & ".masked.pdf") Then
                        intMaskedCount = intMaskedCount + 1
                    Else
                        If FIL.Extension.ToLower.Equals(".tif") Or FIL.Extension.ToLower.Equals(".tiff") Then
                            objTiffFileList.Add(FIL)
                        ElseIf FIL.Extension.ToLower.Equals(".pdf") Then
                            objPDFFileList.Add(FIL)
                        End If
                    End If
                End If
            Next
            If intMaskedCount <> 0 Then
                MessageBox.Show("There are some files which are alread Masked. They will not be processed", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Dim arryFilTif() As System.IO.FileInfo = SortFiles(objTiffFileList.ToArray)
            Dim arryFilPdf() As System.IO.FileInfo = SortFiles(objPDFFileList.ToArray)
            Dim tmpFI As System.IO.FileInfo
            Dim tmpFP As System.IO.FileInfo
            objTiffFileList.Clear()
            For Each tmpFI In arryFilTif
                GetSortedList.Add(tmpFI.FullName)
            Next
            For Each tmpFP In arryFilPdf
                GetSortedList.Add(tmpFP.FullName)
            Next
            If arryFilTif.Length > 0 Then
                Array.Clear(arryFilTif, 0, arryFilTif.Length - 1)
            End If
            If arryFilPdf.Length > 0 Then
                Array.Clear(arryFilPdf, 0, arryFilPdf.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex, "GetSortedList2")
        End Try
        Return GetSortedList
    End Function
    ''' <summary>
    ''' In mode 0 it looks only at the page currently shown and returns 1 if that page has an entry
    ''' at or below intConfidLevel, otherwise 0. In mode 1 it scans pages from 1 upward and returns
    ''' the 1-based number of the first such page, or -1 if there is none.
    ''' </summary>
    Private Function GetSuspectCount(ByVal strFileName As String, ByVal intMode As Integer) As Integer
        '0 For Per Page count
        '1 For Firsts page with suspect( Either PDF or TIFF) 
        Dim intFirstPageWithSuspect As Integer = -1
        Dim intTempPerDocSuspect As Integer = 0
        Try
            If intMode = 0 Then
                'For Pagewise
                Dim intCurrentPageNo As Integer = AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1
                ' Keys take the form "*page*" followed by the batch file name with every backslash
                ' replaced by "*". Each stored entry is fetched by prefixing its index, 0 to count
                ' - 1, to that key.
                Dim strkeyTIFF As String = "*" & intCurrentPageNo.ToString & "*" & BatchFileName(strFileName).Replace("\", "*")
                Dim intTempHashCountTIFF As Integer = objProHash.GetHashCount(strkeyTIFF, False)
                Dim strTempCoordiesTIFF As String
                For intTempTiffIndex As Integer = 0 To intTempHashCountTIFF - 1
                    strTempCoordiesTIFF = objProHash.GetCoordies(intTempTiffIndex.ToString() & strkeyTIFF)
                    If strTempCoordiesTIFF.Length > 0 Then
                        ' The coordinate string is "*"-separated, and field 4 is the confidence.
                        ' Example: with intConfidLevel 80, a field of "75" marks the page as a
                        ' suspect, while "85" does not.
                        Dim strCoordiesTIFF() As String = strTempCoordiesTIFF.Split("*")
                        If strCoordiesTIFF.Length >= 5 Then
                            If IsNumeric(strCoordiesTIFF(4)) Then
                                If Convert.ToInt32(strCoordiesTIFF(4)) <= intConfidLevel Then
                                    intTempPerDocSuspect = intTempPerDocSuspect + 1
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                    If intTempPerDocSuspect > 0 Then
                        Exit For
                    End If
                Next
                'End of Pagewise
            Else
                'For Paperwise
                For intCurrentPageNo As Integer = 1 To AnnoteView.Images.Count
                    Dim strKey As String = "*" & intCurrentPageNo.ToString & "*" & BatchFileName(strFileName).Replace("\", "*")
                    Dim intTempHashCount As Integer = objProHash.GetHashCount(strKey, False)
                    Dim strTempCoordies As String
                    For intTempIndex As Integer = 0 To intTempHashCount - 1
                        strTempCoordies = objProHash.GetCoordies(intTempIndex.ToString() & strKey)
                        If strTempCoordies.Length > 0 Then
                            Dim strCoordies() As String = strTempCoordies.Split("*")
                            If strCoordies.Length >= 5 Then
                                If System.Convert.ToInt32(strCoordies(4)) <= intConfidLevel Then
                                    intTempPerDocSuspect = intTempPerDocSuspect + 1
                                    intFirstPageWithSuspect = intCurrentPageNo
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    If intTempPerDocSuspect > 0 Then
                        Exit For
                    End If
                Next
                'End of PaperWise
            End If

        Catch ex As Exception
            ' Errors are logged, and the default value for the mode is still returned: 0 or -1, or
            ' whatever was found before the failure.
            ErrorLog(ex, "")
        End Try
        If intMode = 0 Then
            Return intTempPerDocSuspect
        Else
            Return intFirstPageWithSuspect
        End If

    End Function
    ''' <summary>
    ''' Takes and returns a 0-based page index. It finds the first page from intCurPgNo onward that
    ''' has any objProHash entry, whatever its confidence. The key is built from the batch and TIFF
    ''' names shown in the status bar, and if no page matches it falls back to the last page.
    ''' </summary>
    Private Function GetFirstPageWithSuspect(ByVal intCurPgNo As Integer) As Integer
        Dim intkey As Integer
        Dim intTargetPage As Integer = AnnoteView.Images.Count - 1
        Dim intHashCount As Integer
        Dim strSearchKey As String
        Try
            For intkey = intCurPgNo To AnnoteView.Images.Count - 1

                ' Example: with 5 pages, a current index of 2 and no entries on pages 3 to 5, the
                ' loop ends with intkey at 5 and intTargetPage at 4, and the notice below is
                ' shown.
                strSearchKey = "*" & (intkey + 1).ToString & "*" & tsslBatchNameD.Text & "*" & tsslTIFFNameD.Text
                intHashCount = objProHash.GetHashCount(strSearchKey, False)
                If intHashCount > 0 Then
                    intTargetPage = intkey
                    Exit For
                End If
            Next
            ' After a loop that finds nothing, intkey ends at Images.Count, so this test tells "no
            ' suspect ahead" apart from a hit on the last page, which also leaves intTargetPage at
            ' Count - 1.
            If intTargetPage = AnnoteView.Images.Count - 1 And AnnoteView.Images.Count > 1 And intCurPgNo > 0 And intkey <> AnnoteView.Images.Count - 1 Then
                MessageBox.Show("There are no more suspects on the document.You'll be directly taken to the last page.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf intCurPgNo = 0 And intTargetPage = AnnoteView.Images.Count - 1 And intkey <> AnnoteView.Images.Count - 1 Then
                ' Starting from the first page with no entries at all stays on page 0 instead of
                ' jumping to the last page; a hit on the last page is kept.
                intTargetPage = 0
            End If
        Catch ex As Exception
            ErrorLog(ex, "")

        End Try
        Return intTargetPage
    End Function
    ''' <summary>
    ''' Appends the .pdf, .tif and .tiff files from the top level of one folder to the caller's
    ''' list. Subfolders are not searched. An exception keeps whatever was added before it and is
    ''' not reported.
    ''' </summary>
    Private Sub GetFiles(ByRef objFileList As List(Of System.IO.FileInfo), ByVal strPath As String)
        Try
            Dim DI As DirectoryInfo = New DirectoryInfo(strPath)
            Dim FIL As FileInfo
            For Each FIL In DI.GetFiles("*.*")
                If FIL.Extension.ToLower.Equals(".pdf") Or FIL.Extension.ToLower.Equals(".tif") Or FIL.Extension.ToLower.Equals(".tiff") Then
                    objFileList.Add(FIL)
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Turns user-selected paths into FileInfo objects and returns their paths with TIFFs first and
    ''' PDFs second, each group in SortFiles order. Other extensions are dropped. Unlike
    ''' GetSortedList, it applies no "masked" filtering.
    ''' </summary>
    Private Function SortSelectedFiles(ByVal objSelFiles As ArrayList) As ArrayList
        SortSelectedFiles = New ArrayList
        Try
            Dim objPDFFileList As New List(Of System.IO.FileInfo)
            Dim objTiffFileList As New List(Of System.IO.FileInfo)
            For Each strObjVr As String In objSelFiles
                If Path.GetExtension(strObjVr).ToLower = ".tif" Or Path.GetExtension(strObjVr).ToLower = ".tiff" Then
                    objTiffFileList.Add(New System.IO.FileInfo(strObjVr))
                ElseIf Path.GetExtension(strObjVr).ToLower = ".pdf" Then
                    objPDFFileList.Add(New System.IO.FileInfo(strObjVr))
                End If
            Next
            Dim arryFilTif() As System.IO.FileInfo = SortFiles(objTiffFileList.ToArray)
            Dim arryFilPdf() As System.IO.FileInfo = SortFiles(objPDFFileList.ToArray)
            Dim tmpFI As System.IO.FileInfo
            Dim tmpFP As System.IO.FileInfo
            For Each tmpFI In arryFilTif
                SortSelectedFiles.Add(tmpFI.FullName)
            Next
            For Each tmpFP In arryFilPdf
                SortSelectedFiles.Add(tmpFP.FullName)
            Next
            objPDFFileList.Clear()
            objTiffFileList.Clear()
            objPDFFileList = Nothing
            objTiffFileList = Nothing
            If arryFilTif.Length > 0 Then
                Array.Clear(arryFilTif, 0, arryFilTif.Length - 1)
            End If
            If arryFilPdf.Length > 0 Then
                Array.Clear(arryFilPdf, 0, arryFilPdf.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex, "SortSelectedFiles")
        End Try
    End Function
    ''' <summary>
    ''' Sorts the array in place by file size in bytes (FileInfo.Length), smallest first, and
    ''' returns the same array. Example: sizes {300, 100, 200} become {100, 300, 200} on the first
    ''' pass and {100, 200, 300} on the second. Equal sizes are never swapped.
    ''' </summary>
    Private Function SortFiles(ByRef objFiInfo() As System.IO.FileInfo) As System.IO.FileInfo()
        Try
            For i As Integer = 0 To objFiInfo.Length - 1
                For j As Integer = i + 1 To objFiInfo.Length - 1
                    ' Reading Length needs the file to exist; a missing file raises an exception,
                    ' which is logged, and the partly sorted array is returned.
                    If objFiInfo(i).Length > objFiInfo(j).Length Then
                        Dim temp As System.IO.FileInfo = objFiInfo(i)
                        objFiInfo(i) = objFiInfo(j)
                        objFiInfo(j) = temp
                    End If
                Next
            Next
        Catch ex As Exception
            ErrorLog(ex, "SortFiles")
        End Try
        Return objFiInfo
    End Function
    ''' <summary>
    ''' Finds the working folder through the CCHWINFX registry key under the current user's Software
    ''' key. It reads CTX.INI from that key's "dir" value and takes the wfxwork entry from the
    ''' [paths] section, then appends "\outsourc\images\" and strYear. Without the key, strTempPath
    ''' is set to "".
    ''' </summary>
    Private Sub GetPath()
        Dim blnInPathsSection As Boolean
        Try
            Dim objParentKey As Microsoft.Win32.RegistryKey
            objParentKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", False)
            If objParentKey.OpenSubKey("CCHWINFX") Is Nothing Then
                strTempPath = ""
            Else

                Dim strfilePath As String
                strfilePath = objParentKey.OpenSubKey("CCHWINFX").GetValue("dir").ToString & "\CTX.INI"
                Dim objFileStream As IO.StreamReader
                objFileStream = New IO.StreamReader(strfilePath)
                Do While Not objFileStream.EndOfStream
                    Dim strLine As String = objFileStream.ReadLine()
                    ' The section header is matched regardless of case, but "wfxwork" is matched
                    ' as written. The value is lowercased before the "wfxwork=" prefix is removed.
                    If strLine.ToLower.Equals("[paths]") Then
                        blnInPathsSection = True
                    ElseIf blnInPathsSection Then
                        If strLine.Contains("wfxwork") Then
                            ' Only the first wfxwork line after [paths] is used, and reading stops
                            ' there.
                            strTempPath = strLine.ToLower.Replace("wfxwork=", "")
                            Exit Do
                        End If
                    End If
                Loop
                objFileStream.Close()
                ' If no wfxwork line is found, the suffix is appended to the value strTempPath
                ' already held. A missing folder only triggers a warning and does not stop the
                ' method.
                strTempPath = strTempPath & "\outsourc\images\" & strYear
                If System.IO.Directory.Exists(strTempPath) = False Then
                    MessageBox.Show("Directory " & strTempPath & " does not exists", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            End If
        Catch ex As Exception
            ErrorLog(ex, "getPath")
        End Try
    End Sub
End Class
