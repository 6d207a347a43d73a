Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.grpSelectImage = New System.Windows.Forms.GroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtImg = New System.Windows.Forms.TextBox()
        Me.grpSettings = New System.Windows.Forms.GroupBox()
        Me.btnPresets = New System.Windows.Forms.Button()
        Me.cntCornerThreshold = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkPreserveWidth = New System.Windows.Forms.CheckBox()
        Me.cntWidthWeightFactor = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkCenterLine = New System.Windows.Forms.CheckBox()
        Me.cntTangentSurround = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cntLineReversionThreshold = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cntFilterIterations = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cntErrorThreshold = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cntDPI = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cntDespeckleTightness = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cntDespeckleLevel = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cntCornerSurround = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cntCornerAlwaysThreshold = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cntColorCount = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.sStatus = New System.Windows.Forms.StatusStrip()
        Me.progBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.threadCreateSVG = New System.ComponentModel.BackgroundWorker()
        Me.ColorSpy = New System.Windows.Forms.Timer(Me.components)
        Me.picSocialClubLogo = New System.Windows.Forms.PictureBox()
        Me.MenuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCredentials = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkAutoPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRefreshEmblems = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImgEmblem = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuEmblem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPublish = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDeleteEmblem = New System.Windows.Forms.ToolStripMenuItem()
        Me.threadUploadEmblem = New System.ComponentModel.BackgroundWorker()
        Me.threadRefreshEmblems = New System.ComponentModel.BackgroundWorker()
        Me.MenuPresets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPresetDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPresetSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPresetHighDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPresetMediumDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPresetLowDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLoggedInUser = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.picPreview = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lstEmblems = New System.Windows.Forms.ListView()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.grpBackgroundColor = New System.Windows.Forms.GroupBox()
        Me.chkBackgroundColor = New System.Windows.Forms.CheckBox()
        Me.picBackgroundColor = New System.Windows.Forms.PictureBox()
        Me.txtHTMLColor = New System.Windows.Forms.TextBox()
        Me.btnGrabColor = New System.Windows.Forms.Button()
        Me.btnPickColor = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grpSelectImage.SuspendLayout()
        Me.grpSettings.SuspendLayout()
        CType(Me.cntCornerThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntWidthWeightFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntTangentSurround, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntLineReversionThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntFilterIterations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntErrorThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntDPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntDespeckleTightness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntDespeckleLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntCornerSurround, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntCornerAlwaysThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntColorCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sStatus.SuspendLayout()
        CType(Me.picSocialClubLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuMain.SuspendLayout()
        Me.MenuEmblem.SuspendLayout()
        Me.MenuPresets.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.grpBackgroundColor.SuspendLayout()
        CType(Me.picBackgroundColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSelectImage
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.grpSelectImage, 3)
        Me.grpSelectImage.Controls.Add(Me.btnBrowse)
        Me.grpSelectImage.Controls.Add(Me.txtImg)
        Me.grpSelectImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSelectImage.Location = New System.Drawing.Point(3, 77)
        Me.grpSelectImage.Name = "grpSelectImage"
        Me.grpSelectImage.Size = New System.Drawing.Size(359, 49)
        Me.grpSelectImage.TabIndex = 0
        Me.grpSelectImage.TabStop = False
        Me.grpSelectImage.Text = "Select an image or URL"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(284, 18)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(65, 23)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtImg
        '
        Me.txtImg.AllowDrop = True
        Me.txtImg.Location = New System.Drawing.Point(12, 20)
        Me.txtImg.Name = "txtImg"
        Me.txtImg.Size = New System.Drawing.Size(269, 20)
        Me.txtImg.TabIndex = 0
        '
        'grpSettings
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.grpSettings, 3)
        Me.grpSettings.Controls.Add(Me.btnPresets)
        Me.grpSettings.Controls.Add(Me.cntCornerThreshold)
        Me.grpSettings.Controls.Add(Me.Label15)
        Me.grpSettings.Controls.Add(Me.chkPreserveWidth)
        Me.grpSettings.Controls.Add(Me.cntWidthWeightFactor)
        Me.grpSettings.Controls.Add(Me.Label11)
        Me.grpSettings.Controls.Add(Me.chkCenterLine)
        Me.grpSettings.Controls.Add(Me.cntTangentSurround)
        Me.grpSettings.Controls.Add(Me.Label12)
        Me.grpSettings.Controls.Add(Me.cntLineReversionThreshold)
        Me.grpSettings.Controls.Add(Me.Label14)
        Me.grpSettings.Controls.Add(Me.cntFilterIterations)
        Me.grpSettings.Controls.Add(Me.Label7)
        Me.grpSettings.Controls.Add(Me.cntErrorThreshold)
        Me.grpSettings.Controls.Add(Me.Label8)
        Me.grpSettings.Controls.Add(Me.cntDPI)
        Me.grpSettings.Controls.Add(Me.Label9)
        Me.grpSettings.Controls.Add(Me.cntDespeckleTightness)
        Me.grpSettings.Controls.Add(Me.Label10)
        Me.grpSettings.Controls.Add(Me.cntDespeckleLevel)
        Me.grpSettings.Controls.Add(Me.Label6)
        Me.grpSettings.Controls.Add(Me.cntCornerSurround)
        Me.grpSettings.Controls.Add(Me.Label5)
        Me.grpSettings.Controls.Add(Me.cntCornerAlwaysThreshold)
        Me.grpSettings.Controls.Add(Me.Label4)
        Me.grpSettings.Controls.Add(Me.cntColorCount)
        Me.grpSettings.Controls.Add(Me.Label3)
        Me.grpSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSettings.Location = New System.Drawing.Point(3, 132)
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.Size = New System.Drawing.Size(359, 198)
        Me.grpSettings.TabIndex = 4
        Me.grpSettings.TabStop = False
        Me.grpSettings.Text = "Settings"
        '
        'btnPresets
        '
        Me.btnPresets.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPresets.Location = New System.Drawing.Point(222, 172)
        Me.btnPresets.Name = "btnPresets"
        Me.btnPresets.Size = New System.Drawing.Size(52, 22)
        Me.btnPresets.TabIndex = 33
        Me.btnPresets.Text = "Presets"
        Me.btnPresets.UseVisualStyleBackColor = True
        '
        'cntCornerThreshold
        '
        Me.cntCornerThreshold.Location = New System.Drawing.Point(14, 149)
        Me.cntCornerThreshold.Maximum = New Decimal(New Integer() {359, 0, 0, 0})
        Me.cntCornerThreshold.Name = "cntCornerThreshold"
        Me.cntCornerThreshold.Size = New System.Drawing.Size(51, 20)
        Me.cntCornerThreshold.TabIndex = 5
        Me.cntCornerThreshold.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(10, 133)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 12)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "corner-threshold"
        '
        'chkPreserveWidth
        '
        Me.chkPreserveWidth.AutoSize = True
        Me.chkPreserveWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPreserveWidth.Location = New System.Drawing.Point(121, 175)
        Me.chkPreserveWidth.Name = "chkPreserveWidth"
        Me.chkPreserveWidth.Size = New System.Drawing.Size(87, 16)
        Me.chkPreserveWidth.TabIndex = 14
        Me.chkPreserveWidth.Text = "preserve-width"
        Me.chkPreserveWidth.UseVisualStyleBackColor = True
        '
        'cntWidthWeightFactor
        '
        Me.cntWidthWeightFactor.DecimalPlaces = 2
        Me.cntWidthWeightFactor.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.cntWidthWeightFactor.Location = New System.Drawing.Point(223, 149)
        Me.cntWidthWeightFactor.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntWidthWeightFactor.Name = "cntWidthWeightFactor"
        Me.cntWidthWeightFactor.Size = New System.Drawing.Size(51, 20)
        Me.cntWidthWeightFactor.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(219, 133)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 12)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "width-weight-factor"
        '
        'chkCenterLine
        '
        Me.chkCenterLine.AutoSize = True
        Me.chkCenterLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCenterLine.Location = New System.Drawing.Point(14, 175)
        Me.chkCenterLine.Name = "chkCenterLine"
        Me.chkCenterLine.Size = New System.Drawing.Size(64, 16)
        Me.chkCenterLine.TabIndex = 13
        Me.chkCenterLine.Text = "centerline"
        Me.chkCenterLine.UseVisualStyleBackColor = True
        '
        'cntTangentSurround
        '
        Me.cntTangentSurround.Location = New System.Drawing.Point(223, 110)
        Me.cntTangentSurround.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntTangentSurround.Name = "cntTangentSurround"
        Me.cntTangentSurround.Size = New System.Drawing.Size(51, 20)
        Me.cntTangentSurround.TabIndex = 11
        Me.cntTangentSurround.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(219, 94)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 12)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "tangent-surround"
        '
        'cntLineReversionThreshold
        '
        Me.cntLineReversionThreshold.DecimalPlaces = 2
        Me.cntLineReversionThreshold.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.cntLineReversionThreshold.Location = New System.Drawing.Point(223, 71)
        Me.cntLineReversionThreshold.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntLineReversionThreshold.Name = "cntLineReversionThreshold"
        Me.cntLineReversionThreshold.Size = New System.Drawing.Size(51, 20)
        Me.cntLineReversionThreshold.TabIndex = 10
        Me.cntLineReversionThreshold.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(220, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 12)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "line-reversion-threshold"
        '
        'cntFilterIterations
        '
        Me.cntFilterIterations.Location = New System.Drawing.Point(223, 32)
        Me.cntFilterIterations.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntFilterIterations.Name = "cntFilterIterations"
        Me.cntFilterIterations.Size = New System.Drawing.Size(51, 20)
        Me.cntFilterIterations.TabIndex = 9
        Me.cntFilterIterations.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(219, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 12)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "filter-iterations"
        '
        'cntErrorThreshold
        '
        Me.cntErrorThreshold.DecimalPlaces = 1
        Me.cntErrorThreshold.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.cntErrorThreshold.Location = New System.Drawing.Point(121, 149)
        Me.cntErrorThreshold.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntErrorThreshold.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.cntErrorThreshold.Name = "cntErrorThreshold"
        Me.cntErrorThreshold.Size = New System.Drawing.Size(51, 20)
        Me.cntErrorThreshold.TabIndex = 8
        Me.cntErrorThreshold.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(117, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "error-threshold"
        '
        'cntDPI
        '
        Me.cntDPI.Location = New System.Drawing.Point(121, 110)
        Me.cntDPI.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntDPI.Name = "cntDPI"
        Me.cntDPI.Size = New System.Drawing.Size(51, 20)
        Me.cntDPI.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(117, 94)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "dpi"
        '
        'cntDespeckleTightness
        '
        Me.cntDespeckleTightness.DecimalPlaces = 1
        Me.cntDespeckleTightness.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.cntDespeckleTightness.Location = New System.Drawing.Point(121, 71)
        Me.cntDespeckleTightness.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.cntDespeckleTightness.Name = "cntDespeckleTightness"
        Me.cntDespeckleTightness.Size = New System.Drawing.Size(51, 20)
        Me.cntDespeckleTightness.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(118, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 12)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "despeckle-tightness"
        '
        'cntDespeckleLevel
        '
        Me.cntDespeckleLevel.Location = New System.Drawing.Point(121, 32)
        Me.cntDespeckleLevel.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.cntDespeckleLevel.Name = "cntDespeckleLevel"
        Me.cntDespeckleLevel.Size = New System.Drawing.Size(51, 20)
        Me.cntDespeckleLevel.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(117, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "despeckle-level"
        '
        'cntCornerSurround
        '
        Me.cntCornerSurround.Location = New System.Drawing.Point(13, 110)
        Me.cntCornerSurround.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntCornerSurround.Name = "cntCornerSurround"
        Me.cntCornerSurround.Size = New System.Drawing.Size(51, 20)
        Me.cntCornerSurround.TabIndex = 4
        Me.cntCornerSurround.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "corner-surround"
        '
        'cntCornerAlwaysThreshold
        '
        Me.cntCornerAlwaysThreshold.Location = New System.Drawing.Point(13, 71)
        Me.cntCornerAlwaysThreshold.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntCornerAlwaysThreshold.Name = "cntCornerAlwaysThreshold"
        Me.cntCornerAlwaysThreshold.Size = New System.Drawing.Size(51, 20)
        Me.cntCornerAlwaysThreshold.TabIndex = 3
        Me.cntCornerAlwaysThreshold.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "corner-always-threshold"
        '
        'cntColorCount
        '
        Me.cntColorCount.Location = New System.Drawing.Point(13, 32)
        Me.cntColorCount.Maximum = New Decimal(New Integer() {262144, 0, 0, 0})
        Me.cntColorCount.Name = "cntColorCount"
        Me.cntColorCount.Size = New System.Drawing.Size(51, 20)
        Me.cntColorCount.TabIndex = 2
        Me.cntColorCount.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "color-count"
        '
        'sStatus
        '
        Me.sStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.progBar, Me.lblStatus})
        Me.sStatus.Location = New System.Drawing.Point(0, 441)
        Me.sStatus.Name = "sStatus"
        Me.sStatus.Size = New System.Drawing.Size(740, 22)
        Me.sStatus.TabIndex = 7
        Me.sStatus.Text = "StatusStrip1"
        '
        'progBar
        '
        Me.progBar.Name = "progBar"
        Me.progBar.Size = New System.Drawing.Size(100, 16)
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(26, 17)
        Me.lblStatus.Text = "Idle"
        '
        'threadCreateSVG
        '
        Me.threadCreateSVG.WorkerReportsProgress = True
        '
        'ColorSpy
        '
        Me.ColorSpy.Interval = 1
        '
        'picSocialClubLogo
        '
        Me.picSocialClubLogo.BackColor = System.Drawing.Color.Black
        Me.picSocialClubLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSocialClubLogo.Image = CType(resources.GetObject("picSocialClubLogo.Image"), System.Drawing.Image)
        Me.picSocialClubLogo.Location = New System.Drawing.Point(0, 3)
        Me.picSocialClubLogo.Name = "picSocialClubLogo"
        Me.picSocialClubLogo.Size = New System.Drawing.Size(186, 61)
        Me.picSocialClubLogo.TabIndex = 22
        Me.picSocialClubLogo.TabStop = False
        '
        'MenuMain
        '
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(740, 24)
        Me.MenuMain.TabIndex = 25
        Me.MenuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSave, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(136, 22)
        Me.btnSave.Text = "Save as SVG"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCredentials, Me.chkAutoPreview, Me.btnRefreshEmblems})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'btnCredentials
        '
        Me.btnCredentials.Image = CType(resources.GetObject("btnCredentials.Image"), System.Drawing.Image)
        Me.btnCredentials.Name = "btnCredentials"
        Me.btnCredentials.Size = New System.Drawing.Size(166, 22)
        Me.btnCredentials.Text = "Login Credentials"
        '
        'chkAutoPreview
        '
        Me.chkAutoPreview.Checked = True
        Me.chkAutoPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPreview.Name = "chkAutoPreview"
        Me.chkAutoPreview.Size = New System.Drawing.Size(166, 22)
        Me.chkAutoPreview.Text = "Auto-Preview"
        '
        'btnRefreshEmblems
        '
        Me.btnRefreshEmblems.Enabled = False
        Me.btnRefreshEmblems.Image = CType(resources.GetObject("btnRefreshEmblems.Image"), System.Drawing.Image)
        Me.btnRefreshEmblems.Name = "btnRefreshEmblems"
        Me.btnRefreshEmblems.Size = New System.Drawing.Size(166, 22)
        Me.btnRefreshEmblems.Text = "Refresh Emblems"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ImgEmblem
        '
        Me.ImgEmblem.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImgEmblem.ImageSize = New System.Drawing.Size(52, 52)
        Me.ImgEmblem.TransparentColor = System.Drawing.Color.Transparent
        '
        'MenuEmblem
        '
        Me.MenuEmblem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPublish, Me.mnuActivate, Me.btnDeleteEmblem})
        Me.MenuEmblem.Name = "MenuEmblem"
        Me.MenuEmblem.Size = New System.Drawing.Size(118, 70)
        '
        'mnuPublish
        '
        Me.mnuPublish.Image = CType(resources.GetObject("mnuPublish.Image"), System.Drawing.Image)
        Me.mnuPublish.Name = "mnuPublish"
        Me.mnuPublish.Size = New System.Drawing.Size(117, 22)
        Me.mnuPublish.Text = "Publish"
        '
        'mnuActivate
        '
        Me.mnuActivate.Image = CType(resources.GetObject("mnuActivate.Image"), System.Drawing.Image)
        Me.mnuActivate.Name = "mnuActivate"
        Me.mnuActivate.Size = New System.Drawing.Size(117, 22)
        Me.mnuActivate.Text = "Activate"
        '
        'btnDeleteEmblem
        '
        Me.btnDeleteEmblem.Image = CType(resources.GetObject("btnDeleteEmblem.Image"), System.Drawing.Image)
        Me.btnDeleteEmblem.Name = "btnDeleteEmblem"
        Me.btnDeleteEmblem.Size = New System.Drawing.Size(117, 22)
        Me.btnDeleteEmblem.Text = "Delete"
        '
        'threadUploadEmblem
        '
        Me.threadUploadEmblem.WorkerReportsProgress = True
        '
        'threadRefreshEmblems
        '
        Me.threadRefreshEmblems.WorkerReportsProgress = True
        '
        'MenuPresets
        '
        Me.MenuPresets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPresetDefault, Me.btnPresetSave, Me.ToolStripMenuItem1, Me.btnPresetHighDetail, Me.btnPresetMediumDetail, Me.btnPresetLowDetail})
        Me.MenuPresets.Name = "MenuPresets"
        Me.MenuPresets.Size = New System.Drawing.Size(152, 120)
        '
        'btnPresetDefault
        '
        Me.btnPresetDefault.Name = "btnPresetDefault"
        Me.btnPresetDefault.Size = New System.Drawing.Size(151, 22)
        Me.btnPresetDefault.Text = "Default"
        '
        'btnPresetSave
        '
        Me.btnPresetSave.Name = "btnPresetSave"
        Me.btnPresetSave.Size = New System.Drawing.Size(151, 22)
        Me.btnPresetSave.Text = "Save"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(148, 6)
        '
        'btnPresetHighDetail
        '
        Me.btnPresetHighDetail.Name = "btnPresetHighDetail"
        Me.btnPresetHighDetail.Size = New System.Drawing.Size(151, 22)
        Me.btnPresetHighDetail.Text = "High detail"
        '
        'btnPresetMediumDetail
        '
        Me.btnPresetMediumDetail.Name = "btnPresetMediumDetail"
        Me.btnPresetMediumDetail.Size = New System.Drawing.Size(151, 22)
        Me.btnPresetMediumDetail.Text = "Medium detail"
        '
        'btnPresetLowDetail
        '
        Me.btnPresetLowDetail.Name = "btnPresetLowDetail"
        Me.btnPresetLowDetail.Size = New System.Drawing.Size(151, 22)
        Me.btnPresetLowDetail.Text = "Low detail"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 193.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.grpSettings, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.grpSelectImage, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.lblLoggedInUser, 1, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.Label16, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.picPreview, 3, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnPreview, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.btnCreate, 2, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.grpBackgroundColor, 0, 3)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 6
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 204.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(740, 417)
        Me.TableLayoutPanel6.TabIndex = 37
        '
        'lblLoggedInUser
        '
        Me.lblLoggedInUser.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel6.SetColumnSpan(Me.lblLoggedInUser, 2)
        Me.lblLoggedInUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLoggedInUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoggedInUser.Location = New System.Drawing.Point(196, 349)
        Me.lblLoggedInUser.Name = "lblLoggedInUser"
        Me.lblLoggedInUser.Size = New System.Drawing.Size(166, 15)
        Me.lblLoggedInUser.TabIndex = 39
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(196, 333)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Account:"
        '
        'picPreview
        '
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPreview.Location = New System.Drawing.Point(368, 77)
        Me.picPreview.Name = "picPreview"
        Me.TableLayoutPanel6.SetRowSpan(Me.picPreview, 5)
        Me.picPreview.Size = New System.Drawing.Size(369, 337)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPreview.TabIndex = 5
        Me.picPreview.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.TableLayoutPanel6.SetColumnSpan(Me.Panel1, 4)
        Me.Panel1.Controls.Add(Me.lstEmblems)
        Me.Panel1.Controls.Add(Me.picSocialClubLogo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(734, 68)
        Me.Panel1.TabIndex = 41
        '
        'lstEmblems
        '
        Me.lstEmblems.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstEmblems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEmblems.BackColor = System.Drawing.Color.Black
        Me.lstEmblems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstEmblems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstEmblems.Location = New System.Drawing.Point(189, 7)
        Me.lstEmblems.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.lstEmblems.MultiSelect = False
        Me.lstEmblems.Name = "lstEmblems"
        Me.lstEmblems.Scrollable = False
        Me.lstEmblems.Size = New System.Drawing.Size(542, 60)
        Me.lstEmblems.TabIndex = 9
        Me.lstEmblems.UseCompatibleStateImageBehavior = False
        '
        'btnPreview
        '
        Me.btnPreview.Enabled = False
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.Location = New System.Drawing.Point(196, 367)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 47)
        Me.btnPreview.TabIndex = 36
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnCreate
        '
        Me.btnCreate.Enabled = False
        Me.btnCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnCreate.Image = CType(resources.GetObject("btnCreate.Image"), System.Drawing.Image)
        Me.btnCreate.Location = New System.Drawing.Point(282, 367)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(80, 47)
        Me.btnCreate.TabIndex = 37
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'grpBackgroundColor
        '
        Me.grpBackgroundColor.Controls.Add(Me.chkBackgroundColor)
        Me.grpBackgroundColor.Controls.Add(Me.picBackgroundColor)
        Me.grpBackgroundColor.Controls.Add(Me.txtHTMLColor)
        Me.grpBackgroundColor.Controls.Add(Me.btnGrabColor)
        Me.grpBackgroundColor.Controls.Add(Me.btnPickColor)
        Me.grpBackgroundColor.Controls.Add(Me.Label13)
        Me.grpBackgroundColor.Location = New System.Drawing.Point(3, 333)
        Me.grpBackgroundColor.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.grpBackgroundColor.Name = "grpBackgroundColor"
        Me.TableLayoutPanel6.SetRowSpan(Me.grpBackgroundColor, 3)
        Me.grpBackgroundColor.Size = New System.Drawing.Size(187, 81)
        Me.grpBackgroundColor.TabIndex = 40
        Me.grpBackgroundColor.TabStop = False
        '
        'chkBackgroundColor
        '
        Me.chkBackgroundColor.BackColor = System.Drawing.SystemColors.Control
        Me.chkBackgroundColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBackgroundColor.Location = New System.Drawing.Point(14, 9)
        Me.chkBackgroundColor.Name = "chkBackgroundColor"
        Me.chkBackgroundColor.Size = New System.Drawing.Size(96, 17)
        Me.chkBackgroundColor.TabIndex = 15
        Me.chkBackgroundColor.Text = "background-color"
        Me.chkBackgroundColor.UseVisualStyleBackColor = False
        '
        'picBackgroundColor
        '
        Me.picBackgroundColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBackgroundColor.Location = New System.Drawing.Point(114, 10)
        Me.picBackgroundColor.Name = "picBackgroundColor"
        Me.picBackgroundColor.Size = New System.Drawing.Size(66, 66)
        Me.picBackgroundColor.TabIndex = 21
        Me.picBackgroundColor.TabStop = False
        '
        'txtHTMLColor
        '
        Me.txtHTMLColor.Enabled = False
        Me.txtHTMLColor.Location = New System.Drawing.Point(57, 26)
        Me.txtHTMLColor.MaxLength = 6
        Me.txtHTMLColor.Name = "txtHTMLColor"
        Me.txtHTMLColor.Size = New System.Drawing.Size(48, 20)
        Me.txtHTMLColor.TabIndex = 19
        '
        'btnGrabColor
        '
        Me.btnGrabColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGrabColor.Enabled = False
        Me.btnGrabColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.btnGrabColor.Image = CType(resources.GetObject("btnGrabColor.Image"), System.Drawing.Image)
        Me.btnGrabColor.Location = New System.Drawing.Point(12, 48)
        Me.btnGrabColor.Name = "btnGrabColor"
        Me.btnGrabColor.Size = New System.Drawing.Size(46, 29)
        Me.btnGrabColor.TabIndex = 18
        Me.btnGrabColor.UseVisualStyleBackColor = True
        '
        'btnPickColor
        '
        Me.btnPickColor.Enabled = False
        Me.btnPickColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.btnPickColor.Image = CType(resources.GetObject("btnPickColor.Image"), System.Drawing.Image)
        Me.btnPickColor.Location = New System.Drawing.Point(60, 48)
        Me.btnPickColor.Name = "btnPickColor"
        Me.btnPickColor.Size = New System.Drawing.Size(46, 29)
        Me.btnPickColor.TabIndex = 17
        Me.btnPickColor.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(43, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "#"
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(740, 463)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.Controls.Add(Me.sStatus)
        Me.Controls.Add(Me.MenuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuMain
        Me.MinimumSize = New System.Drawing.Size(756, 501)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unofficial Social Club Emblem Creator"
        Me.grpSelectImage.ResumeLayout(False)
        Me.grpSelectImage.PerformLayout()
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        CType(Me.cntCornerThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntWidthWeightFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntTangentSurround, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntLineReversionThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntFilterIterations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntErrorThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntDPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntDespeckleTightness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntDespeckleLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntCornerSurround, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntCornerAlwaysThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntColorCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sStatus.ResumeLayout(False)
        Me.sStatus.PerformLayout()
        CType(Me.picSocialClubLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuMain.ResumeLayout(False)
        Me.MenuMain.PerformLayout()
        Me.MenuEmblem.ResumeLayout(False)
        Me.MenuPresets.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.grpBackgroundColor.ResumeLayout(False)
        Me.grpBackgroundColor.PerformLayout()
        CType(Me.picBackgroundColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
