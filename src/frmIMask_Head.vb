' Declares the designer half of the frmIMask_Head form: its labels, progress bars, rich text box,
' timer and checkbox, plus private state fields for directory strings, a confidence level,
' annotation objects, a pending-file list, counters, a hashtable and a thread. Dispose releases
' the designer's component container before the base form cleans up.
Option Explicit On
Imports System.Drawing
Imports System.Windows.Forms
Imports iQDataProvider
Imports iQDatabase.FileInfoManage.IMaskDB
Imports iQRemote.FileUtil
Imports IQImage.ImageUtil.TiffFormat
Imports IQImage.ImageUtil
Imports System.Drawing.Imaging   'To get ImageFormat
Imports System.Threading
Imports System.Runtime.InteropServices
Imports iQError
Imports System.Drawing.Drawing2D
Imports IMaskAutozone
Imports IRedact.Enums
Imports Atalasoft.Imaging
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets other parts of the partial class attach handlers to these controls with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents lblQueue As System.Windows.Forms.Label
    Friend WithEvents txtConfidence As System.Windows.Forms.RichTextBox
    Friend WithEvents LB_1 As System.Windows.Forms.Label
    Friend WithEvents PB_1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LB_0 As System.Windows.Forms.Label
    Friend WithEvents PB_0 As System.Windows.Forms.ProgressBar
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmSingleImage As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LB_P As System.Windows.Forms.Label
    Friend WithEvents chkGenPROBatch As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Dim at class level makes these fields Private, the same as the declarations in the region
    ''' below.
    ''' </summary>
    Dim strDir As String
    Dim strSubDir As String
    Dim strSubDirFiles As String
    Dim splittedArray() As String
    Dim intConfidLevel As Integer

    Dim ShowAnnot As Boolean
    Dim blnException As Boolean
#Region " Declarations "
    ''' <summary>
    ''' ArrayList is untyped, so items read from it come back as Object.
    ''' </summary>
    Private objPendingFiles As ArrayList
    Private intTotalFiles As Integer
    Dim mylayer As Atalasoft.Annotate.UI.LayerAnnotation
    Dim objRectAnnote As Atalasoft.Annotate.UI.RectangleAnnotation
    Dim objUISelcted As Atalasoft.Annotate.UI.AnnotationUI
    Private blnImageRestore As Boolean
    Private objPro As ClsCNC
    Private strF2Process As String
    Private hashPageInfo As Hashtable
    Private intInTemp As Integer
    Private intInMasked As Integer
    Private thread1 As Thread
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container can be Nothing, and managed components are released only on an explicit
        ' Dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's own window resources are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
