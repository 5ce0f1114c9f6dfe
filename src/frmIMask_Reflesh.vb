' Partial form class that declares an Atalasoft annotation viewer, a menu strip with file, verify,
' page, rotate, zoom, delete-annotation and exit items, and the form's working state fields. Its
' Dispose override releases the designer component container before handing off to the base form.
Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.WinControls
Imports IQOCRT32
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmIMask_Reflesh
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to this viewer's events.
    ''' </summary>
    Friend WithEvents AnnoteView As Atalasoft.Annotate.UI.AnnotateViewer
    Friend WithEvents IMaskMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenPDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVerify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrevPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNextPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRotateRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteAnnot As System.Windows.Forms.ToolStripMenuItem

#Region "Variables"

    Dim arryMDir() As String
    ''' <summary>
    ''' Int32 field, so it starts at 0 until assigned.
    ''' </summary>
    Dim arryMI As Int32
    Dim objRectAnnote As Atalasoft.Annotate.UI.RectangleAnnotation
    Dim objUISelcted As Atalasoft.Annotate.UI.AnnotationUI

    Dim splittedArray() As String
    Dim ShowAnnot As Boolean
    Dim mylayer As LayerAnnotation
    Dim blnImageRestore As Boolean

    ''' <summary>
    ''' Public so code outside the form can read or assign it; it is Nothing until set.
    ''' </summary>
    Public strSelectedFile As String

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (disposing is True), and
        ' only if the container was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
