' Converts the PDF and TIFF documents in the checked subdirectories into per-document temp files,
' suspect-word hash entries and XML, and lets the viewer step through suspects and pages.
' CreateSubDirectiries collects and sorts the files and passes them to ProcessPdfTiff.
' ProcessPdfTiff cleans each batch's hidden temp folder, skips documents that are already masked
' or already have XML, queues an MTWorker for each of the rest and starts an MTManager. TIFF2PRO
' takes one processed .tif: it fills objProHash through LoadBatchPro and FillHashTable, writes the
' XML and appends the file to arryAllF, which the navigation methods read through AllFIndex. The
' methods share arrMTWorker/mtWorkerIndex, arryAllF/AddFIndex/Load1stFile, objProHash and
' objUISelcted.
Option Strict Off
Option Explicit On

Imports iQDataProvider
Imports IMaskAutozone
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Threading
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports Atalasoft.Annotate.UI


Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    Public WithEvents LblDiplayInputFiles As System.Windows.Forms.Label
    Public WithEvents LblDiplayOutputFiles As System.Windows.Forms.Label

#Region "Generate Pro Files in batch"

    ''' <summary>
    ''' Resets the status and queue state, gathers files from every checked subdirectory under
    ''' strSelectedPath, sorts them and hands the list to ProcessPdfTiff. Any exception is only
    ''' logged.
    ''' </summary>
    Private Sub CreateSubDirectiries()
        Dim arrPro2GEN As New ArrayList
        Try
            rtbStatus.Clear()
            lstStarCount.Items.Clear()
            SetConfid()
            blnLoad = True 'TO load the tiff files to PRO files after certain time ------ 
            'just to minimise the timing ( When we load the first file through thread it take average of 6-7 sec to laod the first file.
            ' to get rid of this time intervial untill the second file starts processung.
            CreateSSNLog()
            ' Shrinks the worker array to one slot at index 0. ProcessPdfTiff fills it from that
            ' index and grows it one slot per queued file.
            mtWorkerIndex = 0
            ReDim Preserve arrMTWorker(mtWorkerIndex)
            LblDiplayInputFiles.Text = ""
            LblDiplayOutputFiles.Text = ""
            ' A queue count of 0 means nothing is pending, so the document list and its indexes
            ' start over. Otherwise arryAllF and AddFIndex are kept, so this batch appends after
            ' the queued files. Text that is not numeric throws, and the Catch logs it.
            If Convert.ToInt32(lblQueue.Text) = 0 Then 'to avoide to the recently added image if add files to queue is active
                ReDim Preserve arryAllF(-1)
                AddFIndex = 0
                AllFIndex = 0
                ' A new list loads its own first document.
                Load1stFile = True
                bFirstXmlGenerated = False
            End If
            LblDiplayOutputFiles.Text = "0"
            Dim lstAllFiles As New List(Of System.IO.FileInfo)
            Dim intCtr As Integer
            For intCtr = 0 To chkSubDirListBox.CheckedItems.Count - 1
                GetFiles(lstAllFiles, strSelectedPath & "\" & Me.chkSubDirListBox.CheckedItems(intCtr).ToString) ' To get the files sorted to add.
                ' SelectedDirectories is appended to here and is not cleared in this method, so
                ' ProcessPdfTiff visits every entry it holds.
                SelectedDirectories.Add(strSelectedPath + "\" + chkSubDirListBox.CheckedItems(intCtr).ToString)
            Next

            arrPro2GEN = GetSortedList(lstAllFiles) 'to get the files sorted to add.
            If chkGenPROBatch.Checked = True Then
                MessageBox.Show("Generating pro in batch mode will take some time. Please check the application after sometime.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            If arrPro2GEN.Count > 0 Then
                Dim objProcesingfile As New FileInfo(arrPro2GEN(0).ToString)
                ' FileInfo.Length counts bytes. Only the first file in sorted order is checked.
                If objProcesingfile.Length > 250 Then
                    lblFileSize.Text = "This file size is large. it will take some time to process. Please Wait!!"
                End If
                ProcessPdfTiff(arrPro2GEN) ' To create the Pro files.

                arrPro2GEN.Clear()


            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs in three phases: it updates the status bar, tidies the temp folder of each selected
    ''' directory, then registers one MTWorker per file that still needs work. It either exits when
    ''' every file is already handled or starts MTManager with the number of workers queued.
    ''' </summary>
    Public Sub ProcessPdfTiff(ByVal arryDirFiles As ArrayList)
        Dim intFilesExists As Integer
        Dim intFilesAdded As Integer
        Dim arrBatchDetails As String
        Dim strBatch As String = Nothing
        Try
            tsslBatchName.Text = "Batch Name:"
            tsslBatchName.Font = New Font(tsslBatchName.Font.FontFamily, tsslBatchName.Font.Size, FontStyle.Regular)
            tsslBatchName.Spring = False
            tsslBatchName.Visible = True
            tsslTIFFName.Visible = True
            If arryDirFiles.Count > 0 Then
                ' The batch name shown is the name of the first file's parent folder, and
                ' intTotalFiles counts every file passed in, including ones later skipped.
                tsslBatchNameD.Text = IO.Path.GetFileName(IO.Path.GetDirectoryName(arryDirFiles(0)))
                tsslTIFFNameD.Text = IO.Path.GetFileName(arryDirFiles(0))
                intTotalFiles = arryDirFiles.Count
            End If
            For intFileIndex As Integer = 0 To SelectedDirectories.Count - 1
                strBatch = SelectedDirectories(intFileIndex)
                Dim strTempPath As String = strBatch & "\" & "temp\"
                If Not Directory.Exists(strTempPath) Then
                    Directory.CreateDirectory(strTempPath)
                    Dim objInfo As DirectoryInfo = New DirectoryInfo(strBatch & "\temp")
                    objInfo.Attributes = FileAttributes.Hidden
                Else
                    'Delete the Extra files and keep the Processing files ,ignore the xml and pro files - START

                    Dim arrTempFiles() As String = Directory.GetFiles(strTempPath)
                    ' Cleanup rule: a temp file survives if its upper-cased path contains the base
                    ' name of some .xml in the folder, and every other file is deleted. Example:
                    ' with A.xml, A.tif and B.tif, A.xml and A.tif stay and B.tif is deleted. The
                    ' test is a substring match on the whole path, so a short base name can also
                    ' match text in the folder part.
                    Dim arrXmlFiles() As String = IO.Directory.GetFiles(strTempPath, "*.xml")
                    Dim objXmlInfo As System.IO.FileInfo
                    Dim strXmlBaseName As String
                    Dim intFile As Integer

                    For i As Integer = 0 To arrXmlFiles.Length - 1
                        objXmlInfo = New System.IO.FileInfo(arrXmlFiles(i))
                        strXmlBaseName = objXmlInfo.Name.Replace(objXmlInfo.Extension, "").ToUpper
                        For j As Integer = 0 To arrTempFiles.Length - 1
                            If arrTempFiles(j).ToUpper.Contains(strXmlBaseName) Then
                                arrTempFiles(j) = ""
                            End If
                        Next
                    Next

                    For intFile = 0 To arrTempFiles.Length - 1
                        If arrTempFiles(intFile) <> "" Then
                            File.Delete(arrTempFiles(intFile))
                        End If
                    Next

                    'Delete the Extra files and keep the Processing files ,ignore the xml and pro files - END

                End If

            Next

            If chkGenPROBatch.Checked Then
                GenerateProFiles(arryDirFiles)
            End If

            For Each strBatch In arryDirFiles
                ' Lower-casing only the extension lets .PDF and .TIF pass the EndsWith tests.
                ' strBatch is reused here as the loop variable.
                strBatch = IO.Path.ChangeExtension(strBatch, IO.Path.GetExtension(strBatch).ToLower)
                If strBatch.EndsWith(".pdf") Or strBatch.EndsWith(".tif") Or strBatch.EndsWith(".tiff") Then

                    'If process started from Calibrate mode, when processed in batch should not overwrite the files again. So skipping them and directly deleting again from list.

                    If File.Exists(Path.GetDirectoryName(strBatch) + ".Masked." & IO.Path.GetFileNameWithoutExtension(strBatch) + ".tif") Or File.Exists(Path.GetDirectoryName(strBatch) + ".Masked." & IO.Path.GetFileNameWithoutExtension(strBatch) + ".pdf") Then
                        intInMasked += 1
                        intFilesExists += 1
                        Continue For
                    Else
                        ' When the temp folder has to be created at this point, the file gets no
                        ' worker on this pass. The earlier loop creates it for each selected
                        ' directory.
                        Dim strTempPath As String = Path.GetDirectoryName(strBatch) & "\temp\"
                        If Not Directory.Exists(strTempPath) Then
                            Directory.CreateDirectory(strTempPath)
                            Dim objInfo As DirectoryInfo = New DirectoryInfo(Path.GetDirectoryName(strBatch) & "\temp")
                            objInfo.Attributes = FileAttributes.Hidden
                        Else
                            ' An existing <name>.xml in temp marks the document as converted. A
                            ' worker is still registered, with bFileExixts set, and the file
                            ' counts toward intFilesAdded so the all-done test below can pass.
                            If File.Exists(strTempPath & "\" & IO.Path.GetFileNameWithoutExtension(strBatch) & ".xml") Then
                                intInTemp += 1
                                intFilesAdded += 1
                                bFileExixts = True
                                Dim objExistingWorker As New MTWorker(mtWorkerIndex)
                                objExistingWorker.FilePath = strBatch
                                objExistingWorker.TempFilePath = strTempPath
                                ReDim Preserve arrMTWorker(mtWorkerIndex)
                                arrMTWorker.SetValue(objExistingWorker, mtWorkerIndex)

                                mtWorkerIndex = mtWorkerIndex + 1

                                Continue For
                            End If
                            'ID6415 -  All processed in batch will be saved as .tif, not as .xml
                            strF2Process = strTempPath & "\" & IO.Path.GetFileNameWithoutExtension(strBatch) & ".tif"
                            BulidSSNLog(IO.Path.GetFileName(BatchIPFile(strBatch)))
                            Dim objNewworker As New MTWorker(mtWorkerIndex)
                            objNewworker.FilePath = strBatch
                            objNewworker.TempFilePath = strTempPath
                            ' ReDim Preserve grows the array to exactly mtWorkerIndex. After the
                            ' increment, mtWorkerIndex equals the number of workers queued, and
                            ' that number is passed to MTManager.
                            ReDim Preserve arrMTWorker(mtWorkerIndex)
                            arrMTWorker.SetValue(objNewworker, mtWorkerIndex)
                            mtWorkerIndex = mtWorkerIndex + 1
                        End If
                    End If
                End If
                ' Every iteration that reaches here starts IMask Support.exe from the application
                ' folder. That includes new workers, files whose temp folder was just created, and
                ' files with other extensions. Close only releases the handle; it does not end the
                ' process.
                Dim objProcess As New System.Diagnostics.Process()
                objProcess.EnableRaisingEvents = False
                objProcess.StartInfo.FileName = Application.StartupPath & "\" & "IMask Support.exe"
                objProcess.Start()
                objProcess.Close()
            Next

            ' Example: 3 files, 1 already masked and 2 with XML, gives 1 + 2 = 3, so the method
            ' exits without starting MTManager.
            If arryDirFiles.Count > 0 And arryDirFiles.Count = (intFilesExists + intFilesAdded) Then
                arrBatchDetails = BatchName(arryDirFiles(0).ToString)

                Exit Sub

            End If
            ' The queued workers convert their documents on a background thread.
            LM = New MTManager(Me, mtWorkerIndex)
            LM.Start()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' When blnLNR is False, produces Lnr.tif in the file's folder. It copies Deskew.tif when
    ''' deskew is on and that file exists, and otherwise the file itself. File.Copy does not
    ''' overwrite, so an existing Lnr.tif throws to the caller because there is no Try here. When
    ''' blnLNR is True nothing happens.
    ''' </summary>
    Public Sub LNR(ByVal FilePath As String, ByVal blnLNR As Boolean)
        If blnLNR Then
        Else
            If isDeskew = False Then
                File.Copy(FilePath, FilePath.Substring(0, FilePath.LastIndexOf("\")) + "\Lnr.tif")
            Else
                If File.Exists(FilePath.Substring(0, FilePath.LastIndexOf("\")) + "\Deskew.tif") Then
                    File.Copy(FilePath.Substring(0, FilePath.LastIndexOf("\")) + "\Deskew.tif", FilePath.Substring(0, FilePath.LastIndexOf("\")) + "\Lnr.tif")
                Else
                    File.Copy(FilePath, FilePath.Substring(0, FilePath.LastIndexOf("\")) + "\Lnr.tif")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' filepath is untyped, so its string calls are late-bound. The .pro beside the .tif feeds the
    ''' hash table first, and GenerateXml then writes that table out.
    ''' </summary>
    Public Sub TIFF2PRO(ByVal filepath)
        LoadBatchPro(filepath.Replace(".tif", ".pro"))
        GenerateXml(filepath)
        ' Only the first file after a reset goes to index 0 without an increment. Example: after a
        ' reset, A lands at 0 and is loaded into the viewer, then B increments AddFIndex and lands
        ' at 1.
        If Load1stFile = False Then AddFIndex = AddFIndex + 1
        ReDim Preserve arryAllF(AddFIndex)
        arryAllF.SetValue(filepath, AddFIndex)
        ' Logs, in field 4, how many hash entries carry this document's BatchFile name.
        UpdateSSNLog(BatchFile(filepath.Replace(Path.GetExtension(filepath), strFileType)), objProHash.GetHashCount("*" & BatchFile(filepath), False).ToString, 4)

        ' LoadFirstFile runs only after the file is stored in arryAllF, so the viewer finds it
        ' there.
        If Load1stFile = True Then
            Load1stFile = False
            LoadFirstFile()

        End If
    End Sub

    ''' <summary>
    ''' Opens the .tif in a viewer that is used only to count its pages. If a .pro exists, it loads
    ''' it, gets suspect formats once for the whole document and stores them page by page. Without a
    ''' .pro, nothing is added to the hash.
    ''' </summary>
    Public Sub LoadBatchPro(ByVal strProFile As String)
        Dim AnnoteViewerBatch As New Atalasoft.Annotate.UI.AnnotateViewer
        Dim objFilLHash As New Autozone
        Try
            AnnoteViewerBatch.Open(strProFile.Replace(IO.Path.GetExtension(strProFile), ".tif"))
            objPro = New ClsCNC
            If File.Exists(strProFile.Replace(IO.Path.GetExtension(strProFile), ".pro")) Then
                objPro.LoadPROFile(strProFile.Replace(IO.Path.GetExtension(strProFile), ".pro"), False, "OCR") ' load pro file on page 0
                Dim ctr, intPagecount As Integer
                Dim objMetaData As New clsCncMetaData

                Dim objGetSSN As New clsStruct.RetStructF3 ' Holds IMask function "Getcurrentpagewordcoords Return values
                intPagecount = AnnoteViewerBatch.Images.Count
                ' Logs the page count in field 3.
                UpdateSSNLog(BatchFile(strProFile.Replace(IO.Path.GetExtension(strProFile), strFileType)), intPagecount, 3)
                objMetaData = objPro.GetMetaData(2) 'To read the metadata on call function
                objFilLHash.CNC = objPro 'Copy the object of pro file to object filhash
                ' The selected data kinds go packed from index 0 and the country picks the
                ' threshold, as clsThreadConversion.LoadBatchPro passes them.
                Dim strFields(9) As String
                ' Example: only blnSSN and blnEmailId set gives {"1","7"} followed by eight
                ' Nothing slots. The nine flags always fit in the ten slots.
                Call (New String() {If(blnSSN, "1", Nothing), If(blnFID, "2", Nothing), If(blnNamNAdd, "8", Nothing), If(blnAgeNDOB, "9", Nothing), If(blnCredit, "10", Nothing), If(blnEmailId, "7", Nothing), If(blnTelephone, "5", Nothing), If(blnZip, "4", Nothing), If(blnWebsite, "6", Nothing)}).Where(Function(s) s IsNot Nothing).ToArray().CopyTo(strFields, 0)
                objGetSSN = objFilLHash.GetSuspectFormats(strFields, If(blnCountry, "001", "044"))

                ' Pages are counted from 1 here, which matches the PageNo values FillHashTable
                ' compares against.
                For ctr = 1 To intPagecount   'refer each page in pro and reads ssn masked info and save in hash table
                    FillHashTable(objGetSSN, ctr, Path.ChangeExtension(strProFile, ".tif"))
                    'save hash table Key and objGetSSnginoformartion

                Next
            End If
        Catch ex As Exception
            ErrorLog(ex)
        Finally 'flush out all memory
            ' The throwaway viewer is disposed even when loading fails.
            AnnoteViewerBatch.Dispose()
            objFilLHash = Nothing
        End Try
    End Sub

    Private Sub LoadTiffNotProDir(ByVal strF2Process As String, ByVal intCurrentPage As Integer)
        'this function have been replaced by LOADTIFNOTPRO  ID5609
    End Sub

    ''' <summary>
    ''' Adds one objProHash entry for each suspect word on the given page. The key is
    ''' "n*page*BatchFile(tif)", where n counts matching words on that page from 0. The value is
    ''' "left*top*right*bottom*confidence*word". Example: two words on page 2 of X give keys "0*2*X"
    ''' and "1*2*X". It is called once per page, so it scans the whole Words list each time.
    ''' </summary>
    Public Sub FillHashTable(ByVal objGetSSN As clsStruct.RetStructF3, ByVal intCurrentPage As Integer, ByVal strTifFile As String)
        Dim Ctr As Integer
        Dim strHashKey, strHashValue As String

        ' Holding objFillHash serializes writes to objProHash by every caller that locks the same
        ' object.
        SyncLock objFillHash
            Try
                strHashKey = Nothing
                strHashValue = Nothing
                Dim intPageWordIndex As Integer = 0
                ' Words are added only when the status is "S". ConfidenceLevelofSuspect is read at
                ' the same index as Words.
                If objGetSSN.Status = "S" Then
                    For Ctr = 0 To objGetSSN.Words.Count - 1
                        If intCurrentPage = objGetSSN.Words(Ctr).PageNo() Then
                            strHashKey = intPageWordIndex.ToString & "*" & intCurrentPage.ToString & "*" & BatchFile(strTifFile)
                            strHashValue = objGetSSN.Words(Ctr).Left.ToString & "*" & objGetSSN.Words(Ctr).Top.ToString & "*" & objGetSSN.Words(Ctr).Right.ToString & "*" & objGetSSN.Words(Ctr).Bottom.ToString & "*" & objGetSSN.ConfidenceLevelofSuspect(Ctr).ToString & "*" & objGetSSN.Words(Ctr).strWord.ToString
                            objProHash.SetProHashTable(strHashKey, strHashValue)
                            intPageWordIndex = intPageWordIndex + 1
                        End If
                    Next
                End If
            Catch ex As Exception
                ErrorLog(ex, "FillHashTable")
            End Try
        End SyncLock


    End Sub

    ''' <summary>
    ''' Accepts 11 characters in the form AAA?GG?SSSS, where both separators are the same character:
    ''' dash, space or dot. The area must be 1–728 or 750–772 and the group 1–99; the last four
    ''' digits are not checked. Example: "200-15-0000" passes, and "200-15.0000" fails. A
    ''' non-numeric area leaves intArea at 0, which fails. After a logged exception the function
    ''' returns False.
    ''' </summary>
    Private Function ValidateSSN(ByVal strSSN2Check As String) As Boolean
        Try
            Dim strSSN As String = strSSN2Check.Trim
            Dim intArea As Integer
            Dim intGroup As Integer
            Dim chrFirstDash As Char
            Dim chrLastDash As Char
            If strSSN.Length = 11 Then
                Dim CharSSN() As Char = strSSN.ToCharArray
                If IsNumeric(CharSSN(0)) And IsNumeric(CharSSN(1)) And IsNumeric(CharSSN(2)) Then intArea = CStr(CharSSN(0)) & CStr(CharSSN(1)) & CStr(CharSSN(2))
                If IsNumeric(CharSSN(4)) And IsNumeric(CharSSN(5)) Then intGroup = CStr(CharSSN(4)) & CStr(CharSSN(5))
                chrFirstDash = CharSSN(3)
                chrLastDash = CharSSN(6)
                'Account for all SSN numbers. -8/28/08
                If Not (intArea > 0 And intArea < 729 Or (intArea > 749 And intArea < 773)) Then Return False
                If Not (intGroup > 0 And intGroup < 100) Then Return False
                If (((chrFirstDash = "-") And (chrLastDash = "-")) Or ((chrFirstDash = " ") And (chrLastDash = " ")) Or ((chrFirstDash = ".") And (chrLastDash = "."))) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            ErrorLog(ex, "ValidateSSN")
        End Try
    End Function

    ''' <summary>
    ''' Writes this document's hash entries as a DataSet to the matching .xml and logs the time in
    ''' field 6. When the .tif lies in a batch's temp folder, this .xml is what ProcessPdfTiff and
    ''' its cleanup treat as a finished document.
    ''' </summary>
    Public Sub GenerateXml(ByVal strXmlFile As String)
        Try
            Dim objProHashXml As DataSet = objProHash.FillDataSet(BatchFile(strXmlFile))
            objProHashXml.WriteXml(strXmlFile.Replace(".tif", ".xml"))

            UpdateSSNLog(BatchFile(strXmlFile.Replace(IO.Path.GetExtension(strXmlFile), strFileType)), Now.ToLongTimeString, 6)
        Catch ex As Exception
            ErrorLog(ex, "GenerateXml")
        End Try
    End Sub

    Private Function SetSSNConfidence(ByVal SSN2C As String) As Integer

    End Function
#End Region


    ''' <summary>
    ''' FinishedCountingEventHandler writes this text box, so reporting a count aborts thread1 and
    ''' waits for it to end.
    ''' </summary>
    Private Sub txtFirethread_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirethread.TextChanged
        thread1.Abort()
        thread1.Join()
    End Sub
    Delegate Sub FinishedCountingCallback(ByVal Count As Integer)
    ''' <summary>
    ''' Invoke marshals the call to the UI thread and waits for it, then the same method runs again
    ''' on that thread to set the text.
    ''' </summary>
    Public Sub FinishedCountingEventHandler(ByVal Count As Integer)
        If txtFirethread.InvokeRequired Then
            Dim d As New FinishedCountingCallback(AddressOf FinishedCountingEventHandler)
            Me.Invoke(d, New Object() {Count})
        Else
            txtFirethread.Text = Count.ToString()
        End If
    End Sub

#Region "Navigation in viewer"
    ''' <summary>
    ''' Moves the selection to the next suspect rectangle on the page whose confidence is within
    ''' intConfidLevel. It marks the one left behind as reviewed, and at the end of the page it
    ''' moves to the next page. With no selection yet, it picks the first element and stays there if
    ''' that element passes the confidence test.
    ''' </summary>
    Private Sub GoToNextException()
        Try
            Dim intNewConfid As Integer
            If AnnoteView.Annotations.CurrentLayer.Items.Count > 0 Then
                If objUISelcted Is Nothing Then
                    Select1stElement()
                    If objUISelcted IsNot Nothing Then ' to check if still null
                        intNewConfid = objProHash.GetConfid(objUISelcted.UserName.ToString)
                        If intConfidLevel >= intNewConfid Then Exit Sub
                    End If
                End If
                If objUISelcted IsNot Nothing Then
                    If objUISelcted.UserName.Length = 0 Then Exit Sub
                    Dim strHashSearch(), strKey, strNameParts() As String
                    Dim strCurrentKey, strNextKey As String
                    Dim intCtr As Integer
                    ' Removes the leading word index to get the page/file part shared by the
                    ' page's keys. Example: "3*2*doc" becomes "*2*doc". A UserName with no "*"
                    ' leaves strKey as Nothing, so IndexOf throws and the Catch logs it.
                    strNameParts = objUISelcted.UserName.ToString().Split("*"c)
                    strKey = Nothing
                    strNextKey = Nothing
                    For intCtr = 0 To strNameParts.Length - 1
                        If intCtr <> 0 Then
                            strKey &= strNameParts(intCtr)
                            If intCtr < strNameParts.Length - 1 Then strKey &= "*"
                        End If
                    Next
                    If strKey.IndexOf("*") <> 0 Then strKey = "*" & strKey
                    objProHash.HashArray(strKey)
                    strHashSearch = objProHash.SortedArry
                    strCurrentKey = objUISelcted.UserName

                    ' Only the key directly after the current one is tried. If its confidence is
                    ' above intConfidLevel, strNextKey becomes empty, and that is handled like the end
                    ' of the page.
                    For intCtr = 0 To strHashSearch.Length - 1
                        If strHashSearch(intCtr).ToString = strCurrentKey Then
                            If intCtr + 1 <= strHashSearch.Length - 1 Then
                                strCurrentKey = strHashSearch(intCtr + 1).ToString
                                intNewConfid = objProHash.GetConfid(strCurrentKey)
                                If intConfidLevel >= intNewConfid Then ' to check the confidence level
                                    strNextKey = strHashSearch(intCtr + 1).ToString
                                    Exit For
                                Else
                                    strNextKey = ""
                                End If
                            End If

                        End If
                    Next

                    ' With no next key, the first pass marks the current rectangle khaki, saves
                    ' its value and leaves the loop. It moves on a page only when this is not the
                    ' last page, and clearing objUISelcted makes the next call start from that
                    ' page's first element.
                    For intCtr = 0 To AnnoteView.Annotations.CurrentLayer.Items.Count - 1 'below code uses both objUiselected and new itemidex to identify and compare the current selected object with index value if exists
                        If strNextKey Is Nothing Or strNextKey = "" Then ' in the last element in the hash sorted array
                            objUISelcted.Selected = False
                            Dim objNewSelect As Atalasoft.Annotate.UI.RectangleAnnotation = objUISelcted
                            objNewSelect.Translucent = True
                            objNewSelect.Fill.Color = Color.Khaki
                            SetHighConfVal_New(objNewSelect.UserName)
                            ' Set metaproperty
                            UpdateHashVal(objNewSelect.UserName)
                            If AnnoteView.Images.IndexOf(AnnoteView.Images.Current) < AnnoteView.Images.Count - 1 Then
                                ' blnException lets NextPage jump ahead to the next page that has
                                ' a suspect when cruise mode is on.
                                blnException = True
                                NextPage()
                                blnException = False
                                objUISelcted = Nothing
                                Exit Sub

                            Else
                                Exit Sub
                            End If

                        Else
                            If AnnoteView.Annotations.CurrentLayer.Items(intCtr).UserName = strNextKey Then 'select the next exception and color it
                                Dim objNewSelect As Atalasoft.Annotate.UI.RectangleAnnotation = objUISelcted
                                objNewSelect.Translucent = True
                                objNewSelect.Fill.Color = Color.Khaki
                                SetHighConfVal_New(objNewSelect.UserName)
                                UpdateHashVal(objNewSelect.UserName)
                                objUISelcted.Selected = False
                                AnnoteView.Annotations.CurrentLayer.Items(intCtr).Selected = True
                                objUISelcted = AnnoteView.Annotations.CurrentLayer.Items(intCtr)
                                Dim objselect As Atalasoft.Annotate.UI.RectangleAnnotation = objUISelcted
                                objselect.Translucent = True
                                objselect.Fill.Color = Color.LightSkyBlue  'set color for selected
                                ' Centres the new rectangle. Example: Left 400, zoom 0.5 and width
                                ' 800 give x = -400*0.5 + 400 = 200.
                                AnnoteView.ScrollPosition = New System.Drawing.Point(((-objUISelcted.Bounds.Left) * AnnoteView.Zoom + (AnnoteView.Width / 2)), ((-objUISelcted.Bounds.Top) * AnnoteView.Zoom + (AnnoteView.Height / 2)))
                                objselect = Nothing
                                AnnoteView.Refresh()
                            End If
                        End If
                    Next
                    Exit Sub
                End If

            Else 'If no SSN suspects on page , will go to next page
                ' An empty annotation layer means no suspects. Cruise mode moves on by itself, and
                ' otherwise the user is asked to check the page.
                If blnCruiseMode = True Then
                    blnException = True
                    NextPage()
                    blnException = False
                    Exit Sub
                End If
                MessageBox.Show("No exceptions on this page. Please verify this page carefully and then go to next page.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the next page of the current document arryAllF(AllFIndex). Page indexes here come from
    ''' Images.IndexOf and start at 0. On the last page it only shows a message.
    ''' </summary>
    Private Sub NextPage()
        Try
            If Not AnnoteView.Image Is Nothing Then
                objUISelcted = Nothing
                AnnoteView.ScrollPosition = New System.Drawing.Point(0, 0)
                If AnnoteView.Images.Count > 0 Then
                    If AnnoteView.Images.IndexOf(AnnoteView.Images.Current) < AnnoteView.Images.Count - 1 Then
                        If blnException = True And blnCruiseMode = True Then
                            LoadTiffNotPro(arryAllF(AllFIndex), GetFirstPageWithSuspect(AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1), "")
                        Else
                            LoadTiffNotPro(arryAllF(AllFIndex), AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1, "")
                        End If
                    ElseIf AnnoteView.Images.IndexOf(AnnoteView.Images.Current) = AnnoteView.Images.Count - 1 Then
                        MessageBox.Show("You are on last page of the document.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the previous page of the current document, or shows a message on page 0. There is no
    ''' Try here, so errors from LoadTiffNotPro reach the caller.
    ''' </summary>
    Private Sub PreviousPage()
        If Not AnnoteView.Image Is Nothing Then
            objUISelcted = Nothing
            If AnnoteView.Images.Count > 0 Then
                If AnnoteView.Images.IndexOf(AnnoteView.Images.Current) - 1 >= 0 Then
                    LoadTiffNotPro(arryAllF(AllFIndex), AnnoteView.Images.IndexOf(AnnoteView.Images.Current) - 1, "")
                ElseIf AnnoteView.Images.IndexOf(AnnoteView.Images.Current) = 0 Then
                    MessageBox.Show("You are on first page of the document.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub
#End Region


End Class
