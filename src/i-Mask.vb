' Partial form logic that drives document loading and progress display from two timers. One timer
' polls shared flags and either advances to the next document or loads the first file once. The
' other moves the progress bar toward completion while a job runs. A confidence box commits its
' value through SetConfid, and the current path can be saved to Path.ini in the application
' folder. A small Counter class raises an event when counted.
Imports System.IO
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Management
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Drawing
Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec
Imports DTL.Imask.Remoting.UnManagedManager

Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    Private WithEvents pcSave As System.Windows.Forms.PictureBox
    Private WithEvents pcTiffSave As System.Windows.Forms.PictureBox
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents AnnoteView As Atalasoft.Annotate.UI.AnnotateViewer

    ''' <summary>
    ''' The load timer only moves to the next document while this is False.
    ''' </summary>
    Private blnLoad As Boolean
    ''' <summary>
    ''' When True, the load timer still updates the save icons and size label but skips all document
    ''' loading.
    ''' </summary>
    Public bProcessCancelled As Boolean


    ''' <summary>
    ''' Leaves Path.ini in the startup folder holding only strPath on a single line. Errors are
    ''' logged with no context and are not passed back to the caller.
    ''' </summary>
    Private Sub WritePath(ByVal strPath As String)
        Dim objSw As StreamWriter
        Try
            If File.Exists(Application.StartupPath + "\Path.ini") Then
                File.Delete(Application.StartupPath + "\Path.ini")
            End If
            objSw = New StreamWriter(Application.StartupPath + "\Path.ini")
            objSw.WriteLine(strPath)
            objSw.Close()
            objSw.Dispose()
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each tick first syncs the PDF and TIFF save icons with their flags, then handles loading
    ''' unless processing was cancelled.
    ''' </summary>
    Private Sub tmrLoadImage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoadImage.Tick
        Try
            pcSave.Visible = blnSaveAsPDF
            pcTiffSave.Visible = blnSaveAsTIFF

            ' Once progress reaches 100, the file size text is cleared.
            If tslProgress.Value = 100 Then
                lblFileSize.Text = ""
            End If
            If bProcessCancelled = False Then
                ' Advances only when the viewer is empty, no load is under way and BurnOrShow is
                ' False.
                If AnnoteView.Image Is Nothing And blnLoad = False And BurnOrShow = False Then
                    AnnoteView.Visible = True
                    Move2NextDoc()

                    AnnoteView.Refresh()
                Else
                    If Load1stFile = True And bFirstXmlGenerated = True And arryAllF.Length > 0 Then
                        ' The flag is cleared before the call, so later ticks do not load the
                        ' first file again.
                        Load1stFile = False
                        LoadFirstFile()
                    End If
                End If
                If AddFIndex > 0 Then
                    ' Checks the array and its first element before asking for the file number.
                    If Not arryAllF Is Nothing AndAlso Not arryAllF(0) Is Nothing Then
                        udfGetFileNo(AllFIndex)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorLog(ex, "tmrLoadImage_Tick")
        End Try
    End Sub

    Private Sub tslToolTips_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmInstruction.Show()
    End Sub
    Private Sub txtConfidence_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfidence.Leave
        SetConfid()
    End Sub
    ''' <summary>
    ''' Pressing Enter commits the value the same way leaving the box does.
    ''' </summary>
    Private Sub txtConfidence_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConfidence.KeyDown
        If e.KeyCode = Keys.Enter Then
            SetConfid()
        End If
    End Sub
#Region "Large File Processing"
    ''' <summary>
    ''' From 0, eighteen ticks of 5 reach 90. The bar then holds there until bJobFinished is set,
    ''' when it jumps to 100.
    ''' </summary>
    Private Sub tmSingleImage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmSingleImage.Tick
        If bJobFinished = False Then
            If tslProgress.Value < 90 Then
                tslProgress.Value += 5
            End If
        Else
            tslProgress.Value = 100
        End If
    End Sub
#End Region
    Private Sub chkSubDirListBox_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkSubDirListBox.ItemCheck

    End Sub
    Private Sub FlowLayoutPanel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel2.Paint


    End Sub
    Private Sub AnnoteView_AnnotationMoving(ByVal sender As Object, ByVal e As Atalasoft.Annotate.AnnotationEventArgs) Handles AnnoteView.AnnotationMoving

    End Sub
End Class
Public Class Counter
    Public countTo As Integer
    Public Event FinishedCounting(ByVal Count As Int32)
    ''' <summary>
    ''' Raises FinishedCounting with 1 whatever countTo holds.
    ''' </summary>
    Public Sub count()
        RaiseEvent FinishedCounting(1)
    End Sub
End Class
