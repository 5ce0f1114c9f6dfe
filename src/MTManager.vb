Imports System.IO
Imports System.Threading

''' <summary>
''' Runs the workers that ProcessPdfTiff queued in arrMTWorker, one after another, on a background
''' thread. Each worker converts its document through clsThreadConversion; the form hears of the
''' progress through Invoke.
''' </summary>
Public Class MTManager
    Private ReadOnly objForm As frmIMask_Head
    Private ReadOnly intWorkers As Integer
    Private objThread As Thread

    Public Sub New(ByVal frm As frmIMask_Head, ByVal intCount As Integer)
        objForm = frm
        intWorkers = intCount
    End Sub

    Public Sub Start()
        bAllThreadCompleted = False
        ShowProgress(0)
        objThread = New Thread(AddressOf RunWorkers)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Private Sub RunWorkers()
        For intIndex As Integer = 0 To intWorkers - 1
            If bCanncelled Then Exit For
            arrMTWorker(intIndex).Run(objForm)
            ' A run that Cancel stopped is not a completed document.
            ShowProgress(If(bCanncelled, intIndex, intIndex + 1))
        Next
        bAllThreadCompleted = True
    End Sub

    ''' <summary>Shows how many of the queued documents are done.</summary>
    Private Sub ShowProgress(ByVal intDone As Integer)
        If objForm.InvokeRequired Then
            objForm.Invoke(New Action(Of Integer)(AddressOf ShowProgress), intDone)
            Return
        End If
        objForm.LblDiplayInputFiles.Text = intWorkers.ToString
        objForm.LblDiplayOutputFiles.Text = intDone.ToString
        objForm.PB_0.Visible = True
        objForm.PB_0.Maximum = Math.Max(intWorkers, 1)
        objForm.PB_0.Value = intWorkers
        objForm.PB_1.Visible = True
        objForm.PB_1.Maximum = Math.Max(intWorkers, 1)
        objForm.PB_1.Value = intDone
        objForm.tslProgress.Visible = intDone < intWorkers And Not bCanncelled
        objForm.tslProgress.Value = CInt(100 * intDone / Math.Max(intWorkers, 1))
        If intDone > 0 Then objForm.SetText((AllFIndex + 1).ToString & "/" & (arryAllF.Length - udfGethtStarCount()).ToString)
    End Sub
End Class

''' <summary>
''' One queued document: its source file and the batch's temp folder, converted by Run, which also
''' fills the document's row of the SSN log.
''' </summary>
Public Class MTWorker
    Public FilePath As String
    Public TempFilePath As String
    Public ReadOnly Index As Integer

    Public Sub New(ByVal intIndex As Integer)
        Index = intIndex
    End Sub

    Public Sub Run(ByVal frm As frmIMask_Head)
        ' The log's rows are keyed by batch and source file name, as BulidSSNLog wrote them.
        Dim strLogKey As String = BatchIPFile(FilePath)
        Dim strStatus As String = "Completed"
        strFileType = Path.GetExtension(FilePath).ToLower
        UpdateSSNLog(strLogKey, Now.ToLongTimeString, 5)
        Try
            Dim objConversion As New clsThreadConversion
            objConversion.FormManager = frm
            objConversion.ConvertFiles(FilePath, TempFilePath)
            Dim strTif As String = TempFilePath.TrimEnd("\"c) & "\" & Path.GetFileNameWithoutExtension(FilePath) & ".tif"
            If File.Exists(strTif) Then
                Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(strTif)))
                    UpdateSSNLog(strLogKey, img.GetFrameCount(Imaging.FrameDimension.Page).ToString, 3)
                End Using
            End If
            UpdateSSNLog(strLogKey, objProHash.GetHashCount("*" & BatchFile(strTif), False).ToString, 4)
            If bCanncelled Then strStatus = "Cancelled"
        Catch ex As Exception
            ErrorLog(ex, "MTWorker.Run")
            strStatus = "Failed"
        End Try
        UpdateSSNLog(strLogKey, Now.ToLongTimeString, 6)
        UpdateSSNLog(strLogKey, strStatus, 7)
    End Sub
End Class
