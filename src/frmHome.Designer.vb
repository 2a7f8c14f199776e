<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHome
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHome))
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtBackupFolderPath = New System.Windows.Forms.TextBox()
        Me.dlgFolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.picBanner = New System.Windows.Forms.PictureBox()
        Me.btnRecover = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picBucket = New System.Windows.Forms.PictureBox()
        Me.chkSmartFilter = New System.Windows.Forms.CheckBox()
        Me.chNo = New System.Windows.Forms.ColumnHeader()
        Me.chDeviceName = New System.Windows.Forms.ColumnHeader()
        Me.chSerialNo = New System.Windows.Forms.ColumnHeader()
        Me.chIOSVersion = New System.Windows.Forms.ColumnHeader()
        Me.chLastBackupDate = New System.Windows.Forms.ColumnHeader()
        Me.lvBackupList = New System.Windows.Forms.ListView()
        Me.bwHome = New System.ComponentModel.BackgroundWorker()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.btnSupport = New System.Windows.Forms.Button()
        Me.stbCollection = New System.Windows.Forms.StatusStrip()
        Me.lblHomeStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnFAQ = New System.Windows.Forms.Button()
        Me.btnUpgrade = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowInBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBucket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stbCollection.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Location = New System.Drawing.Point(533, 102)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(27, 23)
        Me.btnBrowse.TabIndex = 33
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtBackupFolderPath
        '
        Me.txtBackupFolderPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBackupFolderPath.BackColor = System.Drawing.Color.PapayaWhip
        Me.txtBackupFolderPath.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackupFolderPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtBackupFolderPath.Location = New System.Drawing.Point(54, 102)
        Me.txtBackupFolderPath.Name = "txtBackupFolderPath"
        Me.txtBackupFolderPath.Size = New System.Drawing.Size(473, 23)
        Me.txtBackupFolderPath.TabIndex = 32
        '
        'dlgFolderBrowser
        '
        Me.dlgFolderBrowser.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'lblStatus
        '
        Me.lblStatus.AutoToolTip = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(619, 17)
        Me.lblStatus.Spring = True
        Me.lblStatus.Text = "Status Message"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(51, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 14)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Enter your iPhone backup location (press Enter)"
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList.Images.SetKeyName(0, "rec_hover.png")
        Me.imgList.Images.SetKeyName(1, "rec_normal.png")
        Me.imgList.Images.SetKeyName(2, "rec_pressed.png")
        '
        'picBanner
        '
        Me.picBanner.BackColor = System.Drawing.Color.Transparent
        Me.picBanner.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picBanner.Image = My.Resources.Resources.iSMSBanner
        Me.picBanner.Location = New System.Drawing.Point(12, 8)
        Me.picBanner.Name = "picBanner"
        Me.picBanner.Size = New System.Drawing.Size(179, 48)
        Me.picBanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBanner.TabIndex = 40
        Me.picBanner.TabStop = False
        '
        'btnRecover
        '
        Me.btnRecover.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRecover.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRecover.BackColor = System.Drawing.Color.Transparent
        Me.btnRecover.BackgroundImage = My.Resources.Resources.button
        Me.btnRecover.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRecover.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnRecover.FlatAppearance.BorderSize = 0
        Me.btnRecover.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnRecover.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnRecover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRecover.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecover.ForeColor = System.Drawing.Color.White
        Me.btnRecover.Location = New System.Drawing.Point(251, 373)
        Me.btnRecover.Name = "btnRecover"
        Me.btnRecover.Size = New System.Drawing.Size(130, 41)
        Me.btnRecover.TabIndex = 31
        Me.btnRecover.Text = "Recover"
        Me.btnRecover.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(48, 131)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(538, 224)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'picBucket
        '
        Me.picBucket.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBucket.BackColor = System.Drawing.Color.Transparent
        Me.picBucket.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picBucket.Image = My.Resources.Resources.LogoImage
        Me.picBucket.Location = New System.Drawing.Point(548, 36)
        Me.picBucket.Name = "picBucket"
        Me.picBucket.Size = New System.Drawing.Size(86, 98)
        Me.picBucket.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBucket.TabIndex = 39
        Me.picBucket.TabStop = False
        '
        'chkSmartFilter
        '
        Me.chkSmartFilter.AutoSize = True
        Me.chkSmartFilter.Checked = True
        Me.chkSmartFilter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSmartFilter.Location = New System.Drawing.Point(402, 388)
        Me.chkSmartFilter.Name = "chkSmartFilter"
        Me.chkSmartFilter.Size = New System.Drawing.Size(78, 17)
        Me.chkSmartFilter.TabIndex = 41
        Me.chkSmartFilter.Text = "Smart Filter"
        Me.chkSmartFilter.UseVisualStyleBackColor = True
        Me.chkSmartFilter.Visible = False
        '
        'chNo
        '
        Me.chNo.Text = ""
        Me.chNo.Width = 21
        '
        'chDeviceName
        '
        Me.chDeviceName.Text = "Device Name"
        Me.chDeviceName.Width = 96
        '
        'chSerialNo
        '
        Me.chSerialNo.Text = "Serial No."
        Me.chSerialNo.Width = 91
        '
        'chIOSVersion
        '
        Me.chIOSVersion.Text = "iOS"
        Me.chIOSVersion.Width = 96
        '
        'chLastBackupDate
        '
        Me.chLastBackupDate.Text = "Last Backup Date"
        Me.chLastBackupDate.Width = 130
        '
        'lvBackupList
        '
        Me.lvBackupList.AllowColumnReorder = True
        Me.lvBackupList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvBackupList.BackColor = System.Drawing.Color.AliceBlue
        Me.lvBackupList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvBackupList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNo, Me.chDeviceName, Me.chSerialNo, Me.chIOSVersion, Me.chLastBackupDate})
        Me.lvBackupList.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvBackupList.FullRowSelect = True
        Me.lvBackupList.HideSelection = False
        Me.lvBackupList.Location = New System.Drawing.Point(54, 136)
        Me.lvBackupList.MultiSelect = False
        Me.lvBackupList.Name = "lvBackupList"
        Me.lvBackupList.ShowItemToolTips = True
        Me.lvBackupList.Size = New System.Drawing.Size(525, 211)
        Me.lvBackupList.TabIndex = 35
        Me.lvBackupList.UseCompatibleStateImageBehavior = False
        Me.lvBackupList.View = System.Windows.Forms.View.Details
        '
        'bwHome
        '
        Me.bwHome.WorkerReportsProgress = True
        Me.bwHome.WorkerSupportsCancellation = True
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.ForeColor = System.Drawing.Color.Gray
        Me.lblVersion.Location = New System.Drawing.Point(0, 417)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblVersion.Size = New System.Drawing.Size(16, 13)
        Me.lblVersion.TabIndex = 42
        Me.lblVersion.Text = "..."
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVersion.Visible = False
        '
        'btnAbout
        '
        Me.btnAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAbout.BackColor = System.Drawing.Color.Transparent
        Me.btnAbout.BackgroundImage = My.Resources.Resources.export
        Me.btnAbout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAbout.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnAbout.FlatAppearance.BorderSize = 0
        Me.btnAbout.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnAbout.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnAbout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbout.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbout.ForeColor = System.Drawing.Color.Black
        Me.btnAbout.Location = New System.Drawing.Point(603, 399)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(25, 25)
        Me.btnAbout.TabIndex = 43
        Me.btnAbout.Text = "i"
        Me.btnAbout.UseVisualStyleBackColor = False
        '
        'btnSupport
        '
        Me.btnSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSupport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSupport.BackColor = System.Drawing.Color.Transparent
        Me.btnSupport.BackgroundImage = CType(resources.GetObject("btnSupport.BackgroundImage"), System.Drawing.Image)
        Me.btnSupport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSupport.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnSupport.FlatAppearance.BorderSize = 0
        Me.btnSupport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSupport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSupport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSupport.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSupport.ForeColor = System.Drawing.Color.Black
        Me.btnSupport.Location = New System.Drawing.Point(555, 8)
        Me.btnSupport.Name = "btnSupport"
        Me.btnSupport.Size = New System.Drawing.Size(67, 31)
        Me.btnSupport.TabIndex = 44
        Me.btnSupport.Text = "Support"
        Me.btnSupport.UseVisualStyleBackColor = False
        '
        'stbCollection
        '
        Me.stbCollection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHomeStatus})
        Me.stbCollection.Location = New System.Drawing.Point(0, 430)
        Me.stbCollection.Name = "stbCollection"
        Me.stbCollection.Size = New System.Drawing.Size(634, 22)
        Me.stbCollection.TabIndex = 38
        Me.stbCollection.Text = "StatusStrip1"
        '
        'lblHomeStatus
        '
        Me.lblHomeStatus.Name = "lblHomeStatus"
        Me.lblHomeStatus.Size = New System.Drawing.Size(619, 17)
        Me.lblHomeStatus.Spring = True
        Me.lblHomeStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFAQ
        '
        Me.btnFAQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFAQ.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFAQ.BackColor = System.Drawing.Color.Transparent
        Me.btnFAQ.BackgroundImage = CType(resources.GetObject("btnFAQ.BackgroundImage"), System.Drawing.Image)
        Me.btnFAQ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnFAQ.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnFAQ.FlatAppearance.BorderSize = 0
        Me.btnFAQ.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnFAQ.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnFAQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFAQ.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFAQ.ForeColor = System.Drawing.Color.Black
        Me.btnFAQ.Location = New System.Drawing.Point(482, 8)
        Me.btnFAQ.Name = "btnFAQ"
        Me.btnFAQ.Size = New System.Drawing.Size(67, 31)
        Me.btnFAQ.TabIndex = 45
        Me.btnFAQ.Text = "FAQ"
        Me.btnFAQ.UseVisualStyleBackColor = False
        '
        'btnUpgrade
        '
        Me.btnUpgrade.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnUpgrade.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpgrade.BackColor = System.Drawing.Color.Transparent
        Me.btnUpgrade.BackgroundImage = My.Resources.Resources.button
        Me.btnUpgrade.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnUpgrade.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnUpgrade.FlatAppearance.BorderSize = 0
        Me.btnUpgrade.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnUpgrade.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnUpgrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpgrade.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpgrade.ForeColor = System.Drawing.Color.White
        Me.btnUpgrade.Location = New System.Drawing.Point(372, 8)
        Me.btnUpgrade.Name = "btnUpgrade"
        Me.btnUpgrade.Size = New System.Drawing.Size(104, 31)
        Me.btnUpgrade.TabIndex = 46
        Me.btnUpgrade.Text = "Full Version"
        Me.btnUpgrade.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnUpgrade.UseVisualStyleBackColor = False
        Me.btnUpgrade.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowInBrowserToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(162, 26)
        '
        'ShowInBrowserToolStripMenuItem
        '
        Me.ShowInBrowserToolStripMenuItem.Name = "ShowInBrowserToolStripMenuItem"
        Me.ShowInBrowserToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ShowInBrowserToolStripMenuItem.Text = "Show in Browser"
        '
        'frmHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(634, 452)
        Me.Controls.Add(Me.btnUpgrade)
        Me.Controls.Add(Me.btnFAQ)
        Me.Controls.Add(Me.lvBackupList)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnSupport)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.chkSmartFilter)
        Me.Controls.Add(Me.picBanner)
        Me.Controls.Add(Me.stbCollection)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBackupFolderPath)
        Me.Controls.Add(Me.btnRecover)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picBucket)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(426, 385)
        Me.Name = "frmHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "iSMS Recovery"
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBucket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stbCollection.ResumeLayout(False)
        Me.stbCollection.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtBackupFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents btnRecover As System.Windows.Forms.Button
    Friend WithEvents dlgFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picBucket As System.Windows.Forms.PictureBox
    Friend WithEvents picBanner As System.Windows.Forms.PictureBox
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkSmartFilter As System.Windows.Forms.CheckBox
    Friend WithEvents chNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDeviceName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSerialNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents chIOSVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLastBackupDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvBackupList As System.Windows.Forms.ListView
    Friend WithEvents bwHome As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnSupport As System.Windows.Forms.Button
    Friend WithEvents stbCollection As System.Windows.Forms.StatusStrip
    Friend WithEvents lblHomeStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnFAQ As System.Windows.Forms.Button
    Friend WithEvents btnUpgrade As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowInBrowserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
