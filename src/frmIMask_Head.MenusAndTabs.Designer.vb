Partial Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsmVerify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrevPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNextPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGoToNextExcp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRotateRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteAnnot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrLoadImage As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Private WithEvents TCTools As System.Windows.Forms.TabControl
    Private WithEvents tbTasks As System.Windows.Forms.TabPage
    Private WithEvents flowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents pcOpen As System.Windows.Forms.PictureBox
    Private WithEvents tpVerification As System.Windows.Forms.TabPage
    Private WithEvents tpHelp As System.Windows.Forms.TabPage
    Friend WithEvents ttTips As System.Windows.Forms.ToolTip
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents pcPrevDoc As System.Windows.Forms.PictureBox
    Private WithEvents pcFirstPage As System.Windows.Forms.PictureBox
    Private WithEvents pcPrevPage As System.Windows.Forms.PictureBox
    Private WithEvents pcNextPage As System.Windows.Forms.PictureBox
    Private WithEvents pcLastPage As System.Windows.Forms.PictureBox
    Private WithEvents pcNextExp As System.Windows.Forms.PictureBox
    Private WithEvents pcSelect As System.Windows.Forms.PictureBox
    Private WithEvents pcUNmask As System.Windows.Forms.PictureBox
    Private WithEvents pcExit As System.Windows.Forms.PictureBox
    Private WithEvents pcRotateRight As System.Windows.Forms.PictureBox
    Private WithEvents pcFit2Width As System.Windows.Forms.PictureBox
    Private WithEvents pcZoomIn As System.Windows.Forms.PictureBox
    Private WithEvents pcZoomOut As System.Windows.Forms.PictureBox
    Friend WithEvents tpReview As System.Windows.Forms.TabPage
    Private WithEvents pcToolTips As System.Windows.Forms.PictureBox
    Private WithEvents pcAbout As System.Windows.Forms.PictureBox
    Private WithEvents pcReview As System.Windows.Forms.PictureBox
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents imgImage As System.Windows.Forms.ImageList

End Class
