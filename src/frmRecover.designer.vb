<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecover
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecover))
        Me.dlgFolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.statusRecoveryContainer = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.stabAll = New System.Windows.Forms.TabPage()
        Me.lvAll = New System.Windows.Forms.ListView()
        Me.stabLive = New System.Windows.Forms.TabPage()
        Me.grpLiveProgress = New System.Windows.Forms.GroupBox()
        Me.btnLiveAbort = New System.Windows.Forms.Button()
        Me.pbLiveRecovery = New System.Windows.Forms.ProgressBar()
        Me.lblLivePercent = New System.Windows.Forms.Label()
        Me.lvLive = New System.Windows.Forms.ListView()
        Me.stabDeleted = New System.Windows.Forms.TabPage()
        Me.grpDeletedProgress = New System.Windows.Forms.GroupBox()
        Me.lblElapsed = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.btnDelAbort = New System.Windows.Forms.Button()
        Me.pbDelProgress = New System.Windows.Forms.ProgressBar()
        Me.lblDelPercent = New System.Windows.Forms.Label()
        Me.lvDeleted = New System.Windows.Forms.ListView()
        Me.tabPages = New System.Windows.Forms.TabControl()
        Me.grpExport = New System.Windows.Forms.GroupBox()
        Me.btnExportXLS = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnExportTXT = New System.Windows.Forms.Button()
        Me.grpSearch = New System.Windows.Forms.GroupBox()
        Me.picSearchCancel = New System.Windows.Forms.PictureBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.picSearchBox = New System.Windows.Forms.PictureBox()
        Me.bwLive = New System.ComponentModel.BackgroundWorker()
        Me.bwDeleted = New System.ComponentModel.BackgroundWorker()
        Me.bwMerge = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.bwContacts = New System.ComponentModel.BackgroundWorker()
        Me.chkQuickView = New System.Windows.Forms.CheckBox()
        Me.bwCompare = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.statusRecoveryContainer.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stabAll.SuspendLayout()
        Me.stabLive.SuspendLayout()
        Me.grpLiveProgress.SuspendLayout()
        Me.stabDeleted.SuspendLayout()
        Me.grpDeletedProgress.SuspendLayout()
        Me.tabPages.SuspendLayout()
        Me.grpExport.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        CType(Me.picSearchCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dlgFolderBrowser
        '
        Me.dlgFolderBrowser.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.dlgFolderBrowser.SelectedPath = "C:\Users\SampleUser\AppData\Roaming\Apple Computer\MobileSync\Backup"
        '
        'statusRecoveryContainer
        '
        Me.statusRecoveryContainer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.statusRecoveryContainer.Location = New System.Drawing.Point(0, 445)
        Me.statusRecoveryContainer.Name = "statusRecoveryContainer"
        Me.statusRecoveryContainer.Size = New System.Drawing.Size(824, 22)
        Me.statusRecoveryContainer.TabIndex = 50
        Me.statusRecoveryContainer.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(809, 17)
        Me.lblStatus.Spring = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 52)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(815, 390)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 60
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'stabAll
        '
        Me.stabAll.Controls.Add(Me.lvAll)
        Me.stabAll.Location = New System.Drawing.Point(4, 25)
        Me.stabAll.Name = "stabAll"
        Me.stabAll.Padding = New System.Windows.Forms.Padding(3)
        Me.stabAll.Size = New System.Drawing.Size(791, 379)
        Me.stabAll.TabIndex = 0
        Me.stabAll.Text = "Both"
        Me.stabAll.UseVisualStyleBackColor = True
        '
        'lvAll
        '
        Me.lvAll.AccessibleName = "Recovery"
        Me.lvAll.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.lvAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAll.BackgroundImageTiled = True
        Me.lvAll.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvAll.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvAll.ForeColor = System.Drawing.Color.Black
        Me.lvAll.FullRowSelect = True
        Me.lvAll.GridLines = True
        Me.lvAll.HideSelection = False
        Me.lvAll.LabelEdit = True
        Me.lvAll.Location = New System.Drawing.Point(0, 0)
        Me.lvAll.Name = "lvAll"
        Me.lvAll.ShowItemToolTips = True
        Me.lvAll.Size = New System.Drawing.Size(791, 376)
        Me.lvAll.TabIndex = 50
        Me.lvAll.UseCompatibleStateImageBehavior = False
        Me.lvAll.View = System.Windows.Forms.View.Details
        '
        'stabLive
        '
        Me.stabLive.BackColor = System.Drawing.Color.White
        Me.stabLive.Controls.Add(Me.grpLiveProgress)
        Me.stabLive.Controls.Add(Me.lvLive)
        Me.stabLive.ForeColor = System.Drawing.Color.Black
        Me.stabLive.Location = New System.Drawing.Point(4, 25)
        Me.stabLive.Name = "stabLive"
        Me.stabLive.Padding = New System.Windows.Forms.Padding(3)
        Me.stabLive.Size = New System.Drawing.Size(791, 379)
        Me.stabLive.TabIndex = 1
        Me.stabLive.Text = "Live"
        '
        'grpLiveProgress
        '
        Me.grpLiveProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLiveProgress.BackColor = System.Drawing.Color.Transparent
        Me.grpLiveProgress.Controls.Add(Me.btnLiveAbort)
        Me.grpLiveProgress.Controls.Add(Me.pbLiveRecovery)
        Me.grpLiveProgress.Controls.Add(Me.lblLivePercent)
        Me.grpLiveProgress.Location = New System.Drawing.Point(0, 0)
        Me.grpLiveProgress.Name = "grpLiveProgress"
        Me.grpLiveProgress.Size = New System.Drawing.Size(791, 376)
        Me.grpLiveProgress.TabIndex = 71
        Me.grpLiveProgress.TabStop = False
        '
        'btnLiveAbort
        '
        Me.btnLiveAbort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLiveAbort.Location = New System.Drawing.Point(363, 193)
        Me.btnLiveAbort.Name = "btnLiveAbort"
        Me.btnLiveAbort.Size = New System.Drawing.Size(65, 23)
        Me.btnLiveAbort.TabIndex = 85
        Me.btnLiveAbort.Text = "Abort"
        Me.btnLiveAbort.UseVisualStyleBackColor = True
        Me.btnLiveAbort.Visible = False
        '
        'pbLiveRecovery
        '
        Me.pbLiveRecovery.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbLiveRecovery.BackColor = System.Drawing.SystemColors.Control
        Me.pbLiveRecovery.ForeColor = System.Drawing.Color.Black
        Me.pbLiveRecovery.Location = New System.Drawing.Point(6, 162)
        Me.pbLiveRecovery.MarqueeAnimationSpeed = 70
        Me.pbLiveRecovery.Name = "pbLiveRecovery"
        Me.pbLiveRecovery.Size = New System.Drawing.Size(779, 10)
        Me.pbLiveRecovery.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbLiveRecovery.TabIndex = 84
        '
        'lblLivePercent
        '
        Me.lblLivePercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLivePercent.BackColor = System.Drawing.Color.Transparent
        Me.lblLivePercent.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLivePercent.ForeColor = System.Drawing.Color.Green
        Me.lblLivePercent.Location = New System.Drawing.Point(8, 105)
        Me.lblLivePercent.Name = "lblLivePercent"
        Me.lblLivePercent.Size = New System.Drawing.Size(777, 54)
        Me.lblLivePercent.TabIndex = 78
        Me.lblLivePercent.Text = "Loading Live Messages..."
        Me.lblLivePercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvLive
        '
        Me.lvLive.AccessibleName = "Recovery"
        Me.lvLive.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.lvLive.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvLive.BackgroundImageTiled = True
        Me.lvLive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvLive.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvLive.ForeColor = System.Drawing.Color.Black
        Me.lvLive.FullRowSelect = True
        Me.lvLive.GridLines = True
        Me.lvLive.HideSelection = False
        Me.lvLive.Location = New System.Drawing.Point(0, 0)
        Me.lvLive.Name = "lvLive"
        Me.lvLive.ShowItemToolTips = True
        Me.lvLive.Size = New System.Drawing.Size(791, 376)
        Me.lvLive.TabIndex = 35
        Me.lvLive.UseCompatibleStateImageBehavior = False
        Me.lvLive.View = System.Windows.Forms.View.Details
        '
        'stabDeleted
        '
        Me.stabDeleted.BackColor = System.Drawing.Color.WhiteSmoke
        Me.stabDeleted.Controls.Add(Me.grpDeletedProgress)
        Me.stabDeleted.Controls.Add(Me.lvDeleted)
        Me.stabDeleted.ForeColor = System.Drawing.Color.Black
        Me.stabDeleted.Location = New System.Drawing.Point(4, 25)
        Me.stabDeleted.Name = "stabDeleted"
        Me.stabDeleted.Size = New System.Drawing.Size(791, 379)
        Me.stabDeleted.TabIndex = 2
        Me.stabDeleted.Text = "Deleted"
        '
        'grpDeletedProgress
        '
        Me.grpDeletedProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDeletedProgress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpDeletedProgress.BackColor = System.Drawing.SystemColors.Window
        Me.grpDeletedProgress.Controls.Add(Me.lblElapsed)
        Me.grpDeletedProgress.Controls.Add(Me.lblTime)
        Me.grpDeletedProgress.Controls.Add(Me.btnDelAbort)
        Me.grpDeletedProgress.Controls.Add(Me.pbDelProgress)
        Me.grpDeletedProgress.Controls.Add(Me.lblDelPercent)
        Me.grpDeletedProgress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDeletedProgress.Location = New System.Drawing.Point(0, 0)
        Me.grpDeletedProgress.Name = "grpDeletedProgress"
        Me.grpDeletedProgress.Size = New System.Drawing.Size(791, 376)
        Me.grpDeletedProgress.TabIndex = 72
        Me.grpDeletedProgress.TabStop = False
        '
        'lblElapsed
        '
        Me.lblElapsed.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblElapsed.AutoEllipsis = True
        Me.lblElapsed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElapsed.ForeColor = System.Drawing.Color.Navy
        Me.lblElapsed.Location = New System.Drawing.Point(571, 212)
        Me.lblElapsed.Name = "lblElapsed"
        Me.lblElapsed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblElapsed.Size = New System.Drawing.Size(208, 21)
        Me.lblElapsed.TabIndex = 87
        Me.lblElapsed.Text = "..."
        Me.lblElapsed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTime
        '
        Me.lblTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTime.AutoSize = True
        Me.lblTime.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Black
        Me.lblTime.Location = New System.Drawing.Point(10, 212)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(21, 19)
        Me.lblTime.TabIndex = 86
        Me.lblTime.Text = "..."
        '
        'btnDelAbort
        '
        Me.btnDelAbort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDelAbort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDelAbort.Location = New System.Drawing.Point(363, 230)
        Me.btnDelAbort.Name = "btnDelAbort"
        Me.btnDelAbort.Size = New System.Drawing.Size(65, 23)
        Me.btnDelAbort.TabIndex = 85
        Me.btnDelAbort.Text = "Abort"
        Me.btnDelAbort.UseVisualStyleBackColor = True
        '
        'pbDelProgress
        '
        Me.pbDelProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDelProgress.BackColor = System.Drawing.SystemColors.Control
        Me.pbDelProgress.ForeColor = System.Drawing.Color.Black
        Me.pbDelProgress.Location = New System.Drawing.Point(14, 199)
        Me.pbDelProgress.MarqueeAnimationSpeed = 70
        Me.pbDelProgress.Name = "pbDelProgress"
        Me.pbDelProgress.Size = New System.Drawing.Size(768, 10)
        Me.pbDelProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbDelProgress.TabIndex = 84
        '
        'lblDelPercent
        '
        Me.lblDelPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDelPercent.BackColor = System.Drawing.Color.Transparent
        Me.lblDelPercent.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelPercent.ForeColor = System.Drawing.Color.Red
        Me.lblDelPercent.Location = New System.Drawing.Point(8, 142)
        Me.lblDelPercent.Name = "lblDelPercent"
        Me.lblDelPercent.Size = New System.Drawing.Size(777, 54)
        Me.lblDelPercent.TabIndex = 78
        Me.lblDelPercent.Text = "Recovering Deleted Messages..."
        Me.lblDelPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvDeleted
        '
        Me.lvDeleted.AccessibleName = "Recovery"
        Me.lvDeleted.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.lvDeleted.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDeleted.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvDeleted.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDeleted.ForeColor = System.Drawing.Color.Black
        Me.lvDeleted.FullRowSelect = True
        Me.lvDeleted.GridLines = True
        Me.lvDeleted.HideSelection = False
        Me.lvDeleted.Location = New System.Drawing.Point(0, 0)
        Me.lvDeleted.Name = "lvDeleted"
        Me.lvDeleted.ShowItemToolTips = True
        Me.lvDeleted.Size = New System.Drawing.Size(791, 376)
        Me.lvDeleted.TabIndex = 21
        Me.lvDeleted.UseCompatibleStateImageBehavior = False
        Me.lvDeleted.View = System.Windows.Forms.View.Details
        '
        'tabPages
        '
        Me.tabPages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPages.Controls.Add(Me.stabDeleted)
        Me.tabPages.Controls.Add(Me.stabLive)
        Me.tabPages.Controls.Add(Me.stabAll)
        Me.tabPages.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabPages.ItemSize = New System.Drawing.Size(49, 21)
        Me.tabPages.Location = New System.Drawing.Point(14, 27)
        Me.tabPages.Multiline = True
        Me.tabPages.Name = "tabPages"
        Me.tabPages.SelectedIndex = 0
        Me.tabPages.Size = New System.Drawing.Size(799, 408)
        Me.tabPages.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabPages.TabIndex = 51
        '
        'grpExport
        '
        Me.grpExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpExport.Controls.Add(Me.btnExportXLS)
        Me.grpExport.Controls.Add(Me.Label1)
        Me.grpExport.Controls.Add(Me.btnExportTXT)
        Me.grpExport.Location = New System.Drawing.Point(611, 3)
        Me.grpExport.Name = "grpExport"
        Me.grpExport.Size = New System.Drawing.Size(131, 41)
        Me.grpExport.TabIndex = 69
        Me.grpExport.TabStop = False
        '
        'btnExportXLS
        '
        Me.btnExportXLS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportXLS.AutoSize = True
        Me.btnExportXLS.BackColor = System.Drawing.Color.Transparent
        Me.btnExportXLS.BackgroundImage = My.Resources.Resources.iconexcel
        Me.btnExportXLS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnExportXLS.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnExportXLS.FlatAppearance.BorderSize = 0
        Me.btnExportXLS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExportXLS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExportXLS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportXLS.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportXLS.Location = New System.Drawing.Point(96, 9)
        Me.btnExportXLS.Name = "btnExportXLS"
        Me.btnExportXLS.Size = New System.Drawing.Size(28, 28)
        Me.btnExportXLS.TabIndex = 73
        Me.btnExportXLS.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "Export to:"
        '
        'btnExportTXT
        '
        Me.btnExportTXT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportTXT.AutoSize = True
        Me.btnExportTXT.BackColor = System.Drawing.Color.Transparent
        Me.btnExportTXT.BackgroundImage = My.Resources.Resources.icontext_plain2
        Me.btnExportTXT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnExportTXT.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnExportTXT.FlatAppearance.BorderSize = 0
        Me.btnExportTXT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExportTXT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExportTXT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportTXT.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportTXT.Location = New System.Drawing.Point(60, 8)
        Me.btnExportTXT.Name = "btnExportTXT"
        Me.btnExportTXT.Size = New System.Drawing.Size(30, 30)
        Me.btnExportTXT.TabIndex = 71
        Me.btnExportTXT.UseVisualStyleBackColor = False
        '
        'grpSearch
        '
        Me.grpSearch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.grpSearch.BackColor = System.Drawing.Color.Transparent
        Me.grpSearch.Controls.Add(Me.picSearchCancel)
        Me.grpSearch.Controls.Add(Me.txtSearch)
        Me.grpSearch.Controls.Add(Me.picSearchBox)
        Me.grpSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSearch.Location = New System.Drawing.Point(284, 5)
        Me.grpSearch.MinimumSize = New System.Drawing.Size(267, 0)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(267, 39)
        Me.grpSearch.TabIndex = 69
        Me.grpSearch.TabStop = False
        '
        'picSearchCancel
        '
        Me.picSearchCancel.BackColor = System.Drawing.Color.White
        Me.picSearchCancel.Image = My.Resources.Resources.searchcancel_normal
        Me.picSearchCancel.Location = New System.Drawing.Point(246, 17)
        Me.picSearchCancel.Name = "picSearchCancel"
        Me.picSearchCancel.Size = New System.Drawing.Size(9, 10)
        Me.picSearchCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSearchCancel.TabIndex = 56
        Me.picSearchCancel.TabStop = False
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.White
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSearch.Location = New System.Drawing.Point(24, 15)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(217, 13)
        Me.txtSearch.TabIndex = 58
        '
        'picSearchBox
        '
        Me.picSearchBox.BackColor = System.Drawing.Color.Transparent
        Me.picSearchBox.Image = My.Resources.Resources.searchbox
        Me.picSearchBox.Location = New System.Drawing.Point(5, 13)
        Me.picSearchBox.Name = "picSearchBox"
        Me.picSearchBox.Size = New System.Drawing.Size(257, 18)
        Me.picSearchBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSearchBox.TabIndex = 57
        Me.picSearchBox.TabStop = False
        '
        'bwLive
        '
        Me.bwLive.WorkerReportsProgress = True
        Me.bwLive.WorkerSupportsCancellation = True
        '
        'bwDeleted
        '
        Me.bwDeleted.WorkerReportsProgress = True
        Me.bwDeleted.WorkerSupportsCancellation = True
        '
        'bwMerge
        '
        Me.bwMerge.WorkerReportsProgress = True
        '
        'Timer1
        '
        '
        'bwContacts
        '
        '
        'chkQuickView
        '
        Me.chkQuickView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkQuickView.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkQuickView.AutoSize = True
        Me.chkQuickView.BackColor = System.Drawing.Color.White
        Me.chkQuickView.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuickView.Location = New System.Drawing.Point(785, 12)
        Me.chkQuickView.Name = "chkQuickView"
        Me.chkQuickView.Size = New System.Drawing.Size(28, 30)
        Me.chkQuickView.TabIndex = 70
        Me.chkQuickView.Text = ">"
        Me.chkQuickView.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkQuickView.UseVisualStyleBackColor = False
        '
        'bwCompare
        '
        '
        'ToolTip1
        '
        '
        'frmRecover
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnDelAbort
        Me.ClientSize = New System.Drawing.Size(824, 467)
        Me.Controls.Add(Me.chkQuickView)
        Me.Controls.Add(Me.grpSearch)
        Me.Controls.Add(Me.grpExport)
        Me.Controls.Add(Me.statusRecoveryContainer)
        Me.Controls.Add(Me.tabPages)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(765, 357)
        Me.Name = "frmRecover"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "iSMS Recovery"
        Me.statusRecoveryContainer.ResumeLayout(False)
        Me.statusRecoveryContainer.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stabAll.ResumeLayout(False)
        Me.stabLive.ResumeLayout(False)
        Me.grpLiveProgress.ResumeLayout(False)
        Me.stabDeleted.ResumeLayout(False)
        Me.grpDeletedProgress.ResumeLayout(False)
        Me.grpDeletedProgress.PerformLayout()
        Me.tabPages.ResumeLayout(False)
        Me.grpExport.ResumeLayout(False)
        Me.grpExport.PerformLayout()
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        CType(Me.picSearchCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dlgFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents statusRecoveryContainer As System.Windows.Forms.StatusStrip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents stabAll As System.Windows.Forms.TabPage
    Friend WithEvents lvAll As System.Windows.Forms.ListView
    Friend WithEvents stabLive As System.Windows.Forms.TabPage
    Friend WithEvents lvLive As System.Windows.Forms.ListView
    Friend WithEvents stabDeleted As System.Windows.Forms.TabPage
    Friend WithEvents lvDeleted As System.Windows.Forms.ListView
    Friend WithEvents tabPages As System.Windows.Forms.TabControl
    Friend WithEvents grpExport As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnExportTXT As System.Windows.Forms.Button
    Friend WithEvents grpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents picSearchCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents picSearchBox As System.Windows.Forms.PictureBox
    Friend WithEvents bwLive As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwDeleted As System.ComponentModel.BackgroundWorker
    Friend WithEvents grpLiveProgress As System.Windows.Forms.GroupBox
    Friend WithEvents btnLiveAbort As System.Windows.Forms.Button
    Friend WithEvents pbLiveRecovery As System.Windows.Forms.ProgressBar
    Friend WithEvents lblLivePercent As System.Windows.Forms.Label
    Friend WithEvents grpDeletedProgress As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelAbort As System.Windows.Forms.Button
    Friend WithEvents pbDelProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDelPercent As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents bwMerge As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblElapsed As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents bwContacts As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkQuickView As System.Windows.Forms.CheckBox
    Friend WithEvents btnExportXLS As System.Windows.Forms.Button
    Friend WithEvents bwCompare As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
