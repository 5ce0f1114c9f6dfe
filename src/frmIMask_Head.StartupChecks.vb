' Runs the form's startup checks and holds a cross-thread helper for the status text.
' CheckForRequiredDlls looks for a fixed set of component, data and support files beside the
' executable. If any are absent, it logs each one, shows an error, sets ExitApp and asks the
' application to exit. checkSettings gathers warnings about screen resolution and installed memory
' into one message and shows it only if there is something to report. SetText lets a worker thread
' update the status strip text by marshalling the call onto the UI thread.
Imports System.Threading
Imports System.IO
Imports System
Imports Microsoft.VisualBasic
Imports IRedact.modCommon
Imports System.Runtime.InteropServices
Imports System.Management
Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Variables Declaration"


    Private WithEvents pcNextDoc As PictureBox
    Private WithEvents picVerify As PictureBox
    Public WithEvents pcPending As PictureBox
    Private WithEvents pcRotateLeft As PictureBox
    Private WithEvents pcHelp As PictureBox
    Public WithEvents pcSelectFile As PictureBox
    Public WithEvents lblinQueue As Label
    Private WithEvents pcOption As PictureBox
    Private WithEvents pcBestFit As PictureBox
    Public WithEvents lblPages As System.Windows.Forms.Label
    Private bJobFinished As Boolean = False

    Dim objConvers As clsConversion = New clsConversion
    Dim BurnOrShow As Boolean = False

    ''' <summary>
    ''' These are plain Object instances with no data. Being Shared, one instance of each is common
    ''' to every instance of the form, so it can serve only as an identity, for example as a lock
    ''' target.
    ''' </summary>
    Public Shared objTIFF2PRO As New Object
    Public Shared objFillHash As New Object
    Public Shared objWriterLog As New Object
    Public Shared objCreateLog As New Object
    Public Shared objBuildLog As New Object

    Dim CounterCheckDir As Integer = 0
    Dim bFileExixts As Boolean = False
    Dim bThreadPriority As Boolean = True
    Dim blnBurnTiffPDF As Boolean = False
    Dim SelectedDirectories As New List(Of String)
    Dim counter1 As New Counter()

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Delegate for background worker thread."

    Private Delegate Sub SetTextCallback(ByVal text As String)
    ''' <summary>
    ''' If called from a thread that does not own the controls, it wraps itself in a delegate and
    ''' passes it to Invoke. That call blocks until the UI thread runs SetText again, and on that
    ''' second pass the Else branch assigns the text.
    ''' </summary>
    Friend Sub SetText(ByVal text As String)
        If (Me.Label3.InvokeRequired) Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {text})
        Else
            Me.tsslTIFFNoD.Text = text
        End If
    End Sub
#End Region

#Region "Check Required DLLS"

    ''' <summary>
    ''' The list holds more than DLLs: it also includes the resource, XML settings and EXE names.
    ''' Each name is tested as a file directly under Application.StartupPath.
    ''' </summary>
    Public Sub CheckForRequiredDlls()
        Dim sListOfDll As New List(Of String)
        sListOfDll.Add("IMASKAUTOZONE.DLL")
        sListOfDll.Add("IQPUBLIC.DLL")
        sListOfDll.Add("IQDATAPROVIDER.DLL")
        sListOfDll.Add("ATALASOFT.DOTANNOTATE.DLL")
        sListOfDll.Add("ATALASOFT.DOTIMAGE.ANNOTATE.DLL")
        sListOfDll.Add("ATALASOFT.DOTIMAGE.DLL")
        sListOfDll.Add("ATALASOFT.DOTIMAGE.LIB.DLL")
        sListOfDll.Add("ATALASOFT.DOTIMAGE.WINCONTROLS.DLL")
        sListOfDll.Add("ATALASOFT.PDFDOC.DLL")
        sListOfDll.Add("ATALASOFT.SHARED.DLL")
        sListOfDll.Add("DTL.IMASK.DECODING.DLL")
        sListOfDll.Add("DTL.IMASK.ENCODING.DLL")
        sListOfDll.Add("DTL.IMASK.REMOTING.UNMANAGEDMANAGER.DLL")
        sListOfDll.Add("F22A1.DLL")
        sListOfDll.Add("IQOCRT32.DLL")
        sListOfDll.Add("IMASKAUTOZONE.DLL")
        sListOfDll.Add("INTELLILOCK.LICENSEMANAGER.DLL")
        sListOfDll.Add("IQDATAPROVIDER.DLL")
        sListOfDll.Add("iQPUBLIC.DLL")
        sListOfDll.Add("PDFNET.DLL")
        sListOfDll.Add("PDFNET.RES")
        sListOfDll.Add("SETTINGS.XML")
        sListOfDll.Add("IMASK SUPPORT.EXE")
        Dim sDllsNotFound As New List(Of String)
        For I As Integer = 0 To sListOfDll.Count - 1
            If Not File.Exists(Application.StartupPath & "\" & sListOfDll(I)) Then
                sDllsNotFound.Add(sListOfDll(I))
            End If

        Next
        ' Every missing name is logged before the single message box, so the log lists all absent
        ' files even though the user sees one generic error.
        If sDllsNotFound.Count > 0 Then
            For I As Integer = 0 To sDllsNotFound.Count - 1
                ErrorLog("DLL NOT FOUND: " & sDllsNotFound(I))
            Next
            MessageBox.Show("Some of the required dlls are not present in your application. Please contact i-Mask team." & Environment.NewLine & " The application will be closed now", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ExitApp = True
            ' Application.Exit does not end this method; control returns normally to the caller
            ' with ExitApp already set.
            Application.Exit()

        End If
    End Sub
#End Region

#Region "CheckSettings"
    Public Sub checkSettings()
        Dim checkRes As Boolean = False
        Dim strErrorMessage As String = ""
        ' Only these six exact sizes trigger the advice. Any other size, including 1152 x 864
        ' itself, leaves the message empty. For example, 1024 x 768 matches the last branch and
        ' adds the hint.
        If (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = 800 And _
            System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 600) Then
            checkRes = True
        ElseIf ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = 1280 And _
             System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 600)) Then
            checkRes = True
        ElseIf ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = 1280 And _
             System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 720)) Then
            checkRes = True
        ElseIf ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = 1400 And _
                    System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 1050)) Then
            checkRes = True
        ElseIf ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = 1440 And _
                    System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 900)) Then
            checkRes = True
        ElseIf ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = 1024 And _
                   System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 768)) Then
            checkRes = True
        End If
        If checkRes = True Then
            strErrorMessage += "This application is best viewed in 1152 * 864 resolution."
        End If

        Dim myScope As New ManagementScope
        ' WMI reports TotalVisibleMemorySize in kilobytes. If several objects are returned, the
        ' last one wins. If none come back, the total stays 0 and the memory warning is shown.
        Dim myQuery As New ObjectQuery("SELECT * FROM Win32_OperatingSystem")
        Dim mySearcher As New ManagementObjectSearcher(myScope, myQuery)
        Dim myCollection As ManagementObjectCollection = mySearcher.Get
        Dim iTotalPhysicalMemory As Integer
        For Each myObject As ManagementObject In myCollection
            ' Dividing by 1024 gives megabytes as a Double, which CInt rounds. For example, 524288
            ' KB gives 512 MB, which is not below 450, so no warning appears.
            iTotalPhysicalMemory = CInt(Convert.ToInt32(myObject("TotalVisibleMemorySize")) / 1024)
        Next

        If iTotalPhysicalMemory < 450 Then
            strErrorMessage += Environment.NewLine
            strErrorMessage += "This application runs properly in 512 MB or above RAM."
        End If
        ' Both warnings, when present, are joined with a newline and shown together in a single
        ' informational box that does not stop startup.
        If strErrorMessage <> "" Then
            MessageBox.Show(strErrorMessage, modCommon.ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

End Class
