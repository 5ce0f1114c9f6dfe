Partial Class frmIMask_Reflesh
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIMask_Reflesh))
        Me.Statusbar = New System.Windows.Forms.StatusStrip()
        Me.tsslBatchName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslBatchNameD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTIFFName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTIFFNameD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTIFFNo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTIFFNoD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslPageNo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslPageNoD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslMultiOrNot = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslExtra = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TCTools = New System.Windows.Forms.TabControl()
        Me.tbTasks = New System.Windows.Forms.TabPage()
        Me.flowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pcSelectFile = New System.Windows.Forms.PictureBox()
        Me.pcSelect = New System.Windows.Forms.PictureBox()
        Me.pcUNmask = New System.Windows.Forms.PictureBox()
        Me.pcFirstPage = New System.Windows.Forms.PictureBox()
        Me.pcPrevPage = New System.Windows.Forms.PictureBox()
        Me.pcNextPage = New System.Windows.Forms.PictureBox()
        Me.pcLastPage = New System.Windows.Forms.PictureBox()
        Me.pcRotateLeft = New System.Windows.Forms.PictureBox()
        Me.pcRotateRight = New System.Windows.Forms.PictureBox()
        Me.pcFit2Width = New System.Windows.Forms.PictureBox()
        Me.pcBestFit = New System.Windows.Forms.PictureBox()
        Me.pcZoomIn = New System.Windows.Forms.PictureBox()
        Me.pcZoomOut = New System.Windows.Forms.PictureBox()
        Me.pcSave = New System.Windows.Forms.PictureBox()
        Me.pcTiffSave = New System.Windows.Forms.PictureBox()
        Me.pcExit = New System.Windows.Forms.PictureBox()
        Me.pcPrevDoc = New System.Windows.Forms.PictureBox()
        Me.pcNextDoc = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.grTiffDisplay = New System.Windows.Forms.GroupBox()
        Me.AnnoteView = New Atalasoft.Annotate.UI.AnnotateViewer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.pnlSelectDirectories = New System.Windows.Forms.Panel()
        Me.chkVerifyQueue = New System.Windows.Forms.CheckBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.rtbStatus = New System.Windows.Forms.RichTextBox()
        Me.btnCancle = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grDirectory = New System.Windows.Forms.GroupBox()
        Me.chkSubDirListBox = New System.Windows.Forms.CheckedListBox()
        Me.grUserControls = New System.Windows.Forms.GroupBox()
        Me.grConfidence = New System.Windows.Forms.GroupBox()
        Me.grSuspect = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.lblConfideLevel = New System.Windows.Forms.Label()
        Me.ConfidNmUpDw = New System.Windows.Forms.NumericUpDown()
        Me.grLoadUnload = New System.Windows.Forms.GroupBox()
        Me.lblZoom = New System.Windows.Forms.Label()
        Me.ZoomNmUpDw = New System.Windows.Forms.NumericUpDown()
        Me.btnStartAnalyser = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grNavigation = New System.Windows.Forms.GroupBox()
        Me.btnPreviousTiff = New System.Windows.Forms.Button()
        Me.lblPreviousPage = New System.Windows.Forms.Label()
        Me.lblPreviousTIFF = New System.Windows.Forms.Label()
        Me.lblNextPage = New System.Windows.Forms.Label()
        Me.lblNextTIFF = New System.Windows.Forms.Label()
        Me.btnPreviousPage = New System.Windows.Forms.Button()
        Me.btnNextTiff = New System.Windows.Forms.Button()
        Me.btnNextPage = New System.Windows.Forms.Button()
        Me.grExport = New System.Windows.Forms.GroupBox()
        Me.btnTIFF = New System.Windows.Forms.Button()
        Me.btnTIFF2PDF = New System.Windows.Forms.Button()
        Me.grProcessStatus = New System.Windows.Forms.GroupBox()
        Me.rtbAnalyse = New System.Windows.Forms.RichTextBox()
        Me.grVerify = New System.Windows.Forms.GroupBox()
        Me.btnNextAnnot = New System.Windows.Forms.Button()
        Me.btnDeleteAnnot = New System.Windows.Forms.Button()
        Me.lblerror = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.btnMask = New System.Windows.Forms.Button()
        Me.lblPageCount = New System.Windows.Forms.Label()
        Me.lblHyphen = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblCurrentPage = New System.Windows.Forms.Label()
        Me.IMaskMenu = New System.Windows.Forms.MenuStrip()
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpenPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVerify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNextPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRotateRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDeleteAnnot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Browser = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileD = New System.Windows.Forms.OpenFileDialog()
        Me.ttTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.Statusbar.SuspendLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TCTools.SuspendLayout()
        Me.tbTasks.SuspendLayout()
        Me.flowLayoutPanel1.SuspendLayout()
        CType(Me.pcSelectFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcUNmask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcFirstPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcPrevPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcNextPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcLastPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcRotateLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcRotateRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcFit2Width, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcBestFit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcZoomIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcZoomOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcTiffSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcPrevDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcNextDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grTiffDisplay.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.pnlSelectDirectories.SuspendLayout()
        Me.grDirectory.SuspendLayout()
        Me.grUserControls.SuspendLayout()
        Me.grConfidence.SuspendLayout()
        Me.grSuspect.SuspendLayout()
        CType(Me.ConfidNmUpDw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grLoadUnload.SuspendLayout()
        CType(Me.ZoomNmUpDw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grNavigation.SuspendLayout()
        Me.grExport.SuspendLayout()
        Me.grProcessStatus.SuspendLayout()
        Me.grVerify.SuspendLayout()
        Me.IMaskMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Statusbar
        '
        Me.Statusbar.Dock = System.Windows.Forms.DockStyle.None
        Me.Statusbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslBatchName, Me.tsslBatchNameD, Me.tsslTIFFName, Me.tsslTIFFNameD, Me.tsslTIFFNo, Me.tsslTIFFNoD, Me.tsslPageNo, Me.tsslPageNoD, Me.tsslMultiOrNot, Me.tslExtra, Me.tslProgress})
        Me.Statusbar.Location = New System.Drawing.Point(0, 0)
        Me.Statusbar.Name = "Statusbar"
        Me.Statusbar.Size = New System.Drawing.Size(1028, 22)
        Me.Statusbar.TabIndex = 44
        Me.Statusbar.Text = "StatusStrip1"
        '
        'tsslBatchName
        '
        Me.tsslBatchName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslBatchName.Name = "tsslBatchName"
        Me.tsslBatchName.Size = New System.Drawing.Size(68, 17)
        Me.tsslBatchName.Text = "Batch Name:"
        Me.tsslBatchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslBatchNameD
        '
        Me.tsslBatchNameD.AutoSize = False
        Me.tsslBatchNameD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslBatchNameD.Name = "tsslBatchNameD"
        Me.tsslBatchNameD.Size = New System.Drawing.Size(100, 17)
        Me.tsslBatchNameD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslTIFFName
        '
        Me.tsslTIFFName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFName.Name = "tsslTIFFName"
        Me.tsslTIFFName.Size = New System.Drawing.Size(63, 17)
        Me.tsslTIFFName.Text = "TIFF Name:"
        Me.tsslTIFFName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslTIFFNameD
        '
        Me.tsslTIFFNameD.AutoSize = False
        Me.tsslTIFFNameD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFNameD.Name = "tsslTIFFNameD"
        Me.tsslTIFFNameD.Size = New System.Drawing.Size(100, 17)
        Me.tsslTIFFNameD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslTIFFNo
        '
        Me.tsslTIFFNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFNo.Name = "tsslTIFFNo"
        Me.tsslTIFFNo.Size = New System.Drawing.Size(49, 17)
        Me.tsslTIFFNo.Text = "TIFF No:"
        Me.tsslTIFFNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslTIFFNoD
        '
        Me.tsslTIFFNoD.AutoSize = False
        Me.tsslTIFFNoD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFNoD.Name = "tsslTIFFNoD"
        Me.tsslTIFFNoD.Size = New System.Drawing.Size(100, 17)
        Me.tsslTIFFNoD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslPageNo
        '
        Me.tsslPageNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslPageNo.Name = "tsslPageNo"
        Me.tsslPageNo.Size = New System.Drawing.Size(51, 17)
        Me.tsslPageNo.Text = "Page No:"
        Me.tsslPageNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslPageNoD
        '
        Me.tsslPageNoD.AutoSize = False
        Me.tsslPageNoD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslPageNoD.Name = "tsslPageNoD"
        Me.tsslPageNoD.Size = New System.Drawing.Size(100, 17)
        Me.tsslPageNoD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslMultiOrNot
        '
        Me.tsslMultiOrNot.AutoSize = False
        Me.tsslMultiOrNot.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslMultiOrNot.ForeColor = System.Drawing.Color.Red
        Me.tsslMultiOrNot.Name = "tsslMultiOrNot"
        Me.tsslMultiOrNot.Size = New System.Drawing.Size(120, 17)
        Me.tsslMultiOrNot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslExtra
        '
        Me.tslExtra.AutoSize = False
        Me.tslExtra.Name = "tslExtra"
        Me.tslExtra.Size = New System.Drawing.Size(120, 17)
        '
        'tslProgress
        '
        Me.tslProgress.Name = "tslProgress"
        Me.tslProgress.Size = New System.Drawing.Size(100, 16)
        Me.tslProgress.Visible = False
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.Statusbar)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer3)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1028, 724)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1028, 746)
        Me.ToolStripContainer1.TabIndex = 45
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.IMaskMenu)
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.IsSplitterFixed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TCTools)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer3.Size = New System.Drawing.Size(1028, 724)
        Me.SplitContainer3.SplitterDistance = 59
        Me.SplitContainer3.TabIndex = 2
        '
        'TCTools
        '
        Me.TCTools.Controls.Add(Me.tbTasks)
        Me.TCTools.Dock = System.Windows.Forms.DockStyle.Top
        Me.TCTools.HotTrack = True
        Me.TCTools.Location = New System.Drawing.Point(0, 0)
        Me.TCTools.Name = "TCTools"
        Me.TCTools.SelectedIndex = 0
        Me.TCTools.ShowToolTips = True
        Me.TCTools.Size = New System.Drawing.Size(1028, 68)
        Me.TCTools.TabIndex = 47
        '
        'tbTasks
        '
        Me.tbTasks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbTasks.Controls.Add(Me.flowLayoutPanel1)
        Me.tbTasks.Location = New System.Drawing.Point(4, 22)
        Me.tbTasks.Name = "tbTasks"
        Me.tbTasks.Padding = New System.Windows.Forms.Padding(3)
        Me.tbTasks.Size = New System.Drawing.Size(1020, 42)
        Me.tbTasks.TabIndex = 0
        Me.tbTasks.Text = "Review"
        Me.tbTasks.UseVisualStyleBackColor = True
        '
        'flowLayoutPanel1
        '
        Me.flowLayoutPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.flowLayoutPanel1.Controls.Add(Me.pcSelectFile)
        Me.flowLayoutPanel1.Controls.Add(Me.pcSelect)
        Me.flowLayoutPanel1.Controls.Add(Me.pcUNmask)
        Me.flowLayoutPanel1.Controls.Add(Me.pcFirstPage)
        Me.flowLayoutPanel1.Controls.Add(Me.pcPrevPage)
        Me.flowLayoutPanel1.Controls.Add(Me.pcNextPage)
        Me.flowLayoutPanel1.Controls.Add(Me.pcLastPage)
        Me.flowLayoutPanel1.Controls.Add(Me.pcRotateLeft)
        Me.flowLayoutPanel1.Controls.Add(Me.pcRotateRight)
        Me.flowLayoutPanel1.Controls.Add(Me.pcFit2Width)
        Me.flowLayoutPanel1.Controls.Add(Me.pcBestFit)
        Me.flowLayoutPanel1.Controls.Add(Me.pcZoomIn)
        Me.flowLayoutPanel1.Controls.Add(Me.pcZoomOut)
        Me.flowLayoutPanel1.Controls.Add(Me.pcSave)
        Me.flowLayoutPanel1.Controls.Add(Me.pcTiffSave)
        Me.flowLayoutPanel1.Controls.Add(Me.pcExit)
        Me.flowLayoutPanel1.Controls.Add(Me.pcPrevDoc)
        Me.flowLayoutPanel1.Controls.Add(Me.pcNextDoc)
        Me.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.flowLayoutPanel1.Name = "flowLayoutPanel1"
        Me.flowLayoutPanel1.Size = New System.Drawing.Size(1014, 36)
        Me.flowLayoutPanel1.TabIndex = 2
        '
        'pcSelectFile
        '
        Me.pcSelectFile.Image = CType(resources.GetObject("pcSelectFile.Image"), System.Drawing.Image)
        Me.pcSelectFile.Location = New System.Drawing.Point(3, 3)
        Me.pcSelectFile.Name = "pcSelectFile"
        Me.pcSelectFile.Size = New System.Drawing.Size(30, 30)
        Me.pcSelectFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcSelectFile.TabIndex = 9
        Me.pcSelectFile.TabStop = False
        Me.ttTips.SetToolTip(Me.pcSelectFile, "Select Tiff file for Review")
        '
        'pcSelect
        '
        Me.pcSelect.Image = My.Resources.Resources._select
        Me.pcSelect.Location = New System.Drawing.Point(39, 3)
        Me.pcSelect.Name = "pcSelect"
        Me.pcSelect.Size = New System.Drawing.Size(30, 30)
        Me.pcSelect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcSelect.TabIndex = 23
        Me.pcSelect.TabStop = False
        Me.ttTips.SetToolTip(Me.pcSelect, "Click  for Manual Masking")
        '
        'pcUNmask
        '
        Me.pcUNmask.Image = CType(resources.GetObject("pcUNmask.Image"), System.Drawing.Image)
        Me.pcUNmask.Location = New System.Drawing.Point(75, 3)
        Me.pcUNmask.Name = "pcUNmask"
        Me.pcUNmask.Size = New System.Drawing.Size(30, 30)
        Me.pcUNmask.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcUNmask.TabIndex = 24
        Me.pcUNmask.TabStop = False
        Me.ttTips.SetToolTip(Me.pcUNmask, "Remove Selected Annotation")
        '
        'pcFirstPage
        '
        Me.pcFirstPage.Image = CType(resources.GetObject("pcFirstPage.Image"), System.Drawing.Image)
        Me.pcFirstPage.Location = New System.Drawing.Point(111, 3)
        Me.pcFirstPage.Name = "pcFirstPage"
        Me.pcFirstPage.Size = New System.Drawing.Size(30, 30)
        Me.pcFirstPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcFirstPage.TabIndex = 19
        Me.pcFirstPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcFirstPage, "Click to move to First Page of a Document")
        '
        'pcPrevPage
        '
        Me.pcPrevPage.Image = CType(resources.GetObject("pcPrevPage.Image"), System.Drawing.Image)
        Me.pcPrevPage.Location = New System.Drawing.Point(147, 3)
        Me.pcPrevPage.Name = "pcPrevPage"
        Me.pcPrevPage.Size = New System.Drawing.Size(30, 30)
        Me.pcPrevPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcPrevPage.TabIndex = 20
        Me.pcPrevPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcPrevPage, "Click to move to Previous Page of a Document")
        '
        'pcNextPage
        '
        Me.pcNextPage.Image = CType(resources.GetObject("pcNextPage.Image"), System.Drawing.Image)
        Me.pcNextPage.Location = New System.Drawing.Point(183, 3)
        Me.pcNextPage.Name = "pcNextPage"
        Me.pcNextPage.Size = New System.Drawing.Size(30, 30)
        Me.pcNextPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcNextPage.TabIndex = 21
        Me.pcNextPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcNextPage, "Click to move to Next Page of a Document")
        '
        'pcLastPage
        '
        Me.pcLastPage.Image = CType(resources.GetObject("pcLastPage.Image"), System.Drawing.Image)
        Me.pcLastPage.Location = New System.Drawing.Point(219, 3)
        Me.pcLastPage.Name = "pcLastPage"
        Me.pcLastPage.Size = New System.Drawing.Size(30, 30)
        Me.pcLastPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcLastPage.TabIndex = 22
        Me.pcLastPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcLastPage, "Click to move to Last Page of a Document")
        '
        'pcRotateLeft
        '
        Me.pcRotateLeft.Image = CType(resources.GetObject("pcRotateLeft.Image"), System.Drawing.Image)
        Me.pcRotateLeft.Location = New System.Drawing.Point(255, 3)
        Me.pcRotateLeft.Name = "pcRotateLeft"
        Me.pcRotateLeft.Size = New System.Drawing.Size(30, 30)
        Me.pcRotateLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcRotateLeft.TabIndex = 32
        Me.pcRotateLeft.TabStop = False
        Me.ttTips.SetToolTip(Me.pcRotateLeft, "Click to Rotate Image on Left")
        '
        'pcRotateRight
        '
        Me.pcRotateRight.Image = CType(resources.GetObject("pcRotateRight.Image"), System.Drawing.Image)
        Me.pcRotateRight.Location = New System.Drawing.Point(291, 3)
        Me.pcRotateRight.Name = "pcRotateRight"
        Me.pcRotateRight.Size = New System.Drawing.Size(30, 30)
        Me.pcRotateRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcRotateRight.TabIndex = 25
        Me.pcRotateRight.TabStop = False
        Me.ttTips.SetToolTip(Me.pcRotateRight, "Click to Rotate Image on Right")
        '
        'pcFit2Width
        '
        Me.pcFit2Width.Image = CType(resources.GetObject("pcFit2Width.Image"), System.Drawing.Image)
        Me.pcFit2Width.Location = New System.Drawing.Point(327, 3)
        Me.pcFit2Width.Name = "pcFit2Width"
        Me.pcFit2Width.Size = New System.Drawing.Size(30, 30)
        Me.pcFit2Width.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcFit2Width.TabIndex = 26
        Me.pcFit2Width.TabStop = False
        Me.ttTips.SetToolTip(Me.pcFit2Width, "Fit to Width")
        '
        'pcBestFit
        '
        Me.pcBestFit.Image = CType(resources.GetObject("pcBestFit.Image"), System.Drawing.Image)
        Me.pcBestFit.InitialImage = CType(resources.GetObject("pcBestFit.InitialImage"), System.Drawing.Image)
        Me.pcBestFit.Location = New System.Drawing.Point(363, 3)
        Me.pcBestFit.Name = "pcBestFit"
        Me.pcBestFit.Size = New System.Drawing.Size(30, 30)
        Me.pcBestFit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcBestFit.TabIndex = 33
        Me.pcBestFit.TabStop = False
        Me.ttTips.SetToolTip(Me.pcBestFit, "Best Fit")
        '
        'pcZoomIn
        '
        Me.pcZoomIn.Image = CType(resources.GetObject("pcZoomIn.Image"), System.Drawing.Image)
        Me.pcZoomIn.Location = New System.Drawing.Point(399, 3)
        Me.pcZoomIn.Name = "pcZoomIn"
        Me.pcZoomIn.Size = New System.Drawing.Size(30, 30)
        Me.pcZoomIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcZoomIn.TabIndex = 27
        Me.pcZoomIn.TabStop = False
        Me.ttTips.SetToolTip(Me.pcZoomIn, "Zoom In")
        '
        'pcZoomOut
        '
        Me.pcZoomOut.Image = CType(resources.GetObject("pcZoomOut.Image"), System.Drawing.Image)
        Me.pcZoomOut.Location = New System.Drawing.Point(435, 3)
        Me.pcZoomOut.Name = "pcZoomOut"
        Me.pcZoomOut.Size = New System.Drawing.Size(30, 30)
        Me.pcZoomOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcZoomOut.TabIndex = 28
        Me.pcZoomOut.TabStop = False
        Me.ttTips.SetToolTip(Me.pcZoomOut, "Zoom Out")
        '
        'pcSave
        '
        Me.pcSave.Image = CType(resources.GetObject("pcSave.Image"), System.Drawing.Image)
        Me.pcSave.Location = New System.Drawing.Point(471, 3)
        Me.pcSave.Name = "pcSave"
        Me.pcSave.Size = New System.Drawing.Size(30, 30)
        Me.pcSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcSave.TabIndex = 30
        Me.pcSave.TabStop = False
        Me.ttTips.SetToolTip(Me.pcSave, "Click to Save Document as PDF")
        '
        'pcTiffSave
        '
        Me.pcTiffSave.Image = CType(resources.GetObject("pcTiffSave.Image"), System.Drawing.Image)
        Me.pcTiffSave.Location = New System.Drawing.Point(507, 3)
        Me.pcTiffSave.Name = "pcTiffSave"
        Me.pcTiffSave.Size = New System.Drawing.Size(30, 30)
        Me.pcTiffSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcTiffSave.TabIndex = 31
        Me.pcTiffSave.TabStop = False
        Me.ttTips.SetToolTip(Me.pcTiffSave, "Click to Save Document as Tiff")
        '
        'pcExit
        '
        Me.pcExit.Image = CType(resources.GetObject("pcExit.Image"), System.Drawing.Image)
        Me.pcExit.Location = New System.Drawing.Point(543, 3)
        Me.pcExit.Name = "pcExit"
        Me.pcExit.Size = New System.Drawing.Size(30, 30)
        Me.pcExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcExit.TabIndex = 7
        Me.pcExit.TabStop = False
        Me.ttTips.SetToolTip(Me.pcExit, "Close the Form")
        '
        'pcPrevDoc
        '
        Me.pcPrevDoc.Image = CType(resources.GetObject("pcPrevDoc.Image"), System.Drawing.Image)
        Me.pcPrevDoc.Location = New System.Drawing.Point(579, 3)
        Me.pcPrevDoc.Name = "pcPrevDoc"
        Me.pcPrevDoc.Size = New System.Drawing.Size(30, 30)
        Me.pcPrevDoc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcPrevDoc.TabIndex = 18
        Me.pcPrevDoc.TabStop = False
        Me.ttTips.SetToolTip(Me.pcPrevDoc, "Click to move to Previous Document")
        Me.pcPrevDoc.Visible = False
        '
        'pcNextDoc
        '
        Me.pcNextDoc.Image = CType(resources.GetObject("pcNextDoc.Image"), System.Drawing.Image)
        Me.pcNextDoc.Location = New System.Drawing.Point(615, 3)
        Me.pcNextDoc.Name = "pcNextDoc"
        Me.pcNextDoc.Size = New System.Drawing.Size(30, 30)
        Me.pcNextDoc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcNextDoc.TabIndex = 29
        Me.pcNextDoc.TabStop = False
        Me.ttTips.SetToolTip(Me.pcNextDoc, "Click to move to  Next  Document")
        Me.pcNextDoc.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.grTiffDisplay)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1028, 661)
        Me.SplitContainer1.SplitterDistance = 578
        Me.SplitContainer1.TabIndex = 1
        '
        'grTiffDisplay
        '
        Me.grTiffDisplay.AutoSize = True
        Me.grTiffDisplay.Controls.Add(Me.AnnoteView)
        Me.grTiffDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grTiffDisplay.Location = New System.Drawing.Point(0, 0)
        Me.grTiffDisplay.Name = "grTiffDisplay"
        Me.grTiffDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grTiffDisplay.Size = New System.Drawing.Size(578, 661)
        Me.grTiffDisplay.TabIndex = 19
        Me.grTiffDisplay.TabStop = False
        '
        'AnnoteView
        '
        Me.AnnoteView.AntialiasDisplay = Atalasoft.Imaging.WinControls.AntialiasDisplayMode.ReductionOnly
        Me.AnnoteView.DefaultSecurity = Nothing
        Me.AnnoteView.DisplayProfile = Nothing
        Me.AnnoteView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AnnoteView.Location = New System.Drawing.Point(3, 16)
        Me.AnnoteView.Magnifier.BackColor = System.Drawing.Color.White
        Me.AnnoteView.Magnifier.BorderColor = System.Drawing.Color.Black
        Me.AnnoteView.Magnifier.Size = New System.Drawing.Size(100, 100)
        Me.AnnoteView.Name = "AnnoteView"
        Me.AnnoteView.OutputProfile = Nothing
        Me.AnnoteView.RotationSnapInterval = 0!
        Me.AnnoteView.RotationSnapThreshold = 0!
        Me.AnnoteView.Selection = Nothing
        Me.AnnoteView.Size = New System.Drawing.Size(572, 642)
        Me.AnnoteView.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.AnnoteView.TabIndex = 1
        Me.AnnoteView.ToolTip = Nothing
        Me.AnnoteView.UndoManager.Levels = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.AutoScroll = True
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlSelectDirectories)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.AutoScroll = True
        Me.SplitContainer2.Panel2.Controls.Add(Me.grUserControls)
        Me.SplitContainer2.Size = New System.Drawing.Size(446, 661)
        Me.SplitContainer2.SplitterDistance = 235
        Me.SplitContainer2.TabIndex = 0
        '
        'pnlSelectDirectories
        '
        Me.pnlSelectDirectories.Controls.Add(Me.chkVerifyQueue)
        Me.pnlSelectDirectories.Controls.Add(Me.chkSelectAll)
        Me.pnlSelectDirectories.Controls.Add(Me.rtbStatus)
        Me.pnlSelectDirectories.Controls.Add(Me.btnCancle)
        Me.pnlSelectDirectories.Controls.Add(Me.btnOK)
        Me.pnlSelectDirectories.Controls.Add(Me.grDirectory)
        Me.pnlSelectDirectories.Location = New System.Drawing.Point(3, -2)
        Me.pnlSelectDirectories.Name = "pnlSelectDirectories"
        Me.pnlSelectDirectories.Size = New System.Drawing.Size(254, 486)
        Me.pnlSelectDirectories.TabIndex = 10
        '
        'chkVerifyQueue
        '
        Me.chkVerifyQueue.AutoSize = True
        Me.chkVerifyQueue.Location = New System.Drawing.Point(128, 303)
        Me.chkVerifyQueue.Name = "chkVerifyQueue"
        Me.chkVerifyQueue.Size = New System.Drawing.Size(125, 17)
        Me.chkVerifyQueue.TabIndex = 13
        Me.chkVerifyQueue.Text = "Pending Verifications"
        Me.chkVerifyQueue.UseVisualStyleBackColor = True
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(5, 303)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(112, 17)
        Me.chkSelectAll.TabIndex = 12
        Me.chkSelectAll.Text = "Select All Batches"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'rtbStatus
        '
        Me.rtbStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbStatus.Location = New System.Drawing.Point(5, 357)
        Me.rtbStatus.Name = "rtbStatus"
        Me.rtbStatus.Size = New System.Drawing.Size(243, 123)
        Me.rtbStatus.TabIndex = 11
        Me.rtbStatus.Text = ""
        '
        'btnCancle
        '
        Me.btnCancle.Image = CType(resources.GetObject("btnCancle.Image"), System.Drawing.Image)
        Me.btnCancle.Location = New System.Drawing.Point(172, 328)
        Me.btnCancle.Name = "btnCancle"
        Me.btnCancle.Size = New System.Drawing.Size(75, 23)
        Me.btnCancle.TabIndex = 10
        Me.btnCancle.Text = "&Cancel"
        Me.btnCancle.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(5, 328)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "&Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grDirectory
        '
        Me.grDirectory.Controls.Add(Me.chkSubDirListBox)
        Me.grDirectory.Location = New System.Drawing.Point(3, 3)
        Me.grDirectory.Name = "grDirectory"
        Me.grDirectory.Size = New System.Drawing.Size(245, 287)
        Me.grDirectory.TabIndex = 8
        Me.grDirectory.TabStop = False
        Me.grDirectory.Text = "Select Directories"
        '
        'chkSubDirListBox
        '
        Me.chkSubDirListBox.CheckOnClick = True
        Me.chkSubDirListBox.FormattingEnabled = True
        Me.chkSubDirListBox.Location = New System.Drawing.Point(10, 18)
        Me.chkSubDirListBox.Name = "chkSubDirListBox"
        Me.chkSubDirListBox.Size = New System.Drawing.Size(229, 259)
        Me.chkSubDirListBox.TabIndex = 0
        '
        'grUserControls
        '
        Me.grUserControls.Controls.Add(Me.grConfidence)
        Me.grUserControls.Controls.Add(Me.grLoadUnload)
        Me.grUserControls.Controls.Add(Me.grNavigation)
        Me.grUserControls.Controls.Add(Me.grExport)
        Me.grUserControls.Controls.Add(Me.grProcessStatus)
        Me.grUserControls.Controls.Add(Me.grVerify)
        Me.grUserControls.Controls.Add(Me.lblPageCount)
        Me.grUserControls.Controls.Add(Me.lblHyphen)
        Me.grUserControls.Controls.Add(Me.btnSave)
        Me.grUserControls.Controls.Add(Me.lblCurrentPage)
        Me.grUserControls.Dock = System.Windows.Forms.DockStyle.Right
        Me.grUserControls.Location = New System.Drawing.Point(-14, 0)
        Me.grUserControls.Name = "grUserControls"
        Me.grUserControls.Size = New System.Drawing.Size(221, 661)
        Me.grUserControls.TabIndex = 94
        Me.grUserControls.TabStop = False
        '
        'grConfidence
        '
        Me.grConfidence.Controls.Add(Me.grSuspect)
        Me.grConfidence.Controls.Add(Me.lblConfideLevel)
        Me.grConfidence.Controls.Add(Me.ConfidNmUpDw)
        Me.grConfidence.Location = New System.Drawing.Point(8, 573)
        Me.grConfidence.Name = "grConfidence"
        Me.grConfidence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grConfidence.Size = New System.Drawing.Size(207, 106)
        Me.grConfidence.TabIndex = 121
        Me.grConfidence.TabStop = False
        Me.grConfidence.Text = "Set Confidence Level"
        '
        'grSuspect
        '
        Me.grSuspect.Controls.Add(Me.RadioButton2)
        Me.grSuspect.Controls.Add(Me.RadioButton1)
        Me.grSuspect.Location = New System.Drawing.Point(6, 52)
        Me.grSuspect.Name = "grSuspect"
        Me.grSuspect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grSuspect.Size = New System.Drawing.Size(195, 48)
        Me.grSuspect.TabIndex = 113
        Me.grSuspect.TabStop = False
        Me.grSuspect.Text = "Show Suspect"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(91, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton2.TabIndex = 112
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Exception"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton1.TabIndex = 111
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "All "
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'lblConfideLevel
        '
        Me.lblConfideLevel.AutoSize = True
        Me.lblConfideLevel.Location = New System.Drawing.Point(14, 28)
        Me.lblConfideLevel.Name = "lblConfideLevel"
        Me.lblConfideLevel.Size = New System.Drawing.Size(90, 13)
        Me.lblConfideLevel.TabIndex = 110
        Me.lblConfideLevel.Text = "Confidence Level"
        '
        'ConfidNmUpDw
        '
        Me.ConfidNmUpDw.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ConfidNmUpDw.Location = New System.Drawing.Point(130, 24)
        Me.ConfidNmUpDw.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.ConfidNmUpDw.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ConfidNmUpDw.Name = "ConfidNmUpDw"
        Me.ConfidNmUpDw.Size = New System.Drawing.Size(48, 20)
        Me.ConfidNmUpDw.TabIndex = 109
        Me.ConfidNmUpDw.Value = New Decimal(New Integer() {75, 0, 0, 0})
        '
        'grLoadUnload
        '
        Me.grLoadUnload.Controls.Add(Me.lblZoom)
        Me.grLoadUnload.Controls.Add(Me.ZoomNmUpDw)
        Me.grLoadUnload.Controls.Add(Me.btnStartAnalyser)
        Me.grLoadUnload.Controls.Add(Me.btnCancel)
        Me.grLoadUnload.Location = New System.Drawing.Point(7, 481)
        Me.grLoadUnload.Name = "grLoadUnload"
        Me.grLoadUnload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grLoadUnload.Size = New System.Drawing.Size(207, 89)
        Me.grLoadUnload.TabIndex = 120
        Me.grLoadUnload.TabStop = False
        Me.grLoadUnload.Text = "Load/Unload Document"
        '
        'lblZoom
        '
        Me.lblZoom.AutoSize = True
        Me.lblZoom.Location = New System.Drawing.Point(17, 64)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(85, 13)
        Me.lblZoom.TabIndex = 110
        Me.lblZoom.Text = "Zoom In\Out (%)"
        '
        'ZoomNmUpDw
        '
        Me.ZoomNmUpDw.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ZoomNmUpDw.Location = New System.Drawing.Point(130, 60)
        Me.ZoomNmUpDw.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ZoomNmUpDw.Name = "ZoomNmUpDw"
        Me.ZoomNmUpDw.Size = New System.Drawing.Size(48, 20)
        Me.ZoomNmUpDw.TabIndex = 109
        Me.ZoomNmUpDw.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'btnStartAnalyser
        '
        Me.btnStartAnalyser.Image = CType(resources.GetObject("btnStartAnalyser.Image"), System.Drawing.Image)
        Me.btnStartAnalyser.Location = New System.Drawing.Point(29, 22)
        Me.btnStartAnalyser.Name = "btnStartAnalyser"
        Me.btnStartAnalyser.Size = New System.Drawing.Size(60, 23)
        Me.btnStartAnalyser.TabIndex = 102
        Me.btnStartAnalyser.Text = "&Start"
        Me.btnStartAnalyser.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(124, 22)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 23)
        Me.btnCancel.TabIndex = 101
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grNavigation
        '
        Me.grNavigation.Controls.Add(Me.btnPreviousTiff)
        Me.grNavigation.Controls.Add(Me.lblPreviousPage)
        Me.grNavigation.Controls.Add(Me.lblPreviousTIFF)
        Me.grNavigation.Controls.Add(Me.lblNextPage)
        Me.grNavigation.Controls.Add(Me.lblNextTIFF)
        Me.grNavigation.Controls.Add(Me.btnPreviousPage)
        Me.grNavigation.Controls.Add(Me.btnNextTiff)
        Me.grNavigation.Controls.Add(Me.btnNextPage)
        Me.grNavigation.Location = New System.Drawing.Point(7, 338)
        Me.grNavigation.Name = "grNavigation"
        Me.grNavigation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grNavigation.Size = New System.Drawing.Size(207, 138)
        Me.grNavigation.TabIndex = 119
        Me.grNavigation.TabStop = False
        Me.grNavigation.Text = "Navigate Through Pages/Documents"
        '
        'btnPreviousTiff
        '
        Me.btnPreviousTiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviousTiff.Image = CType(resources.GetObject("btnPreviousTiff.Image"), System.Drawing.Image)
        Me.btnPreviousTiff.Location = New System.Drawing.Point(27, 85)
        Me.btnPreviousTiff.Name = "btnPreviousTiff"
        Me.btnPreviousTiff.Size = New System.Drawing.Size(60, 23)
        Me.btnPreviousTiff.TabIndex = 94
        Me.btnPreviousTiff.Text = "<<"
        Me.btnPreviousTiff.UseVisualStyleBackColor = True
        '
        'lblPreviousPage
        '
        Me.lblPreviousPage.AutoSize = True
        Me.lblPreviousPage.Location = New System.Drawing.Point(19, 53)
        Me.lblPreviousPage.Name = "lblPreviousPage"
        Me.lblPreviousPage.Size = New System.Drawing.Size(76, 13)
        Me.lblPreviousPage.TabIndex = 105
        Me.lblPreviousPage.Text = "Previous Page"
        Me.lblPreviousPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPreviousTIFF
        '
        Me.lblPreviousTIFF.AutoSize = True
        Me.lblPreviousTIFF.Location = New System.Drawing.Point(21, 117)
        Me.lblPreviousTIFF.Name = "lblPreviousTIFF"
        Me.lblPreviousTIFF.Size = New System.Drawing.Size(73, 13)
        Me.lblPreviousTIFF.TabIndex = 106
        Me.lblPreviousTIFF.Text = "Previous TIFF"
        Me.lblPreviousTIFF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextPage
        '
        Me.lblNextPage.AutoSize = True
        Me.lblNextPage.Location = New System.Drawing.Point(124, 53)
        Me.lblNextPage.Name = "lblNextPage"
        Me.lblNextPage.Size = New System.Drawing.Size(57, 13)
        Me.lblNextPage.TabIndex = 104
        Me.lblNextPage.Text = "Next Page"
        Me.lblNextPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextTIFF
        '
        Me.lblNextTIFF.AutoSize = True
        Me.lblNextTIFF.Location = New System.Drawing.Point(125, 117)
        Me.lblNextTIFF.Name = "lblNextTIFF"
        Me.lblNextTIFF.Size = New System.Drawing.Size(54, 13)
        Me.lblNextTIFF.TabIndex = 103
        Me.lblNextTIFF.Text = "Next TIFF"
        Me.lblNextTIFF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPreviousPage
        '
        Me.btnPreviousPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviousPage.Image = CType(resources.GetObject("btnPreviousPage.Image"), System.Drawing.Image)
        Me.btnPreviousPage.Location = New System.Drawing.Point(27, 23)
        Me.btnPreviousPage.Name = "btnPreviousPage"
        Me.btnPreviousPage.Size = New System.Drawing.Size(60, 23)
        Me.btnPreviousPage.TabIndex = 95
        Me.btnPreviousPage.Text = "<"
        Me.btnPreviousPage.UseVisualStyleBackColor = True
        '
        'btnNextTiff
        '
        Me.btnNextTiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextTiff.Image = CType(resources.GetObject("btnNextTiff.Image"), System.Drawing.Image)
        Me.btnNextTiff.Location = New System.Drawing.Point(122, 85)
        Me.btnNextTiff.Name = "btnNextTiff"
        Me.btnNextTiff.Size = New System.Drawing.Size(60, 23)
        Me.btnNextTiff.TabIndex = 97
        Me.btnNextTiff.Text = ">>"
        Me.btnNextTiff.UseVisualStyleBackColor = True
        '
        'btnNextPage
        '
        Me.btnNextPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextPage.Image = CType(resources.GetObject("btnNextPage.Image"), System.Drawing.Image)
        Me.btnNextPage.Location = New System.Drawing.Point(122, 23)
        Me.btnNextPage.Name = "btnNextPage"
        Me.btnNextPage.Size = New System.Drawing.Size(60, 23)
        Me.btnNextPage.TabIndex = 96
        Me.btnNextPage.Text = ">"
        Me.btnNextPage.UseVisualStyleBackColor = True
        '
        'grExport
        '
        Me.grExport.Controls.Add(Me.btnTIFF)
        Me.grExport.Controls.Add(Me.btnTIFF2PDF)
        Me.grExport.Location = New System.Drawing.Point(7, 679)
        Me.grExport.Name = "grExport"
        Me.grExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grExport.Size = New System.Drawing.Size(207, 58)
        Me.grExport.TabIndex = 118
        Me.grExport.TabStop = False
        Me.grExport.Text = "Export Document"
        '
        'btnTIFF
        '
        Me.btnTIFF.BackgroundImage = CType(resources.GetObject("btnTIFF.BackgroundImage"), System.Drawing.Image)
        Me.btnTIFF.Location = New System.Drawing.Point(29, 22)
        Me.btnTIFF.Name = "btnTIFF"
        Me.btnTIFF.Size = New System.Drawing.Size(60, 23)
        Me.btnTIFF.TabIndex = 114
        Me.btnTIFF.Text = "TIFF"
        Me.btnTIFF.UseVisualStyleBackColor = True
        '
        'btnTIFF2PDF
        '
        Me.btnTIFF2PDF.Image = CType(resources.GetObject("btnTIFF2PDF.Image"), System.Drawing.Image)
        Me.btnTIFF2PDF.Location = New System.Drawing.Point(124, 22)
        Me.btnTIFF2PDF.Name = "btnTIFF2PDF"
        Me.btnTIFF2PDF.Size = New System.Drawing.Size(60, 23)
        Me.btnTIFF2PDF.TabIndex = 112
        Me.btnTIFF2PDF.Text = "PDF"
        Me.btnTIFF2PDF.UseVisualStyleBackColor = True
        '
        'grProcessStatus
        '
        Me.grProcessStatus.Controls.Add(Me.rtbAnalyse)
        Me.grProcessStatus.Location = New System.Drawing.Point(7, 3)
        Me.grProcessStatus.Name = "grProcessStatus"
        Me.grProcessStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grProcessStatus.Size = New System.Drawing.Size(207, 218)
        Me.grProcessStatus.TabIndex = 93
        Me.grProcessStatus.TabStop = False
        Me.grProcessStatus.Text = "Process Status"
        '
        'rtbAnalyse
        '
        Me.rtbAnalyse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbAnalyse.Location = New System.Drawing.Point(7, 13)
        Me.rtbAnalyse.Name = "rtbAnalyse"
        Me.rtbAnalyse.Size = New System.Drawing.Size(194, 198)
        Me.rtbAnalyse.TabIndex = 4
        Me.rtbAnalyse.Text = ""
        '
        'grVerify
        '
        Me.grVerify.Controls.Add(Me.btnNextAnnot)
        Me.grVerify.Controls.Add(Me.btnDeleteAnnot)
        Me.grVerify.Controls.Add(Me.lblerror)
        Me.grVerify.Controls.Add(Me.btnTest)
        Me.grVerify.Controls.Add(Me.btnMask)
        Me.grVerify.Location = New System.Drawing.Point(7, 248)
        Me.grVerify.Name = "grVerify"
        Me.grVerify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grVerify.Size = New System.Drawing.Size(207, 84)
        Me.grVerify.TabIndex = 117
        Me.grVerify.TabStop = False
        Me.grVerify.Text = "IMask Tools"
        '
        'btnNextAnnot
        '
        Me.btnNextAnnot.Location = New System.Drawing.Point(56, 52)
        Me.btnNextAnnot.Name = "btnNextAnnot"
        Me.btnNextAnnot.Size = New System.Drawing.Size(92, 23)
        Me.btnNextAnnot.TabIndex = 43
        Me.btnNextAnnot.Text = "Next Exception"
        Me.btnNextAnnot.UseVisualStyleBackColor = True
        Me.btnNextAnnot.Visible = False
        '
        'btnDeleteAnnot
        '
        Me.btnDeleteAnnot.Location = New System.Drawing.Point(141, 21)
        Me.btnDeleteAnnot.Name = "btnDeleteAnnot"
        Me.btnDeleteAnnot.Size = New System.Drawing.Size(60, 23)
        Me.btnDeleteAnnot.TabIndex = 43
        Me.btnDeleteAnnot.Text = "UnMask"
        Me.btnDeleteAnnot.UseVisualStyleBackColor = True
        '
        'lblerror
        '
        Me.lblerror.AutoSize = True
        Me.lblerror.Location = New System.Drawing.Point(94, 55)
        Me.lblerror.Name = "lblerror"
        Me.lblerror.Size = New System.Drawing.Size(0, 13)
        Me.lblerror.TabIndex = 2
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(73, 21)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(60, 23)
        Me.btnTest.TabIndex = 1
        Me.btnTest.Text = "Resize"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'btnMask
        '
        Me.btnMask.Location = New System.Drawing.Point(5, 21)
        Me.btnMask.Name = "btnMask"
        Me.btnMask.Size = New System.Drawing.Size(60, 23)
        Me.btnMask.TabIndex = 0
        Me.btnMask.Text = "Mask"
        Me.btnMask.UseVisualStyleBackColor = True
        '
        'lblPageCount
        '
        Me.lblPageCount.AutoSize = True
        Me.lblPageCount.Location = New System.Drawing.Point(136, 231)
        Me.lblPageCount.Name = "lblPageCount"
        Me.lblPageCount.Size = New System.Drawing.Size(13, 13)
        Me.lblPageCount.TabIndex = 98
        Me.lblPageCount.Text = ">"
        Me.lblPageCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyphen
        '
        Me.lblHyphen.AutoSize = True
        Me.lblHyphen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyphen.Location = New System.Drawing.Point(102, 227)
        Me.lblHyphen.Name = "lblHyphen"
        Me.lblHyphen.Size = New System.Drawing.Size(25, 20)
        Me.lblHyphen.TabIndex = 99
        Me.lblHyphen.Text = " - "
        Me.lblHyphen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(154, 759)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 23)
        Me.btnSave.TabIndex = 111
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Visible = False
        '
        'lblCurrentPage
        '
        Me.lblCurrentPage.AutoSize = True
        Me.lblCurrentPage.Location = New System.Drawing.Point(77, 231)
        Me.lblCurrentPage.Name = "lblCurrentPage"
        Me.lblCurrentPage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblCurrentPage.Size = New System.Drawing.Size(13, 13)
        Me.lblCurrentPage.TabIndex = 100
        Me.lblCurrentPage.Text = "<"
        Me.lblCurrentPage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IMaskMenu
        '
        Me.IMaskMenu.Dock = System.Windows.Forms.DockStyle.None
        Me.IMaskMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmVerify, Me.tsmPage, Me.tsmExit, Me.tsmRotateRight, Me.tsmZoom, Me.tsmDeleteAnnot})
        Me.IMaskMenu.Location = New System.Drawing.Point(0, 0)
        Me.IMaskMenu.Name = "IMaskMenu"
        Me.IMaskMenu.Size = New System.Drawing.Size(377, 24)
        Me.IMaskMenu.TabIndex = 47
        Me.IMaskMenu.Text = "Menubar"
        Me.IMaskMenu.Visible = False
        '
        'tsmOpen
        '
        Me.tsmOpen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenPDF})
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpen.ShowShortcutKeys = False
        Me.tsmOpen.Size = New System.Drawing.Size(45, 20)
        Me.tsmOpen.Text = "Open"
        '
        'tsmOpenPDF
        '
        Me.tsmOpenPDF.Name = "tsmOpenPDF"
        Me.tsmOpenPDF.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenPDF.Size = New System.Drawing.Size(195, 22)
        Me.tsmOpenPDF.Text = "Select Batches"
        '
        'tsmVerify
        '
        Me.tsmVerify.Name = "tsmVerify"
        Me.tsmVerify.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.tsmVerify.Size = New System.Drawing.Size(47, 20)
        Me.tsmVerify.Text = "Verify"
        '
        'tsmPage
        '
        Me.tsmPage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrevPage, Me.tsmNextPage})
        Me.tsmPage.Name = "tsmPage"
        Me.tsmPage.Size = New System.Drawing.Size(43, 20)
        Me.tsmPage.Text = "Page"
        '
        'tsmPrevPage
        '
        Me.tsmPrevPage.Name = "tsmPrevPage"
        Me.tsmPrevPage.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmPrevPage.Size = New System.Drawing.Size(158, 22)
        Me.tsmPrevPage.Text = "Prev. Page"
        '
        'tsmNextPage
        '
        Me.tsmNextPage.Name = "tsmNextPage"
        Me.tsmNextPage.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmNextPage.Size = New System.Drawing.Size(158, 22)
        Me.tsmNextPage.Text = "Next. Page"
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.tsmExit.Size = New System.Drawing.Size(37, 20)
        Me.tsmExit.Text = "Exit"
        '
        'tsmRotateRight
        '
        Me.tsmRotateRight.Name = "tsmRotateRight"
        Me.tsmRotateRight.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.tsmRotateRight.Size = New System.Drawing.Size(80, 20)
        Me.tsmRotateRight.Text = "Rotate Right"
        '
        'tsmZoom
        '
        Me.tsmZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmZoomIn, Me.tsmZoomOut})
        Me.tsmZoom.Name = "tsmZoom"
        Me.tsmZoom.Size = New System.Drawing.Size(45, 20)
        Me.tsmZoom.Text = "Zoom"
        '
        'tsmZoomIn
        '
        Me.tsmZoomIn.Name = "tsmZoomIn"
        Me.tsmZoomIn.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmZoomIn.Size = New System.Drawing.Size(157, 22)
        Me.tsmZoomIn.Text = "Zoom In"
        '
        'tsmZoomOut
        '
        Me.tsmZoomOut.Name = "tsmZoomOut"
        Me.tsmZoomOut.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmZoomOut.Size = New System.Drawing.Size(157, 22)
        Me.tsmZoomOut.Text = "Zoom Out"
        '
        'tsmDeleteAnnot
        '
        Me.tsmDeleteAnnot.Name = "tsmDeleteAnnot"
        Me.tsmDeleteAnnot.Size = New System.Drawing.Size(72, 20)
        Me.tsmDeleteAnnot.Text = "Delete SSN"
        '
        'Browser
        '
        Me.Browser.ShowNewFolderButton = False
        '
        'OpenFileD
        '
        Me.OpenFileD.FileName = "OpenFileD"
        '
        'frmIMask_Reflesh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(1028, 746)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIMask_Reflesh"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Review ->  i-Mask  Ver 1.00 - Example Imaging Corp."
        Me.Statusbar.ResumeLayout(False)
        Me.Statusbar.PerformLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.TCTools.ResumeLayout(False)
        Me.tbTasks.ResumeLayout(False)
        Me.flowLayoutPanel1.ResumeLayout(False)
        CType(Me.pcSelectFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcUNmask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcFirstPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcPrevPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcNextPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcLastPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcRotateLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcRotateRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcFit2Width, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcBestFit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcZoomIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcZoomOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcTiffSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcPrevDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcNextDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.grTiffDisplay.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.pnlSelectDirectories.ResumeLayout(False)
        Me.pnlSelectDirectories.PerformLayout()
        Me.grDirectory.ResumeLayout(False)
        Me.grUserControls.ResumeLayout(False)
        Me.grUserControls.PerformLayout()
        Me.grConfidence.ResumeLayout(False)
        Me.grConfidence.PerformLayout()
        Me.grSuspect.ResumeLayout(False)
        Me.grSuspect.PerformLayout()
        CType(Me.ConfidNmUpDw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grLoadUnload.ResumeLayout(False)
        Me.grLoadUnload.PerformLayout()
        CType(Me.ZoomNmUpDw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grNavigation.ResumeLayout(False)
        Me.grNavigation.PerformLayout()
        Me.grExport.ResumeLayout(False)
        Me.grProcessStatus.ResumeLayout(False)
        Me.grVerify.ResumeLayout(False)
        Me.grVerify.PerformLayout()
        Me.IMaskMenu.ResumeLayout(False)
        Me.IMaskMenu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
