' Prepares the image review form when it opens and resets shared state when it closes. Loading
' builds the window title and icon, shows the PDF and TIFF save buttons according to shared flags,
' hides the split container, and attaches a fresh annotation layer to the annotation viewer, which
' is set to fit the width. Errors during loading are logged rather than raised, so the form still
' opens.
Imports System.Data.SqlClient
Imports iQConvert

Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.Codec
Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI
Imports System.Drawing.Drawing2D
Imports Atalasoft.Imaging.WinControls
Imports VB = Microsoft.VisualBasic
Imports System.IO.Path
Imports Atalasoft.Imaging.ImageProcessing

Partial Public Class frmIMask_Reflesh
    Inherits System.Windows.Forms.Form

    Private WithEvents pcSelect As System.Windows.Forms.PictureBox
    Private WithEvents pcUNmask As System.Windows.Forms.PictureBox
    Private WithEvents pcPrevDoc As System.Windows.Forms.PictureBox
    Private WithEvents pcNextDoc As System.Windows.Forms.PictureBox
    Private WithEvents pcFirstPage As System.Windows.Forms.PictureBox
    Private WithEvents pcPrevPage As System.Windows.Forms.PictureBox
    Private WithEvents pcNextPage As System.Windows.Forms.PictureBox
    Private WithEvents pcLastPage As System.Windows.Forms.PictureBox
    Private WithEvents pcRotateLeft As System.Windows.Forms.PictureBox
    Private WithEvents pcRotateRight As System.Windows.Forms.PictureBox
    Private WithEvents pcFit2Width As System.Windows.Forms.PictureBox
    Private WithEvents pcZoomIn As System.Windows.Forms.PictureBox
    Private WithEvents pcZoomOut As System.Windows.Forms.PictureBox
    Private WithEvents pcSave As System.Windows.Forms.PictureBox
    Private WithEvents pcTiffSave As System.Windows.Forms.PictureBox
    Private WithEvents pcBestFit As System.Windows.Forms.PictureBox

    Dim objConvPdf As New clsRevConvPdf
    Dim BurnOrShow As Boolean = False    '-- 08/10/2012 
    Dim ImRefreshOnRender As Boolean    '-- 08/10/2012
    Dim Load1stFile As Boolean = True
    Dim tempBurnFile As String          '-- 09/10/2012 To end Program after burn done
    Private blnBurnTiffPDF As Boolean = False       '-- 11/29/2012 - For batch Zone If to Burn tiff with new image
    Dim objRevHash As New clsRevHash

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmIMask_Reflesh_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, whatever the close reason, so the shared Only1Review flag is True
        ' again once this form is gone.
        Only1Review = True
    End Sub

    Dim lstStarCountR As New ListBox
    Private Sub IMask_Reflesh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If blnShowCompanyNameonTitle = True Then
                ' The minor number is padded to two digits, so version 3.5 shows as "Ver 3.05".
                ' The company name is appended only when the shared flag asks for it.
                Me.Text = modCommon.ProductTitle & " Ver " & My.Application.Info.Version.Major.ToString() & "." & _
                  My.Application.Info.Version.Minor.ToString().PadLeft(2, "0"c) & " - " & modCommon.CompanyName
            Else
                Me.Text = modCommon.ProductTitle & " Ver " & My.Application.Info.Version.Major.ToString() & "." & _
                  My.Application.Info.Version.Minor.ToString().PadLeft(2, "0"c)
            End If

            ' ExtractAssociatedIcon throws when the logo file is missing. That is only logged, and
            ' the form keeps its default icon and goes on with the steps below.
            Try
                Me.Icon = Icon.ExtractAssociatedIcon(Application.StartupPath & "/" & modCommon.CompanyLogo)
            Catch exIcon As Exception
                modCommon.ErrorLog(exIcon, "IMask_Reflesh_Load")
            End Try

            ' Each save button is set from its shared flag, hidden as well as shown, so the
            ' visibility set in the designer never decides.
            If blnSaveAsPDF Then
                pcSave.Visible = True
            Else
                pcSave.Visible = False
            End If

            If blnSaveAsTIFF Then
                pcTiffSave.Visible = True
            Else
                pcTiffSave.Visible = False
            End If


            SplitContainer1.Visible = False
            ' mylayer keeps a reference to the same new layer that is added to the viewer's layers
            ' further down, and a new one is made on each load.
            mylayer = New LayerAnnotation()
            AnnoteView.AutoZoom = AutoZoomMode.FitToWidth
            blnImageRestore = True
            AnnoteView.Annotations.Layers.Add(mylayer)
        Catch ex As Exception
            modCommon.ErrorLog(ex, "IMask_Reflesh_Load")
        End Try
    End Sub


End Class
