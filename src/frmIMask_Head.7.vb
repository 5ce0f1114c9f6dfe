Partial Public Class frmIMask_Head
    Inherits System.Windows.Forms.Form

#Region "Review, Options and Help tabs"
    ''' <summary>Opens the Review window once; it sets Only1Review back when it closes.</summary>
    Private Sub pcReview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcReview.Click, tsmVerify.Click
        If Only1Review Then
            Only1Review = False
            frmIMask_Reflesh.Show()
        End If
    End Sub

    Private Sub pcOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcOption.Click
        frmOption.ShowDialog()
    End Sub

    Private Sub pcAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcAbout.Click
        If Only1About Then
            Only1About = False
            frmAbout.ShowDialog()
            Only1About = True
        End If
    End Sub

    Private Sub pcToolTips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcToolTips.Click
        If Only1Help Then
            Only1Help = False
            frmInstruction.ShowDialog()
            Only1Help = True
        End If
    End Sub

    Private Sub pcHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcHelp.Click, tsmHelp.Click
        ShowHelp()
    End Sub

    Private Sub pcExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcExit.Click, tsmExit.Click
        ExitIMask()
    End Sub
#End Region

    Private Sub pcSelectFile_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            pcSelectFile.MouseHover, pcOpen.MouseHover, pcPending.MouseHover, pcOption.MouseHover, pcExit.MouseHover, picVerify.MouseHover, _
            pcNextExp.MouseHover, pcSelect.MouseHover, pcUNmask.MouseHover, pcPrevDoc.MouseHover, pcNextDoc.MouseHover, pcFirstPage.MouseHover, _
            pcPrevPage.MouseHover, pcNextPage.MouseHover, pcLastPage.MouseHover, pcRotateLeft.MouseHover, pcRotateRight.MouseHover, _
            pcFit2Width.MouseHover, pcBestFit.MouseHover, pcZoomIn.MouseHover, pcZoomOut.MouseHover, pcSave.MouseHover, pcTiffSave.MouseHover, _
            pcReview.MouseHover, pcHelp.MouseHover, pcAbout.MouseHover, pcToolTips.MouseHover
        Dim currentCmd As PictureBox = DirectCast(sender, PictureBox)
        currentCmd.BorderStyle = BorderStyle.FixedSingle
        currentCmd.BackColor = Color.Goldenrod
        currentCmd.Parent.Refresh()
    End Sub

    Private Sub pcSelectFile_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            pcSelectFile.MouseLeave, pcOpen.MouseLeave, pcPending.MouseLeave, pcOption.MouseLeave, pcExit.MouseLeave, picVerify.MouseLeave, _
            pcNextExp.MouseLeave, pcSelect.MouseLeave, pcUNmask.MouseLeave, pcPrevDoc.MouseLeave, pcNextDoc.MouseLeave, pcFirstPage.MouseLeave, _
            pcPrevPage.MouseLeave, pcNextPage.MouseLeave, pcLastPage.MouseLeave, pcRotateLeft.MouseLeave, pcRotateRight.MouseLeave, _
            pcFit2Width.MouseLeave, pcBestFit.MouseLeave, pcZoomIn.MouseLeave, pcZoomOut.MouseLeave, pcSave.MouseLeave, pcTiffSave.MouseLeave, _
            pcReview.MouseLeave, pcHelp.MouseLeave, pcAbout.MouseLeave, pcToolTips.MouseLeave
        Dim currentCmd As PictureBox = DirectCast(sender, PictureBox)
        currentCmd.BackColor = Color.WhiteSmoke
        currentCmd.BorderStyle = BorderStyle.None
        currentCmd.Parent.Refresh()
    End Sub
End Class
