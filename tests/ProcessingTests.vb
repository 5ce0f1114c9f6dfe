Imports System.IO
Imports Xunit

''' <summary>Select Batches, Select Files, Cancel and Pending Verifications on the main window.</summary>
Public Class ProcessingTests
    Private Shared Function SSNLogRows() As String()
        ' Single fails the test unless exactly one "SSNLog *.txt" file is beside the program.
        Dim strLog As String = Directory.GetFiles(Application.StartupPath, "SSNLog *.txt").Single
        ' Only lines at least 140 characters long are kept, and the first of them is dropped. That
        ' leaves one row per processed document, four for the batch run.
        Return File.ReadAllLines(strLog).Where(Function(l) l.Length >= 140).Skip(1).ToArray
    End Function

    Private Shared Function Viewer(ByVal frm As frmIMask_Head) As Atalasoft.Annotate.UI.AnnotateViewer
        Return frm.AnnoteView
    End Function

    ''' <summary>
    ''' Five documents sit in two batches. d already has a masked copy, so four are processed, while
    ''' b_notes.pdf shares b.pdf's name prefix.
    ''' </summary>
    <Fact>
    Public Sub SelectBatchesProcessesEveryDocumentLogsItAndOpensTheFirst()
        Dim strRoot As String = NewFolder("batches")
        Directory.CreateDirectory(strRoot & "/B1")
        Directory.CreateDirectory(strRoot & "/B2")
        MakeDocument(strRoot & "/B1/a.tif", "Social Security 123-45-6789")
        MakeDocument(strRoot & "/B1/b.pdf", "Page one", "SSN 234-56-7890")
        ' A smaller PDF named after b goes first, and b's page cleanup must keep its TIFF.
        MakeDocument(strRoot & "/B1/b_notes.pdf", "Note 321-54-9876")
        MakeDocument(strRoot & "/B2/c.tif", "Employee 345-67-8901")
        MakeDocument(strRoot & "/B2/d.tif", "Done 456-78-9012")
        ' The .masked.tif beside d marks it as done. d therefore gets no XML in temp and causes
        ' the already-masked message.
        File.Copy(strRoot & "/B2/d.tif", strRoot & "/B2/d.masked.tif")
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            ' The folder browser gets its path before it opens, and pressing OK leaves that path
            ' for pcOpen to read.
            CType(Field(frm, "Browser"), FolderBrowserDialog).SelectedPath = strRoot
            ' The handler must be armed before the click, because the dialog opens modally inside
            ' the click and test code does not run again until it closes.
            WhenDialogShownPress("OK")
            Click(Field(frm, "pcOpen"))
            Assert.Equal(New String() {"B1", "B2"}, frm.chkSubDirListBox.Items.Cast(Of String).OrderBy(Function(s) s).ToArray)
            frm.chkSelectAll.Checked = True
            Assert.Equal(2, frm.chkSubDirListBox.CheckedItems.Count)
            Click(frm.btnOK)
            ' Processing runs off the UI thread. WaitUntil pumps messages for up to 600 seconds
            ' until the completion flag is set and the viewer holds a page.
            Assert.True(WaitUntil(Function() bAllThreadCompleted AndAlso Viewer(frm).Image IsNot Nothing, 600))
            For Each strDoc As String In {"B1/temp/a", "B1/temp/b", "B1/temp/b_notes", "B2/temp/c"}
                For Each strExt As String In {".tif", ".pro", ".xml"}
                    Assert.True(File.Exists(strRoot & "/" & strDoc & strExt), strDoc & strExt)
                Next
            Next
            Assert.False(File.Exists(strRoot & "/B2/temp/d.xml"))
            Assert.Equal("4", frm.LblDiplayOutputFiles.Text)
            Dim rows() As String = SSNLogRows()
            Assert.Equal(4, rows.Length)
            ' Each row is cut into 20-character columns. The column at 60 must be 1 on every row,
            ' the columns at 80 and 100 hold times such as 0:03, and the status starts at 120.
            For Each strRow As String In rows
                Assert.Equal("1", strRow.Substring(60, 20).Trim)
                Assert.Matches("\d+:\d\d", strRow.Substring(80, 20))
                Assert.Matches("\d+:\d\d", strRow.Substring(100, 20))
                Assert.Equal("Completed", strRow.Substring(120).Trim)
            Next
            ' b.pdf, the only two-page document, is the row checked for 2 in the column at 40.
            Assert.Equal("2", rows.Single(Function(r) r.Contains("b.pdf")).Substring(40, 20).Trim)
            ' The first document is shown with its SSN's box and confidence label.
            Assert.True(Viewer(frm).Annotations.CurrentLayer.Items.Count >= 2)
            Assert.Contains("There are some files which are alread Masked. They will not be processed", mb.Texts)
            Assert.Contains("Generating pro in batch mode will take some time. Please check the application after sometime.", mb.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SelectFilesProcessesTheChosenFileWithoutGeneratingProFirst()
        Dim strRoot As String = NewFolder("files")
        Directory.CreateDirectory(strRoot & "/B3")
        MakeDocument(strRoot & "/B3/e.tif", "Applicant 567-89-0123")
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            ' With chkGenPROBatch off no message box is expected at all, whereas the batch run
            ' shows two.
            frm.chkGenPROBatch.Checked = False
            ' The file dialog is answered by typing the full path into its file name box and
            ' pressing Open.
            WhenDialogShownPress("Open", strRoot & "/B3/e.tif")
            Click(Field(frm, "pcSelectFile"))
            Assert.True(WaitUntil(Function() bAllThreadCompleted AndAlso Viewer(frm).Image IsNot Nothing, 300))
            For Each strExt As String In {".tif", ".pro", ".xml"}
                Assert.True(File.Exists(strRoot & "/B3/temp/e" & strExt))
            Next
            Assert.Equal("1", SSNLogRows().Single.Substring(60, 20).Trim)
            Assert.Equal("e.tif", frm.tsslTIFFNameD.Text)
            Assert.Empty(mb.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TIFF2PROStoresTheSuspectsOfTheTiffsProInItsXml()
        Dim strRoot As String = NewFolder("tiff2pro")
        Directory.CreateDirectory(strRoot & "/B4/temp")
        MakeDocument(strRoot & "/B4/temp/m.tif", "Form 890-12-3456")
        ' The pro-hash is emptied and strFileType and the SSN log are set up before TIFF2PRO runs.
        ' The hash is emptied again at the end so later tests start clean.
        Call New IQOCRT32.clsTro().TResult(strRoot & "/B4/temp/m.tif", strRoot & "/B4/temp", False, False, 0, 0)
        objProHash.ProHashClear()
        strFileType = ".tif"
        CreateSSNLog()
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            frm.TIFF2PRO(strRoot & "/B4/temp/m.tif")
            ' The key joins 0, 1, the batch folder name and the file name with "*".
            Assert.Contains("<Key>0*1*B4*m.tif</Key>", File.ReadAllText(strRoot & "/B4/temp/m.xml"))
        End Using
        objProHash.ProHashClear()
    End Sub

    <Fact>
    Public Sub CancelStopsTheRunBeforeTheRestOfTheQueue()
        Dim strRoot As String = NewFolder("cancel")
        Directory.CreateDirectory(strRoot & "/B1")
        For Each strName As String In {"f", "g", "h", "i"}
            MakeDocument(strRoot & "/B1/" & strName & ".tif", "Number 678-90-1234")
        Next
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            frm.chkGenPROBatch.Checked = False
            CType(Field(frm, "Browser"), FolderBrowserDialog).SelectedPath = strRoot
            WhenDialogShownPress("OK")
            Click(Field(frm, "pcOpen"))
            frm.chkSelectAll.Checked = True
            Click(frm.btnOK)
            ' Cancel is clicked right after OK, while the queue of four is still running.
            Click(frm.btnCancle)
            Assert.True(WaitUntil(Function() bAllThreadCompleted, 120))
            ' At most one XML is allowed, since one document may finish before the cancel takes
            ' hold.
            Assert.True(Directory.GetFiles(strRoot & "/B1/temp", "*.xml").Length <= 1)
            Dim rows() As String = SSNLogRows()
            Assert.True(rows.Count(Function(r) r.Substring(120).Trim = "") >= 3)
            ' Rows still without a status are the documents never reached. The output counter must
            ' equal the count of Completed rows, whatever that count is.
            Assert.Equal(rows.Count(Function(r) r.Substring(120).Trim = "Completed").ToString, frm.LblDiplayOutputFiles.Text)
        End Using
        ' Cleared so that later tests do not start with this run's cancel flag.
        bCanncelled = False
    End Sub

    <Fact>
    Public Sub PendingVerificationsLoadsTheProcessedDocumentsNotYetSavedMasked()
        Dim strRoot As String = NewFolder("pending")
        Directory.CreateDirectory(strRoot & "/B1/temp")
        For Each strName As String In {"j", "k", "l"}
            MakeDocument(strRoot & "/B1/" & strName & ".tif", "Tax form 789-01-2345")
            Call New clsThreadConversion().ConvertFiles(strRoot & "/B1/" & strName & ".tif", strRoot & "/B1/temp")
        Next
        ' l gets a masked copy, which leaves j and k as the only pending documents.
        File.Copy(strRoot & "/B1/l.tif", strRoot & "/B1/l.masked.tif")
        objProHash.ProHashClear()
        Dim strOldPath As String = strTempPath
        ' Path.ini beside the program names the root that Pending Verifications scans. strTempPath
        ' is restored afterwards because the run may change it.
        File.WriteAllText(AppFile("Path.ini"), strRoot)
        Try
            Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
                Click(Field(frm, "pcPending"))
                Assert.Equal("2", frm.lblQueue.Text)
                ' "1/2" shows that the first of the two pending documents is open.
                Assert.Equal("1/2", frm.tsslTIFFNoD.Text)
                Assert.Contains(frm.tsslTIFFNameD.Text, {"j.tif", "k.tif"})
                Assert.True(Viewer(frm).Annotations.CurrentLayer.Items.Count >= 2)
            End Using
        Finally
            File.Delete(AppFile("Path.ini"))
            strTempPath = strOldPath
        End Try
    End Sub
End Class
