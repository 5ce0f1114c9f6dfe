Imports System.IO
Imports Atalasoft.Annotate
Imports Atalasoft.Annotate.UI
Imports Atalasoft.Imaging.WinControls

Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Title, icon, the start-up checks, Settings.xml's year and tips, the image path and the
    ''' viewer's first state. A step that fails is logged and the rest still run.
    ''' </summary>
    Private Sub frmIMask_Head_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = ProductTitle & " Ver " & My.Application.Info.Version.Major.ToString() & "." & _
                  My.Application.Info.Version.Minor.ToString().PadLeft(2, "0"c)
        If blnShowCompanyNameonTitle Then Me.Text = Me.Text & " - " & CompanyName
        Try
            Me.Icon = Icon.ExtractAssociatedIcon(Application.StartupPath & "/" & CompanyLogo)
        Catch ex As Exception
            ErrorLog(ex, "frmIMask_Head_Load")
        End Try
        CheckForRequiredDlls()
        Try
            checkSettings()
        Catch ex As Exception
            ErrorLog(ex, "checkSettings")
        End Try
        Try
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(Application.StartupPath & "\Settings.xml")
            strYear = xmlDoc.SelectSingleNode("//Year").Attributes("Value").Value
            clsGlobal.sbInstruction = New ArrayList
            For Each xmlTip As Xml.XmlNode In xmlDoc.SelectNodes("//Tip")
                clsGlobal.sbInstruction.Add(xmlTip.Attributes("Value").Value)
            Next
        Catch ex As Exception
            ErrorLog(ex, "frmIMask_Head_Load")
        End Try
        ' Path.ini, written by Options' Browse, names the image folder; without it the path comes
        ' from the registry.
        If File.Exists(Application.StartupPath & "\Path.ini") Then
            Dim objSr As New StreamReader(Application.StartupPath & "\Path.ini")
            strTempPath = objSr.ReadLine
            objSr.Close()
        Else
            GetPath()
        End If
        mylayer = New LayerAnnotation()
        AnnoteView.AutoZoom = AutoZoomMode.FitToWidth
        blnImageRestore = True
        AnnoteView.Annotations.Layers.Add(mylayer)
        pcSave.Visible = blnSaveAsPDF
        pcTiffSave.Visible = blnSaveAsTIFF
        pcToolTips.Visible = True
        SetConfid()
        DisableVerifyControls()
    End Sub

    ''' <summary>
    ''' Closing the window asks as Exit does. Application.Exit, which follows Exit's own question or
    ''' a failed start-up check, closes without asking again.
    ''' </summary>
    Private Sub frmIMask_Head_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.ApplicationExitCall Or ExitApp Then Exit Sub
        e.Cancel = MessageBox.Show("Are you sure you want to exit i-Mask?", ProductTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No
    End Sub

    ''' <summary>
    ''' Takes the confidence level from txtConfidence. Only 10 to 90 is taken; anything else is
    ''' answered with a message and the box goes back to the level in use.
    ''' </summary>
    Private Sub SetConfid()
        If IsNumeric(txtConfidence.Text) AndAlso CInt(txtConfidence.Text) >= 10 AndAlso CInt(txtConfidence.Text) <= 90 Then
            intConfidLevel = CInt(txtConfidence.Text)
        Else
            MessageBox.Show("Please enter a confidence level from 10 to 90.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtConfidence.Text = intConfidLevel.ToString
        End If
    End Sub

    ''' <summary>Shows the first finished document on the Verification tab.</summary>
    Private Sub LoadFirstFile()
        SplitContainer1.Visible = True
        SplitContainer1.Panel1Collapsed = False
        AllFIndex = 0
        AnnoteView.Visible = True
        LoadTiffNotPro(arryAllF(AllFIndex), 0, "")
        udfGetFileNo(AllFIndex)
        Select1stElement()
        AnnoteView.Enabled = True
        EnableVerifyControls()
        TCTools.SelectedTab = tpVerification
    End Sub

    ''' <summary>
    ''' Page 0 opens the document and fills AnnoteView.Images; later pages come from that open
    ''' collection. The page's suspects are read from objProHash: shown as boxes with their
    ''' confidence, or, while burning, drawn as burn text. strMessage goes to the status bar.
    ''' </summary>
    Private Sub LoadTiffNotPro(ByVal strFile As String, ByVal intCurrentPage As Integer, ByVal strMessage As String)
        Try
            If intCurrentPage = 0 Then
                AnnoteView.Open(strFile)
                If AnnoteView.Images.Count > 1 Then
                    tsslMultiOrNot.Text = "Multipage"
                Else
                    tsslMultiOrNot.Text = "Singlepage"
                End If
            End If
            AnnoteView.Image = AnnoteView.Images(intCurrentPage)
            blnImageRestore = True
            AnnoteView.ScrollPosition = New Point(0, 0)
            ' The status bar's batch and file names are those of the hash keys, "batch*file".
            Dim arryBatchTIFF() As String = BatchFileName(strFile).Split("*"c)
            tsslBatchNameD.Text = arryBatchTIFF(0)
            tsslTIFFNameD.Text = arryBatchTIFF(1)
            tsslPageNoD.Text = (AnnoteView.Images.IndexOf(AnnoteView.Images.Current) + 1).ToString & "/" & AnnoteView.Images.Count.ToString
            tsslBatchName.Visible = True
            tsslTIFFName.Visible = True
            tsslTIFFNo.Visible = True
            tsslTIFFNoD.Visible = True
            tsslPageNo.Visible = True
            tsslPageNoD.Visible = True
            tslExtra.Text = strMessage
            If BurnOrShow = False Then
                AnnoteView.Annotations.CurrentLayer.Items.Clear()
                objRectAnnote = New RectangleAnnotation(New AnnotationBrush(Color.Yellow), New AnnotationPen(Color.Black))
                objRectAnnote.Translucent = True
                objRectAnnote.Fill.Color = Color.Khaki
                AnnoteView.Annotations.CreateAnnotation(objRectAnnote)
            End If
            ' Keys read "n*page*batch*file", n counting from 0 on each page.
            Dim strKey As String = "*" & (intCurrentPage + 1).ToString & "*" & BatchFileName(strFile).Replace("\", "*")
            Dim intCount As Integer = objProHash.GetHashCount(strKey, False)
            For intLoop As Integer = 0 To intCount - 1
                Dim strCoordies As String = objProHash.GetCoordies(intLoop.ToString & strKey)
                If strCoordies <> "" Then
                    splittedArray = strCoordies.Split("*"c)
                    If BurnOrShow Then
                        Burn2TIFF(CInt(splittedArray(0)), CInt(splittedArray(1)), CInt(splittedArray(2)), CInt(splittedArray(3)))
                    ElseIf splittedArray.Length >= 5 Then
                        ShowAnnotForHash(CDbl(splittedArray(0)), CDbl(splittedArray(1)), CDbl(splittedArray(2)), CDbl(splittedArray(3)), intLoop.ToString & strKey, CInt(splittedArray(4)))
                    End If
                End If
            Next
            AnnoteView.Refresh()
        Catch ex As Exception
            ErrorLog(ex, "LoadTiffNotPro")
        End Try
    End Sub

    ''' <summary>
    ''' Covers a box with a row of asterisks on white, padded 2 pixels, as frmIMask_Reflesh burns
    ''' its masks.
    ''' </summary>
    Private Sub Burn2TIFF(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        Try
            Dim AnnoteText As New TextAnnotation("******************************", New AnnotationFont("Arial", Y2 - Y1), New AnnotationBrush(Color.Black), New AnnotationBrush(Color.White), New AnnotationPen(Color.White, 0.5F))
            AnnoteText.Location = New PointF(X1 - 2, Y1 - 2)
            AnnoteText.Size = New SizeF(X2 - X1 + 4, Y2 - Y1 + 4)
            AnnoteView.Annotations.CurrentLayer.Items.Add(AnnoteText)
        Catch ex As Exception
            ErrorLog(ex, "Burn2TIFF")
        End Try
    End Sub

    ''' <summary>Marks a reviewed suspect: its label shows 100, above any confidence level.</summary>
    Private Sub SetHighConfVal_New(ByVal strUserName As String)
        For Each objItem As AnnotationUI In AnnoteView.Annotations.CurrentLayer.Items
            If objItem.UserName = strUserName & "Confid" Then
                CType(objItem, TextAnnotation).Text = "100"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores the reviewed suspect's confidence of 100 in objProHash, keeping its box and word,
    ''' so that Next exception passes it.
    ''' </summary>
    Private Sub UpdateHashVal(ByVal strUserName As String)
        Dim strValue() As String = objProHash.GetCoordies(strUserName).Split("*"c)
        If strValue.Length < 5 Then Exit Sub
        Dim strWord As String = "Reviewed"
        If strValue.Length > 5 Then strWord = strValue(5)
        objProHash.ModifyHash(strUserName, strValue(0) & "*" & strValue(1) & "*" & strValue(2) & "*" & strValue(3) & "*100*" & strWord)
    End Sub

    ''' <summary>Turns the Verification tab's buttons on once a document is shown.</summary>
    Private Sub EnableVerifyControls()
        SetVerifyControls(True)
    End Sub

    ''' <summary>Turns them off while no document is shown.</summary>
    Private Sub DisableVerifyControls()
        SetVerifyControls(False)
    End Sub

    Private Sub SetVerifyControls(ByVal blnEnabled As Boolean)
        For Each objControl As Control In FlowLayoutPanel2.Controls
            If objControl IsNot txtConfidence Then objControl.Enabled = blnEnabled
        Next
    End Sub
End Class
