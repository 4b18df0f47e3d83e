<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.tvDrives = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pTime = New System.Windows.Forms.PictureBox
        Me.cmUSB = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmiShow = New System.Windows.Forms.ToolStripMenuItem
        Me.cmiHide = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmiClose = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WrittenByDrDraneRixToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImcarrleedsacukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.nUSB = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.cmAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.cmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.cmFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.cmNetwork = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpUSBDrives = New System.Windows.Forms.TabPage
        Me.tpFavorites = New System.Windows.Forms.TabPage
        Me.tvFavorites = New System.Windows.Forms.TreeView
        Me.tpTODO = New System.Windows.Forms.TabPage
        Me.txtTODO = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.tpAlarm = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.nudHour = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.nudMinutes = New System.Windows.Forms.NumericUpDown
        Me.nudSecond = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSet = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblAlarmTime = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblCurrentTime = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmUSB.SuspendLayout()
        Me.cmEdit.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpUSBDrives.SuspendLayout()
        Me.tpFavorites.SuspendLayout()
        Me.tpTODO.SuspendLayout()
        Me.tpAlarm.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSecond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvDrives
        '
        Me.tvDrives.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvDrives.ImageIndex = 0
        Me.tvDrives.ImageList = Me.ImageList1
        Me.tvDrives.Location = New System.Drawing.Point(3, 3)
        Me.tvDrives.Name = "tvDrives"
        Me.tvDrives.SelectedImageIndex = 0
        Me.tvDrives.Size = New System.Drawing.Size(263, 222)
        Me.tvDrives.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Favorites.ico")
        Me.ImageList1.Images.SetKeyName(1, "folder_closed_16x16.ico")
        Me.ImageList1.Images.SetKeyName(2, "Web_HTML.ico")
        Me.ImageList1.Images.SetKeyName(3, "Hard_Drive.ico")
        Me.ImageList1.Images.SetKeyName(4, "Network_Drive.ico")
        Me.ImageList1.Images.SetKeyName(5, "computer.ico")
        Me.ImageList1.Images.SetKeyName(6, "textdoc.ico")
        Me.ImageList1.Images.SetKeyName(7, "app.ico")
        '
        'pTime
        '
        Me.pTime.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.pTime.Location = New System.Drawing.Point(0, 0)
        Me.pTime.Name = "pTime"
        Me.pTime.Size = New System.Drawing.Size(120, 60)
        Me.pTime.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pTime.TabIndex = 1
        Me.pTime.TabStop = False
        '
        'cmUSB
        '
        Me.cmUSB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmiShow, Me.cmiHide, Me.ToolStripMenuItem2, Me.cmiClose, Me.ToolStripMenuItem3, Me.AboutToolStripMenuItem})
        Me.cmUSB.Name = "cmClock"
        Me.cmUSB.Size = New System.Drawing.Size(115, 104)
        '
        'cmiShow
        '
        Me.cmiShow.Name = "cmiShow"
        Me.cmiShow.Size = New System.Drawing.Size(114, 22)
        Me.cmiShow.Text = "Show"
        '
        'cmiHide
        '
        Me.cmiHide.Name = "cmiHide"
        Me.cmiHide.Size = New System.Drawing.Size(114, 22)
        Me.cmiHide.Text = "Hide"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(111, 6)
        '
        'cmiClose
        '
        Me.cmiClose.Name = "cmiClose"
        Me.cmiClose.Size = New System.Drawing.Size(114, 22)
        Me.cmiClose.Text = "Close"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(111, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WrittenByDrDraneRixToolStripMenuItem, Me.ImcarrleedsacukToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'WrittenByDrDraneRixToolStripMenuItem
        '
        Me.WrittenByDrDraneRixToolStripMenuItem.Name = "WrittenByDrDraneRixToolStripMenuItem"
        Me.WrittenByDrDraneRixToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.WrittenByDrDraneRixToolStripMenuItem.Text = "Written by J. Doe"
        '
        'ImcarrleedsacukToolStripMenuItem
        '
        Me.ImcarrleedsacukToolStripMenuItem.Name = "ImcarrleedsacukToolStripMenuItem"
        Me.ImcarrleedsacukToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ImcarrleedsacukToolStripMenuItem.Text = "j.doe@mail.example"
        '
        'nUSB
        '
        Me.nUSB.ContextMenuStrip = Me.cmUSB
        Me.nUSB.Icon = CType(resources.GetObject("nUSB.Icon"), System.Drawing.Icon)
        Me.nUSB.Text = "TODO"
        Me.nUSB.Visible = True
        '
        'cmEdit
        '
        Me.cmEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmOpen, Me.ToolStripMenuItem4, Me.cmAdd, Me.cmDelete, Me.ToolStripMenuItem1, Me.cmRefresh, Me.cmNetwork})
        Me.cmEdit.Name = "cmEdit"
        Me.cmEdit.Size = New System.Drawing.Size(195, 126)
        '
        'cmOpen
        '
        Me.cmOpen.Name = "cmOpen"
        Me.cmOpen.Size = New System.Drawing.Size(194, 22)
        Me.cmOpen.Text = "Open"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(191, 6)
        '
        'cmAdd
        '
        Me.cmAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmFile, Me.cmFolder})
        Me.cmAdd.Name = "cmAdd"
        Me.cmAdd.Size = New System.Drawing.Size(194, 22)
        Me.cmAdd.Text = "Add"
        '
        'cmFile
        '
        Me.cmFile.Name = "cmFile"
        Me.cmFile.Size = New System.Drawing.Size(115, 22)
        Me.cmFile.Text = "File"
        '
        'cmFolder
        '
        Me.cmFolder.Name = "cmFolder"
        Me.cmFolder.Size = New System.Drawing.Size(115, 22)
        Me.cmFolder.Text = "Folder"
        '
        'cmDelete
        '
        Me.cmDelete.Name = "cmDelete"
        Me.cmDelete.Size = New System.Drawing.Size(194, 22)
        Me.cmDelete.Text = "Delete"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(191, 6)
        '
        'cmRefresh
        '
        Me.cmRefresh.Name = "cmRefresh"
        Me.cmRefresh.Size = New System.Drawing.Size(194, 22)
        Me.cmRefresh.Text = "Refresh"
        '
        'cmNetwork
        '
        Me.cmNetwork.Name = "cmNetwork"
        Me.cmNetwork.Size = New System.Drawing.Size(194, 22)
        Me.cmNetwork.Text = "Include network drives"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpUSBDrives)
        Me.TabControl1.Controls.Add(Me.tpFavorites)
        Me.TabControl1.Controls.Add(Me.tpTODO)
        Me.TabControl1.Controls.Add(Me.tpAlarm)
        Me.TabControl1.Location = New System.Drawing.Point(0, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(277, 254)
        Me.TabControl1.TabIndex = 2
        '
        'tpUSBDrives
        '
        Me.tpUSBDrives.Controls.Add(Me.tvDrives)
        Me.tpUSBDrives.Location = New System.Drawing.Point(4, 22)
        Me.tpUSBDrives.Name = "tpUSBDrives"
        Me.tpUSBDrives.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUSBDrives.Size = New System.Drawing.Size(269, 228)
        Me.tpUSBDrives.TabIndex = 0
        Me.tpUSBDrives.Text = "Drives"
        Me.tpUSBDrives.UseVisualStyleBackColor = True
        '
        'tpFavorites
        '
        Me.tpFavorites.Controls.Add(Me.tvFavorites)
        Me.tpFavorites.Location = New System.Drawing.Point(4, 22)
        Me.tpFavorites.Name = "tpFavorites"
        Me.tpFavorites.Size = New System.Drawing.Size(269, 228)
        Me.tpFavorites.TabIndex = 3
        Me.tpFavorites.Text = "Favorites"
        Me.tpFavorites.UseVisualStyleBackColor = True
        '
        'tvFavorites
        '
        Me.tvFavorites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvFavorites.ImageIndex = 0
        Me.tvFavorites.ImageList = Me.ImageList1
        Me.tvFavorites.Location = New System.Drawing.Point(0, 0)
        Me.tvFavorites.Name = "tvFavorites"
        Me.tvFavorites.SelectedImageIndex = 0
        Me.tvFavorites.Size = New System.Drawing.Size(269, 228)
        Me.tvFavorites.TabIndex = 0
        '
        'tpTODO
        '
        Me.tpTODO.Controls.Add(Me.txtTODO)
        Me.tpTODO.Controls.Add(Me.lblDate)
        Me.tpTODO.Location = New System.Drawing.Point(4, 22)
        Me.tpTODO.Name = "tpTODO"
        Me.tpTODO.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTODO.Size = New System.Drawing.Size(269, 228)
        Me.tpTODO.TabIndex = 1
        Me.tpTODO.Text = "TODO"
        Me.tpTODO.UseVisualStyleBackColor = True
        '
        'txtTODO
        '
        Me.txtTODO.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtTODO.Enabled = False
        Me.txtTODO.Location = New System.Drawing.Point(3, 19)
        Me.txtTODO.Multiline = True
        Me.txtTODO.Name = "txtTODO"
        Me.txtTODO.Size = New System.Drawing.Size(263, 206)
        Me.txtTODO.TabIndex = 4
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(3, 3)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(22, 13)
        Me.lblDate.TabIndex = 3
        Me.lblDate.Text = "NA"
        '
        'tpAlarm
        '
        Me.tpAlarm.Controls.Add(Me.GroupBox2)
        Me.tpAlarm.Location = New System.Drawing.Point(4, 22)
        Me.tpAlarm.Name = "tpAlarm"
        Me.tpAlarm.Size = New System.Drawing.Size(269, 228)
        Me.tpAlarm.TabIndex = 2
        Me.tpAlarm.Text = "Alarm"
        Me.tpAlarm.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.btnCancel)
        Me.GroupBox2.Controls.Add(Me.btnSet)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(269, 228)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alarm"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.nudHour)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.nudMinutes)
        Me.GroupBox5.Controls.Add(Me.nudSecond)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 19)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(245, 57)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Set the alarm to activate in:"
        '
        'nudHour
        '
        Me.nudHour.Location = New System.Drawing.Point(13, 28)
        Me.nudHour.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.nudHour.Name = "nudHour"
        Me.nudHour.Size = New System.Drawing.Size(46, 20)
        Me.nudHour.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(183, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Seconds"
        '
        'nudMinutes
        '
        Me.nudMinutes.Location = New System.Drawing.Point(100, 28)
        Me.nudMinutes.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMinutes.Name = "nudMinutes"
        Me.nudMinutes.Size = New System.Drawing.Size(46, 20)
        Me.nudMinutes.TabIndex = 2
        '
        'nudSecond
        '
        Me.nudSecond.Location = New System.Drawing.Point(186, 28)
        Me.nudSecond.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudSecond.Name = "nudSecond"
        Me.nudSecond.Size = New System.Drawing.Size(46, 20)
        Me.nudSecond.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Hours"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(97, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Minutes"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(203, 197)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(53, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(144, 197)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(53, 23)
        Me.btnSet.TabIndex = 11
        Me.btnSet.Text = "Set"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lblAlarmTime)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 126)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(245, 38)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Alarm time:"
        '
        'lblAlarmTime
        '
        Me.lblAlarmTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmTime.Location = New System.Drawing.Point(136, 11)
        Me.lblAlarmTime.Name = "lblAlarmTime"
        Me.lblAlarmTime.Size = New System.Drawing.Size(103, 24)
        Me.lblAlarmTime.TabIndex = 8
        Me.lblAlarmTime.Text = "Label2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblCurrentTime)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 82)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(245, 38)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.Location = New System.Drawing.Point(136, 10)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(103, 25)
        Me.lblCurrentTime.TabIndex = 1
        Me.lblCurrentTime.Text = "Label2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Current time:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnNext)
        Me.GroupBox1.Controls.Add(Me.btnEdit)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnNew)
        Me.GroupBox1.Controls.Add(Me.btnLast)
        Me.GroupBox1.Location = New System.Drawing.Point(126, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 60)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TODO navigation"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(114, 19)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(20, 23)
        Me.btnNext.TabIndex = 9
        Me.btnNext.Text = ">"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(62, 19)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(20, 23)
        Me.btnEdit.TabIndex = 8
        Me.btnEdit.Text = "E"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(88, 19)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(20, 23)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "S"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(36, 19)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(20, 23)
        Me.btnNew.TabIndex = 6
        Me.btnNew.Text = "N"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnLast
        '
        Me.btnLast.Enabled = False
        Me.btnLast.Location = New System.Drawing.Point(10, 19)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(20, 23)
        Me.btnLast.TabIndex = 5
        Me.btnLast.Text = "<"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(279, 320)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.Text = "TODO"
        CType(Me.pTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmUSB.ResumeLayout(False)
        Me.cmEdit.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpUSBDrives.ResumeLayout(False)
        Me.tpFavorites.ResumeLayout(False)
        Me.tpTODO.ResumeLayout(False)
        Me.tpTODO.PerformLayout()
        Me.tpAlarm.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSecond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvDrives As System.Windows.Forms.TreeView
    Friend WithEvents pTime As System.Windows.Forms.PictureBox
    Friend WithEvents cmUSB As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmiShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmiHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmiClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nUSB As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpUSBDrives As System.Windows.Forms.TabPage
    Friend WithEvents tpTODO As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents txtTODO As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmNetwork As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpAlarm As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblAlarmTime As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudSecond As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WrittenByDrDraneRixToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImcarrleedsacukToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tpFavorites As System.Windows.Forms.TabPage
    Friend WithEvents tvFavorites As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
