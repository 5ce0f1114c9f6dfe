Partial Class frmIMask_Head
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIMask_Head))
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
        Me.pcOpen = New System.Windows.Forms.PictureBox()
        Me.pcPending = New System.Windows.Forms.PictureBox()
        Me.pcOption = New System.Windows.Forms.PictureBox()
        Me.pcExit = New System.Windows.Forms.PictureBox()
        Me.picVerify = New System.Windows.Forms.PictureBox()
        Me.lblQueue = New System.Windows.Forms.Label()
        Me.tpVerification = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtConfidence = New System.Windows.Forms.RichTextBox()
        Me.pcNextExp = New System.Windows.Forms.PictureBox()
        Me.pcSelect = New System.Windows.Forms.PictureBox()
        Me.pcUNmask = New System.Windows.Forms.PictureBox()
        Me.pcPrevDoc = New System.Windows.Forms.PictureBox()
        Me.pcNextDoc = New System.Windows.Forms.PictureBox()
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
        Me.tpReview = New System.Windows.Forms.TabPage()
        Me.pcReview = New System.Windows.Forms.PictureBox()
        Me.tpHelp = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pcHelp = New System.Windows.Forms.PictureBox()
        Me.pcAbout = New System.Windows.Forms.PictureBox()
        Me.pcToolTips = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.grTiffDisplay = New System.Windows.Forms.GroupBox()
        Me.AnnoteView = New Atalasoft.Annotate.UI.AnnotateViewer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lblPages = New System.Windows.Forms.Label()
        Me.LB_P = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFileSize = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblinQueue = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.LblDiplayOutputFiles = New System.Windows.Forms.Label()
        Me.LblDiplayInputFiles = New System.Windows.Forms.Label()
        Me.LB_1 = New System.Windows.Forms.Label()
        Me.PB_1 = New System.Windows.Forms.ProgressBar()
        Me.LB_0 = New System.Windows.Forms.Label()
        Me.PB_0 = New System.Windows.Forms.ProgressBar()
        Me.pnlSelectDirectories = New System.Windows.Forms.Panel()
        Me.chkGenPROBatch = New System.Windows.Forms.CheckBox()
        Me.chkVerifyQueue = New System.Windows.Forms.CheckBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.rtbStatus = New System.Windows.Forms.RichTextBox()
        Me.btnCancle = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grDirectory = New System.Windows.Forms.GroupBox()
        Me.chkSubDirListBox = New System.Windows.Forms.CheckedListBox()
        Me.grUserControls = New System.Windows.Forms.GroupBox()
        Me.txtFirethread = New System.Windows.Forms.TextBox()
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
        Me.tsmOpenTIFF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNextDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVerify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNextPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGoToNextExcp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRotateRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDeleteAnnot = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Browser = New System.Windows.Forms.FolderBrowserDialog()
        Me.tmrLoadImage = New System.Windows.Forms.Timer(Me.components)
        Me.ttTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.imgImage = New System.Windows.Forms.ImageList(Me.components)
        Me.tmSingleImage = New System.Windows.Forms.Timer(Me.components)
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
        CType(Me.pcOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcPending, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVerify, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVerification.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.pcNextExp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcUNmask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcPrevDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcNextDoc, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tpReview.SuspendLayout()
        CType(Me.pcReview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHelp.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.pcHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcAbout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcToolTips, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Statusbar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Statusbar.Dock = System.Windows.Forms.DockStyle.None
        Me.Statusbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslBatchName, Me.tsslBatchNameD, Me.tsslTIFFName, Me.tsslTIFFNameD, Me.tsslTIFFNo, Me.tsslTIFFNoD, Me.tsslPageNo, Me.tsslPageNoD, Me.tsslMultiOrNot, Me.tslExtra, Me.tslProgress})
        Me.Statusbar.Location = New System.Drawing.Point(0, 0)
        Me.Statusbar.Name = "Statusbar"
        Me.Statusbar.ShowItemToolTips = True
        Me.Statusbar.Size = New System.Drawing.Size(1028, 22)
        Me.Statusbar.TabIndex = 44
        '
        'tsslBatchName
        '
        Me.tsslBatchName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslBatchName.Name = "tsslBatchName"
        Me.tsslBatchName.Size = New System.Drawing.Size(68, 17)
        Me.tsslBatchName.Text = "Batch Name:"
        Me.tsslBatchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslBatchName.Visible = False
        '
        'tsslBatchNameD
        '
        Me.tsslBatchNameD.AutoSize = False
        Me.tsslBatchNameD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslBatchNameD.Name = "tsslBatchNameD"
        Me.tsslBatchNameD.Size = New System.Drawing.Size(99, 17)
        Me.tsslBatchNameD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslTIFFName
        '
        Me.tsslTIFFName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFName.Name = "tsslTIFFName"
        Me.tsslTIFFName.Size = New System.Drawing.Size(63, 17)
        Me.tsslTIFFName.Text = "TIFF Name:"
        Me.tsslTIFFName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslTIFFName.Visible = False
        '
        'tsslTIFFNameD
        '
        Me.tsslTIFFNameD.AutoSize = False
        Me.tsslTIFFNameD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFNameD.Name = "tsslTIFFNameD"
        Me.tsslTIFFNameD.Size = New System.Drawing.Size(120, 17)
        Me.tsslTIFFNameD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslTIFFNo
        '
        Me.tsslTIFFNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFNo.Name = "tsslTIFFNo"
        Me.tsslTIFFNo.Size = New System.Drawing.Size(49, 17)
        Me.tsslTIFFNo.Text = "TIFF No:"
        Me.tsslTIFFNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslTIFFNo.Visible = False
        '
        'tsslTIFFNoD
        '
        Me.tsslTIFFNoD.AutoSize = False
        Me.tsslTIFFNoD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTIFFNoD.Name = "tsslTIFFNoD"
        Me.tsslTIFFNoD.Size = New System.Drawing.Size(62, 17)
        Me.tsslTIFFNoD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslPageNo
        '
        Me.tsslPageNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslPageNo.Name = "tsslPageNo"
        Me.tsslPageNo.Size = New System.Drawing.Size(51, 17)
        Me.tsslPageNo.Text = "Page No:"
        Me.tsslPageNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslPageNo.Visible = False
        '
        'tsslPageNoD
        '
        Me.tsslPageNoD.AutoSize = False
        Me.tsslPageNoD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslPageNoD.Name = "tsslPageNoD"
        Me.tsslPageNoD.Size = New System.Drawing.Size(61, 17)
        Me.tsslPageNoD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslMultiOrNot
        '
        Me.tsslMultiOrNot.AutoSize = False
        Me.tsslMultiOrNot.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslMultiOrNot.ForeColor = System.Drawing.Color.Red
        Me.tsslMultiOrNot.Name = "tsslMultiOrNot"
        Me.tsslMultiOrNot.Size = New System.Drawing.Size(80, 17)
        Me.tsslMultiOrNot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslExtra
        '
        Me.tslExtra.AutoSize = False
        Me.tslExtra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslExtra.Name = "tslExtra"
        Me.tslExtra.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tslExtra.Size = New System.Drawing.Size(170, 17)
        '
        'tslProgress
        '
        Me.tslProgress.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tslProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tslProgress.MarqueeAnimationSpeed = 10
        Me.tslProgress.Name = "tslProgress"
        Me.tslProgress.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tslProgress.Size = New System.Drawing.Size(250, 16)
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
        Me.SplitContainer3.SplitterDistance = 61
        Me.SplitContainer3.TabIndex = 2
        '
        'TCTools
        '
        Me.TCTools.Controls.Add(Me.tbTasks)
        Me.TCTools.Controls.Add(Me.tpVerification)
        Me.TCTools.Controls.Add(Me.tpReview)
        Me.TCTools.Controls.Add(Me.tpHelp)
        Me.TCTools.Dock = System.Windows.Forms.DockStyle.Top
        Me.TCTools.HotTrack = True
        Me.TCTools.Location = New System.Drawing.Point(0, 0)
        Me.TCTools.Name = "TCTools"
        Me.TCTools.SelectedIndex = 0
        Me.TCTools.ShowToolTips = True
        Me.TCTools.Size = New System.Drawing.Size(1028, 67)
        Me.TCTools.TabIndex = 46
        '
        'tbTasks
        '
        Me.tbTasks.Controls.Add(Me.flowLayoutPanel1)
        Me.tbTasks.Location = New System.Drawing.Point(4, 22)
        Me.tbTasks.Name = "tbTasks"
        Me.tbTasks.Padding = New System.Windows.Forms.Padding(3)
        Me.tbTasks.Size = New System.Drawing.Size(1020, 41)
        Me.tbTasks.TabIndex = 0
        Me.tbTasks.Text = "Files"
        Me.tbTasks.UseVisualStyleBackColor = True
        '
        'flowLayoutPanel1
        '
        Me.flowLayoutPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.flowLayoutPanel1.Controls.Add(Me.pcSelectFile)
        Me.flowLayoutPanel1.Controls.Add(Me.pcOpen)
        Me.flowLayoutPanel1.Controls.Add(Me.pcPending)
        Me.flowLayoutPanel1.Controls.Add(Me.pcOption)
        Me.flowLayoutPanel1.Controls.Add(Me.pcExit)
        Me.flowLayoutPanel1.Controls.Add(Me.picVerify)
        Me.flowLayoutPanel1.Controls.Add(Me.lblQueue)
        Me.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.flowLayoutPanel1.Name = "flowLayoutPanel1"
        Me.flowLayoutPanel1.Size = New System.Drawing.Size(1014, 35)
        Me.flowLayoutPanel1.TabIndex = 2
        '
        'pcSelectFile
        '
        Me.pcSelectFile.Image = CType(resources.GetObject("pcSelectFile.Image"), System.Drawing.Image)
        Me.pcSelectFile.Location = New System.Drawing.Point(3, 3)
        Me.pcSelectFile.Name = "pcSelectFile"
        Me.pcSelectFile.Size = New System.Drawing.Size(30, 30)
        Me.pcSelectFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcSelectFile.TabIndex = 12
        Me.pcSelectFile.TabStop = False
        Me.ttTips.SetToolTip(Me.pcSelectFile, "Click to Select Document for processing")
        '
        'pcOpen
        '
        Me.pcOpen.Image = CType(resources.GetObject("pcOpen.Image"), System.Drawing.Image)
        Me.pcOpen.Location = New System.Drawing.Point(39, 3)
        Me.pcOpen.Name = "pcOpen"
        Me.pcOpen.Size = New System.Drawing.Size(30, 30)
        Me.pcOpen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcOpen.TabIndex = 0
        Me.pcOpen.TabStop = False
        Me.ttTips.SetToolTip(Me.pcOpen, "Click to select root folder for processing")
        '
        'pcPending
        '
        Me.pcPending.Image = CType(resources.GetObject("pcPending.Image"), System.Drawing.Image)
        Me.pcPending.Location = New System.Drawing.Point(75, 3)
        Me.pcPending.Name = "pcPending"
        Me.pcPending.Size = New System.Drawing.Size(30, 30)
        Me.pcPending.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcPending.TabIndex = 11
        Me.pcPending.TabStop = False
        Me.ttTips.SetToolTip(Me.pcPending, "Click to do Pending Verifications checks")
        '
        'pcOption
        '
        Me.pcOption.Image = CType(resources.GetObject("pcOption.Image"), System.Drawing.Image)
        Me.pcOption.Location = New System.Drawing.Point(111, 3)
        Me.pcOption.Name = "pcOption"
        Me.pcOption.Size = New System.Drawing.Size(30, 30)
        Me.pcOption.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcOption.TabIndex = 13
        Me.pcOption.TabStop = False
        Me.ttTips.SetToolTip(Me.pcOption, "Options")
        '
        'pcExit
        '
        Me.pcExit.Image = CType(resources.GetObject("pcExit.Image"), System.Drawing.Image)
        Me.pcExit.Location = New System.Drawing.Point(147, 3)
        Me.pcExit.Name = "pcExit"
        Me.pcExit.Size = New System.Drawing.Size(30, 30)
        Me.pcExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcExit.TabIndex = 7
        Me.pcExit.TabStop = False
        Me.ttTips.SetToolTip(Me.pcExit, "Exit Application")
        '
        'picVerify
        '
        Me.picVerify.Image = CType(resources.GetObject("picVerify.Image"), System.Drawing.Image)
        Me.picVerify.Location = New System.Drawing.Point(183, 3)
        Me.picVerify.Name = "picVerify"
        Me.picVerify.Size = New System.Drawing.Size(30, 30)
        Me.picVerify.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picVerify.TabIndex = 10
        Me.picVerify.TabStop = False
        Me.ttTips.SetToolTip(Me.picVerify, "Click here to Verify Documents")
        Me.picVerify.Visible = False
        '
        'lblQueue
        '
        Me.lblQueue.AutoSize = True
        Me.lblQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQueue.Location = New System.Drawing.Point(219, 0)
        Me.lblQueue.Name = "lblQueue"
        Me.lblQueue.Size = New System.Drawing.Size(14, 13)
        Me.lblQueue.TabIndex = 9
        Me.lblQueue.Text = "0"
        Me.lblQueue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttTips.SetToolTip(Me.lblQueue, """Pending Verifications""")
        Me.lblQueue.Visible = False
        '
        'tpVerification
        '
        Me.tpVerification.Controls.Add(Me.FlowLayoutPanel2)
        Me.tpVerification.Location = New System.Drawing.Point(4, 22)
        Me.tpVerification.Name = "tpVerification"
        Me.tpVerification.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVerification.Size = New System.Drawing.Size(1020, 41)
        Me.tpVerification.TabIndex = 1
        Me.tpVerification.Text = "Verification"
        Me.tpVerification.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FlowLayoutPanel2.Controls.Add(Me.txtConfidence)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcNextExp)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcSelect)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcUNmask)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcPrevDoc)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcNextDoc)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcFirstPage)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcPrevPage)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcNextPage)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcLastPage)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcRotateLeft)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcRotateRight)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcFit2Width)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcBestFit)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcZoomIn)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcZoomOut)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcSave)
        Me.FlowLayoutPanel2.Controls.Add(Me.pcTiffSave)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(1137, 36)
        Me.FlowLayoutPanel2.TabIndex = 3
        '
        'txtConfidence
        '
        Me.txtConfidence.BackColor = System.Drawing.Color.White
        Me.txtConfidence.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfidence.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtConfidence.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfidence.Location = New System.Drawing.Point(3, 3)
        Me.txtConfidence.MaxLength = 2
        Me.txtConfidence.Multiline = False
        Me.txtConfidence.Name = "txtConfidence"
        Me.txtConfidence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConfidence.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtConfidence.Size = New System.Drawing.Size(30, 30)
        Me.txtConfidence.TabIndex = 20
        Me.txtConfidence.Text = "75"
        Me.ttTips.SetToolTip(Me.txtConfidence, "Enter Confidence Level Between 10 To 90.")
        '
        'pcNextExp
        '
        Me.pcNextExp.Image = CType(resources.GetObject("pcNextExp.Image"), System.Drawing.Image)
        Me.pcNextExp.Location = New System.Drawing.Point(39, 3)
        Me.pcNextExp.Name = "pcNextExp"
        Me.pcNextExp.Size = New System.Drawing.Size(30, 30)
        Me.pcNextExp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcNextExp.TabIndex = 6
        Me.pcNextExp.TabStop = False
        Me.ttTips.SetToolTip(Me.pcNextExp, "Click to move focus to Next Exception")
        '
        'pcSelect
        '
        Me.pcSelect.Image = My.Resources.Resources._select
        Me.pcSelect.Location = New System.Drawing.Point(75, 3)
        Me.pcSelect.Name = "pcSelect"
        Me.pcSelect.Size = New System.Drawing.Size(30, 30)
        Me.pcSelect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcSelect.TabIndex = 7
        Me.pcSelect.TabStop = False
        Me.ttTips.SetToolTip(Me.pcSelect, "Click  for Manual Masking")
        '
        'pcUNmask
        '
        Me.pcUNmask.Image = CType(resources.GetObject("pcUNmask.Image"), System.Drawing.Image)
        Me.pcUNmask.Location = New System.Drawing.Point(111, 3)
        Me.pcUNmask.Name = "pcUNmask"
        Me.pcUNmask.Size = New System.Drawing.Size(30, 30)
        Me.pcUNmask.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcUNmask.TabIndex = 8
        Me.pcUNmask.TabStop = False
        Me.ttTips.SetToolTip(Me.pcUNmask, "Remove Selected Annotation")
        '
        'pcPrevDoc
        '
        Me.pcPrevDoc.Image = CType(resources.GetObject("pcPrevDoc.Image"), System.Drawing.Image)
        Me.pcPrevDoc.Location = New System.Drawing.Point(147, 3)
        Me.pcPrevDoc.Name = "pcPrevDoc"
        Me.pcPrevDoc.Size = New System.Drawing.Size(30, 30)
        Me.pcPrevDoc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcPrevDoc.TabIndex = 0
        Me.pcPrevDoc.TabStop = False
        Me.ttTips.SetToolTip(Me.pcPrevDoc, "Click to move to Previous Document")
        '
        'pcNextDoc
        '
        Me.pcNextDoc.Image = CType(resources.GetObject("pcNextDoc.Image"), System.Drawing.Image)
        Me.pcNextDoc.Location = New System.Drawing.Point(183, 3)
        Me.pcNextDoc.Name = "pcNextDoc"
        Me.pcNextDoc.Size = New System.Drawing.Size(30, 30)
        Me.pcNextDoc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcNextDoc.TabIndex = 14
        Me.pcNextDoc.TabStop = False
        Me.ttTips.SetToolTip(Me.pcNextDoc, "Click to move to  Next  Document")
        '
        'pcFirstPage
        '
        Me.pcFirstPage.Image = CType(resources.GetObject("pcFirstPage.Image"), System.Drawing.Image)
        Me.pcFirstPage.Location = New System.Drawing.Point(219, 3)
        Me.pcFirstPage.Name = "pcFirstPage"
        Me.pcFirstPage.Size = New System.Drawing.Size(30, 30)
        Me.pcFirstPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcFirstPage.TabIndex = 2
        Me.pcFirstPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcFirstPage, "Click  to move to First Page of a Document")
        '
        'pcPrevPage
        '
        Me.pcPrevPage.Image = CType(resources.GetObject("pcPrevPage.Image"), System.Drawing.Image)
        Me.pcPrevPage.Location = New System.Drawing.Point(255, 3)
        Me.pcPrevPage.Name = "pcPrevPage"
        Me.pcPrevPage.Size = New System.Drawing.Size(30, 30)
        Me.pcPrevPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcPrevPage.TabIndex = 3
        Me.pcPrevPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcPrevPage, "Click to move to Previous Page of a Document")
        '
        'pcNextPage
        '
        Me.pcNextPage.Image = CType(resources.GetObject("pcNextPage.Image"), System.Drawing.Image)
        Me.pcNextPage.Location = New System.Drawing.Point(291, 3)
        Me.pcNextPage.Name = "pcNextPage"
        Me.pcNextPage.Size = New System.Drawing.Size(30, 30)
        Me.pcNextPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcNextPage.TabIndex = 4
        Me.pcNextPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcNextPage, "Click to move to Next Page of a Document")
        '
        'pcLastPage
        '
        Me.pcLastPage.Image = CType(resources.GetObject("pcLastPage.Image"), System.Drawing.Image)
        Me.pcLastPage.Location = New System.Drawing.Point(327, 3)
        Me.pcLastPage.Name = "pcLastPage"
        Me.pcLastPage.Size = New System.Drawing.Size(30, 30)
        Me.pcLastPage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcLastPage.TabIndex = 5
        Me.pcLastPage.TabStop = False
        Me.ttTips.SetToolTip(Me.pcLastPage, "Click to move to Last Page of a Document")
        '
        'pcRotateLeft
        '
        Me.pcRotateLeft.Image = CType(resources.GetObject("pcRotateLeft.Image"), System.Drawing.Image)
        Me.pcRotateLeft.Location = New System.Drawing.Point(363, 3)
        Me.pcRotateLeft.Name = "pcRotateLeft"
        Me.pcRotateLeft.Size = New System.Drawing.Size(30, 30)
        Me.pcRotateLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcRotateLeft.TabIndex = 18
        Me.pcRotateLeft.TabStop = False
        Me.ttTips.SetToolTip(Me.pcRotateLeft, "Click to Rotate Image on Left")
        '
        'pcRotateRight
        '
        Me.pcRotateRight.Image = CType(resources.GetObject("pcRotateRight.Image"), System.Drawing.Image)
        Me.pcRotateRight.Location = New System.Drawing.Point(399, 3)
        Me.pcRotateRight.Name = "pcRotateRight"
        Me.pcRotateRight.Size = New System.Drawing.Size(30, 30)
        Me.pcRotateRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcRotateRight.TabIndex = 10
        Me.pcRotateRight.TabStop = False
        Me.ttTips.SetToolTip(Me.pcRotateRight, "Click to Rotate Image on Right")
        '
        'pcFit2Width
        '
        Me.pcFit2Width.Image = CType(resources.GetObject("pcFit2Width.Image"), System.Drawing.Image)
        Me.pcFit2Width.InitialImage = CType(resources.GetObject("pcFit2Width.InitialImage"), System.Drawing.Image)
        Me.pcFit2Width.Location = New System.Drawing.Point(435, 3)
        Me.pcFit2Width.Name = "pcFit2Width"
        Me.pcFit2Width.Size = New System.Drawing.Size(30, 30)
        Me.pcFit2Width.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcFit2Width.TabIndex = 11
        Me.pcFit2Width.TabStop = False
        Me.ttTips.SetToolTip(Me.pcFit2Width, "Fit to Width")
        '
        'pcBestFit
        '
        Me.pcBestFit.Image = CType(resources.GetObject("pcBestFit.Image"), System.Drawing.Image)
        Me.pcBestFit.InitialImage = CType(resources.GetObject("pcBestFit.InitialImage"), System.Drawing.Image)
        Me.pcBestFit.Location = New System.Drawing.Point(471, 3)
        Me.pcBestFit.Name = "pcBestFit"
        Me.pcBestFit.Size = New System.Drawing.Size(30, 30)
        Me.pcBestFit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcBestFit.TabIndex = 21
        Me.pcBestFit.TabStop = False
        Me.ttTips.SetToolTip(Me.pcBestFit, "Best Fit")
        '
        'pcZoomIn
        '
        Me.pcZoomIn.Image = CType(resources.GetObject("pcZoomIn.Image"), System.Drawing.Image)
        Me.pcZoomIn.Location = New System.Drawing.Point(507, 3)
        Me.pcZoomIn.Name = "pcZoomIn"
        Me.pcZoomIn.Size = New System.Drawing.Size(30, 30)
        Me.pcZoomIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcZoomIn.TabIndex = 12
        Me.pcZoomIn.TabStop = False
        Me.ttTips.SetToolTip(Me.pcZoomIn, "Zoom In")
        '
        'pcZoomOut
        '
        Me.pcZoomOut.Image = CType(resources.GetObject("pcZoomOut.Image"), System.Drawing.Image)
        Me.pcZoomOut.Location = New System.Drawing.Point(543, 3)
        Me.pcZoomOut.Name = "pcZoomOut"
        Me.pcZoomOut.Size = New System.Drawing.Size(30, 30)
        Me.pcZoomOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcZoomOut.TabIndex = 13
        Me.pcZoomOut.TabStop = False
        Me.ttTips.SetToolTip(Me.pcZoomOut, "Zoom Out")
        '
        'pcSave
        '
        Me.pcSave.Image = CType(resources.GetObject("pcSave.Image"), System.Drawing.Image)
        Me.pcSave.Location = New System.Drawing.Point(579, 3)
        Me.pcSave.Name = "pcSave"
        Me.pcSave.Size = New System.Drawing.Size(30, 30)
        Me.pcSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcSave.TabIndex = 16
        Me.pcSave.TabStop = False
        Me.ttTips.SetToolTip(Me.pcSave, "Click to Save Document as PDF")
        '
        'pcTiffSave
        '
        Me.pcTiffSave.Image = CType(resources.GetObject("pcTiffSave.Image"), System.Drawing.Image)
        Me.pcTiffSave.Location = New System.Drawing.Point(615, 3)
        Me.pcTiffSave.Name = "pcTiffSave"
        Me.pcTiffSave.Size = New System.Drawing.Size(30, 30)
        Me.pcTiffSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcTiffSave.TabIndex = 17
        Me.pcTiffSave.TabStop = False
        Me.ttTips.SetToolTip(Me.pcTiffSave, "Click to  Save Document as Tiff")
        '
        'tpReview
        '
        Me.tpReview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpReview.Controls.Add(Me.pcReview)
        Me.tpReview.Location = New System.Drawing.Point(4, 22)
        Me.tpReview.Name = "tpReview"
        Me.tpReview.Size = New System.Drawing.Size(1020, 41)
        Me.tpReview.TabIndex = 3
        Me.tpReview.Text = "Review"
        '
        'pcReview
        '
        Me.pcReview.Image = CType(resources.GetObject("pcReview.Image"), System.Drawing.Image)
        Me.pcReview.Location = New System.Drawing.Point(3, 4)
        Me.pcReview.Name = "pcReview"
        Me.pcReview.Size = New System.Drawing.Size(30, 30)
        Me.pcReview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcReview.TabIndex = 1
        Me.pcReview.TabStop = False
        Me.ttTips.SetToolTip(Me.pcReview, "Click to Review Documents")
        '
        'tpHelp
        '
        Me.tpHelp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpHelp.Controls.Add(Me.FlowLayoutPanel3)
        Me.tpHelp.Location = New System.Drawing.Point(4, 22)
        Me.tpHelp.Name = "tpHelp"
        Me.tpHelp.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHelp.Size = New System.Drawing.Size(1020, 41)
        Me.tpHelp.TabIndex = 2
        Me.tpHelp.Text = "Help"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FlowLayoutPanel3.Controls.Add(Me.pcHelp)
        Me.FlowLayoutPanel3.Controls.Add(Me.pcAbout)
        Me.FlowLayoutPanel3.Controls.Add(Me.pcToolTips)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(6, 3)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(200, 35)
        Me.FlowLayoutPanel3.TabIndex = 13
        '
        'pcHelp
        '
        Me.pcHelp.Image = CType(resources.GetObject("pcHelp.Image"), System.Drawing.Image)
        Me.pcHelp.Location = New System.Drawing.Point(3, 3)
        Me.pcHelp.Name = "pcHelp"
        Me.pcHelp.Size = New System.Drawing.Size(30, 30)
        Me.pcHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcHelp.TabIndex = 14
        Me.pcHelp.TabStop = False
        Me.ttTips.SetToolTip(Me.pcHelp, "Help")
        '
        'pcAbout
        '
        Me.pcAbout.Image = CType(resources.GetObject("pcAbout.Image"), System.Drawing.Image)
        Me.pcAbout.Location = New System.Drawing.Point(39, 3)
        Me.pcAbout.Name = "pcAbout"
        Me.pcAbout.Size = New System.Drawing.Size(30, 30)
        Me.pcAbout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcAbout.TabIndex = 12
        Me.pcAbout.TabStop = False
        Me.ttTips.SetToolTip(Me.pcAbout, "About i-Mask")
        '
        'pcToolTips
        '
        Me.pcToolTips.Image = CType(resources.GetObject("pcToolTips.Image"), System.Drawing.Image)
        Me.pcToolTips.Location = New System.Drawing.Point(75, 3)
        Me.pcToolTips.Name = "pcToolTips"
        Me.pcToolTips.Size = New System.Drawing.Size(30, 30)
        Me.pcToolTips.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcToolTips.TabIndex = 8
        Me.pcToolTips.TabStop = False
        Me.ttTips.SetToolTip(Me.pcToolTips, "Tips on i-Mask")
        Me.pcToolTips.Visible = False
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
        Me.SplitContainer1.Size = New System.Drawing.Size(1028, 659)
        Me.SplitContainer1.SplitterDistance = 535
        Me.SplitContainer1.TabIndex = 1
        Me.SplitContainer1.Visible = False
        '
        'grTiffDisplay
        '
        Me.grTiffDisplay.AutoSize = True
        Me.grTiffDisplay.Controls.Add(Me.AnnoteView)
        Me.grTiffDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grTiffDisplay.Location = New System.Drawing.Point(0, 0)
        Me.grTiffDisplay.Name = "grTiffDisplay"
        Me.grTiffDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grTiffDisplay.Size = New System.Drawing.Size(535, 659)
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
        Me.AnnoteView.Size = New System.Drawing.Size(529, 640)
        Me.AnnoteView.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.AnnoteView.TabIndex = 0
        Me.AnnoteView.Text = "AnnotateViewer1"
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
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblPages)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LB_P)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblFileSize)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblCancel)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblinQueue)
        Me.SplitContainer2.Panel1.Controls.Add(Me.label2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblDiplayOutputFiles)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblDiplayInputFiles)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LB_1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PB_1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LB_0)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PB_0)
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlSelectDirectories)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.AutoScroll = True
        Me.SplitContainer2.Panel2.Controls.Add(Me.grUserControls)
        Me.SplitContainer2.Size = New System.Drawing.Size(489, 659)
        Me.SplitContainer2.SplitterDistance = 256
        Me.SplitContainer2.TabIndex = 0
        '
        'lblPages
        '
        Me.lblPages.AutoSize = True
        Me.lblPages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPages.Location = New System.Drawing.Point(96, 607)
        Me.lblPages.Name = "lblPages"
        Me.lblPages.Size = New System.Drawing.Size(14, 13)
        Me.lblPages.TabIndex = 72
        Me.lblPages.Text = "0"
        Me.lblPages.Visible = False
        '
        'LB_P
        '
        Me.LB_P.AutoSize = True
        Me.LB_P.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LB_P.Location = New System.Drawing.Point(3, 607)
        Me.LB_P.Name = "LB_P"
        Me.LB_P.Size = New System.Drawing.Size(87, 13)
        Me.LB_P.TabIndex = 71
        Me.LB_P.Text = "Total Pages ::"
        Me.LB_P.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(172, 563)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'lblFileSize
        '
        Me.lblFileSize.AutoSize = True
        Me.lblFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFileSize.Location = New System.Drawing.Point(3, 501)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(0, 13)
        Me.lblFileSize.TabIndex = 69
        Me.lblFileSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 501)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 68
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCancel.Location = New System.Drawing.Point(13, 604)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(0, 13)
        Me.lblCancel.TabIndex = 66
        Me.lblCancel.Visible = False
        '
        'lblinQueue
        '
        Me.lblinQueue.AutoSize = True
        Me.lblinQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblinQueue.Location = New System.Drawing.Point(127, 586)
        Me.lblinQueue.Name = "lblinQueue"
        Me.lblinQueue.Size = New System.Drawing.Size(0, 13)
        Me.lblinQueue.TabIndex = 65
        Me.lblinQueue.Visible = False
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.label2.Location = New System.Drawing.Point(5, 586)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(88, 13)
        Me.label2.TabIndex = 64
        Me.label2.Text = "Files in Queue"
        Me.label2.Visible = False
        '
        'LblDiplayOutputFiles
        '
        Me.LblDiplayOutputFiles.AutoSize = True
        Me.LblDiplayOutputFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDiplayOutputFiles.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblDiplayOutputFiles.Location = New System.Drawing.Point(123, 556)
        Me.LblDiplayOutputFiles.Name = "LblDiplayOutputFiles"
        Me.LblDiplayOutputFiles.Size = New System.Drawing.Size(14, 13)
        Me.LblDiplayOutputFiles.TabIndex = 63
        Me.LblDiplayOutputFiles.Text = "0"
        '
        'LblDiplayInputFiles
        '
        Me.LblDiplayInputFiles.AutoSize = True
        Me.LblDiplayInputFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDiplayInputFiles.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblDiplayInputFiles.Location = New System.Drawing.Point(127, 526)
        Me.LblDiplayInputFiles.Name = "LblDiplayInputFiles"
        Me.LblDiplayInputFiles.Size = New System.Drawing.Size(14, 13)
        Me.LblDiplayInputFiles.TabIndex = 62
        Me.LblDiplayInputFiles.Text = "0"
        '
        'LB_1
        '
        Me.LB_1.AutoSize = True
        Me.LB_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LB_1.Location = New System.Drawing.Point(5, 556)
        Me.LB_1.Name = "LB_1"
        Me.LB_1.Size = New System.Drawing.Size(112, 13)
        Me.LB_1.TabIndex = 61
        Me.LB_1.Text = "Files Completed :: "
        '
        'PB_1
        '
        Me.PB_1.Location = New System.Drawing.Point(127, 615)
        Me.PB_1.Name = "PB_1"
        Me.PB_1.Size = New System.Drawing.Size(118, 23)
        Me.PB_1.TabIndex = 60
        Me.PB_1.Visible = False
        '
        'LB_0
        '
        Me.LB_0.AutoSize = True
        Me.LB_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LB_0.Location = New System.Drawing.Point(3, 526)
        Me.LB_0.Name = "LB_0"
        Me.LB_0.Size = New System.Drawing.Size(111, 13)
        Me.LB_0.TabIndex = 59
        Me.LB_0.Text = "Total Input Files ::"
        '
        'PB_0
        '
        Me.PB_0.Location = New System.Drawing.Point(128, 644)
        Me.PB_0.Name = "PB_0"
        Me.PB_0.Size = New System.Drawing.Size(118, 23)
        Me.PB_0.TabIndex = 58
        Me.PB_0.Visible = False
        '
        'pnlSelectDirectories
        '
        Me.pnlSelectDirectories.Controls.Add(Me.chkGenPROBatch)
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
        'chkGenPROBatch
        '
        Me.chkGenPROBatch.AutoSize = True
        Me.chkGenPROBatch.Checked = True
        Me.chkGenPROBatch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGenPROBatch.Location = New System.Drawing.Point(5, 328)
        Me.chkGenPROBatch.Name = "chkGenPROBatch"
        Me.chkGenPROBatch.Size = New System.Drawing.Size(96, 17)
        Me.chkGenPROBatch.TabIndex = 14
        Me.chkGenPROBatch.Text = "Generate PRO"
        Me.chkGenPROBatch.UseVisualStyleBackColor = True
        '
        'chkVerifyQueue
        '
        Me.chkVerifyQueue.AutoSize = True
        Me.chkVerifyQueue.Enabled = False
        Me.chkVerifyQueue.Location = New System.Drawing.Point(128, 303)
        Me.chkVerifyQueue.Name = "chkVerifyQueue"
        Me.chkVerifyQueue.Size = New System.Drawing.Size(125, 17)
        Me.chkVerifyQueue.TabIndex = 13
        Me.chkVerifyQueue.Text = "Pending Verifications"
        Me.chkVerifyQueue.UseVisualStyleBackColor = True
        Me.chkVerifyQueue.Visible = False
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
        Me.rtbStatus.ReadOnly = True
        Me.rtbStatus.Size = New System.Drawing.Size(243, 123)
        Me.rtbStatus.TabIndex = 11
        Me.rtbStatus.Text = ""
        '
        'btnCancle
        '
        Me.btnCancle.Image = CType(resources.GetObject("btnCancle.Image"), System.Drawing.Image)
        Me.btnCancle.Location = New System.Drawing.Point(191, 328)
        Me.btnCancle.Name = "btnCancle"
        Me.btnCancle.Size = New System.Drawing.Size(57, 23)
        Me.btnCancle.TabIndex = 10
        Me.btnCancle.Text = "&Cancel"
        Me.btnCancle.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(128, 328)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(54, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "&Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grDirectory
        '
        Me.grDirectory.Controls.Add(Me.chkSubDirListBox)
        Me.grDirectory.Location = New System.Drawing.Point(3, 3)
        Me.grDirectory.Name = "grDirectory"
        Me.grDirectory.Size = New System.Drawing.Size(304, 287)
        Me.grDirectory.TabIndex = 8
        Me.grDirectory.TabStop = False
        Me.grDirectory.Text = "Select Batches"
        '
        'chkSubDirListBox
        '
        Me.chkSubDirListBox.CheckOnClick = True
        Me.chkSubDirListBox.FormattingEnabled = True
        Me.chkSubDirListBox.Location = New System.Drawing.Point(6, 18)
        Me.chkSubDirListBox.Name = "chkSubDirListBox"
        Me.chkSubDirListBox.Size = New System.Drawing.Size(245, 259)
        Me.chkSubDirListBox.TabIndex = 0
        '
        'grUserControls
        '
        Me.grUserControls.Controls.Add(Me.txtFirethread)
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
        Me.grUserControls.Location = New System.Drawing.Point(8, 0)
        Me.grUserControls.Name = "grUserControls"
        Me.grUserControls.Size = New System.Drawing.Size(221, 659)
        Me.grUserControls.TabIndex = 94
        Me.grUserControls.TabStop = False
        '
        'txtFirethread
        '
        Me.txtFirethread.Location = New System.Drawing.Point(77, 743)
        Me.txtFirethread.Name = "txtFirethread"
        Me.txtFirethread.Size = New System.Drawing.Size(100, 20)
        Me.txtFirethread.TabIndex = 122
        '
        'grConfidence
        '
        Me.grConfidence.Controls.Add(Me.grSuspect)
        Me.grConfidence.Controls.Add(Me.lblConfideLevel)
        Me.grConfidence.Controls.Add(Me.ConfidNmUpDw)
        Me.grConfidence.Location = New System.Drawing.Point(8, 532)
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
        Me.grLoadUnload.Location = New System.Drawing.Point(8, 434)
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
        Me.grNavigation.Location = New System.Drawing.Point(6, 290)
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
        Me.grExport.Location = New System.Drawing.Point(0, 627)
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
        Me.grProcessStatus.Size = New System.Drawing.Size(207, 164)
        Me.grProcessStatus.TabIndex = 93
        Me.grProcessStatus.TabStop = False
        Me.grProcessStatus.Text = "Process Status"
        '
        'rtbAnalyse
        '
        Me.rtbAnalyse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbAnalyse.Location = New System.Drawing.Point(7, 13)
        Me.rtbAnalyse.Name = "rtbAnalyse"
        Me.rtbAnalyse.ReadOnly = True
        Me.rtbAnalyse.Size = New System.Drawing.Size(194, 138)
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
        Me.grVerify.Location = New System.Drawing.Point(6, 200)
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
        Me.lblPageCount.Location = New System.Drawing.Point(135, 183)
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
        Me.lblHyphen.Location = New System.Drawing.Point(101, 179)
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
        Me.lblCurrentPage.Location = New System.Drawing.Point(76, 183)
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
        Me.IMaskMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmDoc, Me.tsmVerify, Me.tsmPage, Me.tsmExit, Me.tsmGoToNextExcp, Me.tsmRotateRight, Me.tsmZoom, Me.tsmDeleteAnnot, Me.tsmHelp})
        Me.IMaskMenu.Location = New System.Drawing.Point(0, 0)
        Me.IMaskMenu.Name = "IMaskMenu"
        Me.IMaskMenu.Size = New System.Drawing.Size(578, 24)
        Me.IMaskMenu.TabIndex = 46
        Me.IMaskMenu.Text = "Menubar"
        Me.IMaskMenu.Visible = False
        '
        'tsmOpen
        '
        Me.tsmOpen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenPDF, Me.tsmOpenTIFF})
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(45, 20)
        Me.tsmOpen.Text = "Open"
        '
        'tsmOpenPDF
        '
        Me.tsmOpenPDF.Name = "tsmOpenPDF"
        Me.tsmOpenPDF.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.tsmOpenPDF.Size = New System.Drawing.Size(193, 22)
        Me.tsmOpenPDF.Text = "Select Batches"
        '
        'tsmOpenTIFF
        '
        Me.tsmOpenTIFF.Name = "tsmOpenTIFF"
        Me.tsmOpenTIFF.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenTIFF.Size = New System.Drawing.Size(193, 22)
        Me.tsmOpenTIFF.Text = "Select Files"
        '
        'tsmDoc
        '
        Me.tsmDoc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrevDoc, Me.tsmNextDoc})
        Me.tsmDoc.Name = "tsmDoc"
        Me.tsmDoc.Size = New System.Drawing.Size(67, 20)
        Me.tsmDoc.Text = "Document"
        '
        'tsmPrevDoc
        '
        Me.tsmPrevDoc.Name = "tsmPrevDoc"
        Me.tsmPrevDoc.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmPrevDoc.Size = New System.Drawing.Size(152, 22)
        Me.tsmPrevDoc.Text = "Prev. Doc"
        '
        'tsmNextDoc
        '
        Me.tsmNextDoc.Name = "tsmNextDoc"
        Me.tsmNextDoc.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmNextDoc.Size = New System.Drawing.Size(152, 22)
        Me.tsmNextDoc.Text = "Next. Doc"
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
        'tsmGoToNextExcp
        '
        Me.tsmGoToNextExcp.Name = "tsmGoToNextExcp"
        Me.tsmGoToNextExcp.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmGoToNextExcp.Size = New System.Drawing.Size(94, 20)
        Me.tsmGoToNextExcp.Text = "Goto Next Excp"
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
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmHelp.Size = New System.Drawing.Size(40, 20)
        Me.tsmHelp.Text = "Help"
        '
        'Browser
        '
        Me.Browser.ShowNewFolderButton = False
        '
        'tmrLoadImage
        '
        Me.tmrLoadImage.Enabled = True
        Me.tmrLoadImage.Interval = 1000
        '
        'imgImage
        '
        Me.imgImage.ImageStream = CType(resources.GetObject("imgImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgImage.TransparentColor = System.Drawing.Color.Transparent
        Me.imgImage.Images.SetKeyName(0, "ADONIA_1_05.png")
        Me.imgImage.Images.SetKeyName(1, "ADONIA_1_04.png")
        Me.imgImage.Images.SetKeyName(2, "ADONIA_1_86.png")
        Me.imgImage.Images.SetKeyName(3, "ADONIA_1_79.png")
        Me.imgImage.Images.SetKeyName(4, "Alpha Dista Icon 16.png")
        '
        'tmSingleImage
        '
        Me.tmSingleImage.Interval = 2000
        '
        'frmIMask_Head
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(1028, 746)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIMask_Head"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "i-Mask Ver 1.05.01  -  Mireno Technologies Inc."
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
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
        Me.flowLayoutPanel1.PerformLayout()
        CType(Me.pcSelectFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcPending, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVerify, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpVerification.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        CType(Me.pcNextExp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcUNmask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcPrevDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcNextDoc, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.tpReview.ResumeLayout(False)
        CType(Me.pcReview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHelp.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        CType(Me.pcHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcAbout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcToolTips, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.grTiffDisplay.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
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
