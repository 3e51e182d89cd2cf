<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShutDownMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShutDownMain))
        Me.AdvancedWizard1 = New ScbSoftware.Windows.Forms.AdvancedWizard
        Me.PageView = New ScbSoftware.Windows.Forms.WizardPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnDelTask = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblTaskSettings = New System.Windows.Forms.Label
        Me.livTaskList = New System.Windows.Forms.ListView
        Me.CHName = New System.Windows.Forms.ColumnHeader
        Me.CHNextRunTime = New System.Windows.Forms.ColumnHeader
        Me.CHApplication = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PageShutdownType = New ScbSoftware.Windows.Forms.WizardPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.radRunApp = New System.Windows.Forms.RadioButton
        Me.grbRunApp = New System.Windows.Forms.GroupBox
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.txtRunApp = New System.Windows.Forms.TextBox
        Me.grbRemembrancer = New System.Windows.Forms.GroupBox
        Me.txtRemembrancer = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudRemainSecond = New System.Windows.Forms.NumericUpDown
        Me.chkEnableRemain = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.radRemembrancer = New System.Windows.Forms.RadioButton
        Me.radST = New System.Windows.Forms.RadioButton
        Me.grbShutdownType = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.nudTipSTSec = New System.Windows.Forms.NumericUpDown
        Me.chkTipSTSec = New System.Windows.Forms.CheckBox
        Me.RBPoweroff = New System.Windows.Forms.RadioButton
        Me.RBShutdown = New System.Windows.Forms.RadioButton
        Me.RBSuspend = New System.Windows.Forms.RadioButton
        Me.RBHibernate = New System.Windows.Forms.RadioButton
        Me.RBLogoff = New System.Windows.Forms.RadioButton
        Me.RBReboot = New System.Windows.Forms.RadioButton
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PageShutdownDate = New ScbSoftware.Windows.Forms.WizardPage
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.clbMonthDay = New System.Windows.Forms.CheckedListBox
        Me.clbWeekDay = New System.Windows.Forms.CheckedListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudWeek = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.grbInterval = New System.Windows.Forms.GroupBox
        Me.radMonth = New System.Windows.Forms.RadioButton
        Me.radWeek = New System.Windows.Forms.RadioButton
        Me.radDay = New System.Windows.Forms.RadioButton
        Me.radRunOnce = New System.Windows.Forms.RadioButton
        Me.PageConfirm = New ScbSoftware.Windows.Forms.WizardPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDateSettings = New System.Windows.Forms.Label
        Me.lblShutdownType = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.PageTaskSettings = New ScbSoftware.Windows.Forms.WizardPage
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTaskName = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PageFinish = New ScbSoftware.Windows.Forms.WizardPage
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PageCreateView = New ScbSoftware.Windows.Forms.WizardPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.radAppShutdown = New System.Windows.Forms.RadioButton
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.radCreateTask = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.AdvancedWizard1.SuspendLayout()
        Me.PageView.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PageShutdownType.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbRunApp.SuspendLayout()
        Me.grbRemembrancer.SuspendLayout()
        CType(Me.nudRemainSecond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbShutdownType.SuspendLayout()
        CType(Me.nudTipSTSec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageShutdownDate.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.nudWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbInterval.SuspendLayout()
        Me.PageConfirm.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.PageTaskSettings.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PageFinish.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageCreateView.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AdvancedWizard1
        '
        Me.AdvancedWizard1.BackButtonEnabled = True
        Me.AdvancedWizard1.BackButtonText = "< Back"
        Me.AdvancedWizard1.ButtonLayout = ScbSoftware.Windows.Forms.ButtonLayoutKind.Default
        Me.AdvancedWizard1.CancelButtonText = "Cancel"
        Me.AdvancedWizard1.Controls.Add(Me.PageFinish)
        Me.AdvancedWizard1.Controls.Add(Me.PageTaskSettings)
        Me.AdvancedWizard1.Controls.Add(Me.PageConfirm)
        Me.AdvancedWizard1.Controls.Add(Me.PageShutdownDate)
        Me.AdvancedWizard1.Controls.Add(Me.PageShutdownType)
        Me.AdvancedWizard1.Controls.Add(Me.PageView)
        Me.AdvancedWizard1.Controls.Add(Me.PageCreateView)
        Me.AdvancedWizard1.CurrentPageIsFinishPage = False
        Me.AdvancedWizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvancedWizard1.FinishButton = False
        Me.AdvancedWizard1.FinishButtonEnabled = True
        Me.AdvancedWizard1.FinishButtonText = "Finish"
        Me.AdvancedWizard1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AdvancedWizard1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.AdvancedWizard1.HelpButton = False
        Me.AdvancedWizard1.HelpButtonText = "&Help"
        Me.AdvancedWizard1.Location = New System.Drawing.Point(0, 0)
        Me.AdvancedWizard1.Name = "AdvancedWizard1"
        Me.AdvancedWizard1.NextButtonEnabled = True
        Me.AdvancedWizard1.NextButtonText = "Finish"
        Me.AdvancedWizard1.ProcessKeys = False
        Me.AdvancedWizard1.Size = New System.Drawing.Size(574, 380)
        Me.AdvancedWizard1.TabIndex = 0
        Me.AdvancedWizard1.WizardPages.Add(Me.PageCreateView)
        Me.AdvancedWizard1.WizardPages.Add(Me.PageView)
        Me.AdvancedWizard1.WizardPages.Add(Me.PageShutdownType)
        Me.AdvancedWizard1.WizardPages.Add(Me.PageShutdownDate)
        Me.AdvancedWizard1.WizardPages.Add(Me.PageConfirm)
        Me.AdvancedWizard1.WizardPages.Add(Me.PageTaskSettings)
        Me.AdvancedWizard1.WizardPages.Add(Me.PageFinish)
        '
        'PageView
        '
        Me.PageView.Controls.Add(Me.Panel2)
        Me.PageView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageView.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.PageView.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PageView.Header = True
        Me.PageView.HeaderBackgroundColor = System.Drawing.Color.FromArgb(28, 120, 133)
        Me.PageView.HeaderFont = New System.Drawing.Font("Segoe UI", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.PageView.HeaderImage = CType(resources.GetObject("PageView.HeaderImage"), System.Drawing.Image)
        Me.PageView.HeaderImageVisible = True
        Me.PageView.HeaderTitle = "Welcome to Vista Manager - Auto Shutdown and Reminder"
        Me.PageView.Location = New System.Drawing.Point(0, 0)
        Me.PageView.Name = "PageView"
        Me.PageView.PreviousPage = 0
        Me.PageView.Size = New System.Drawing.Size(574, 340)
        Me.PageView.SubTitle = "View all the scheduled tasks"
        Me.PageView.SubTitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PageView.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnRun)
        Me.Panel2.Controls.Add(Me.btnDelTask)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lblTaskSettings)
        Me.Panel2.Controls.Add(Me.livTaskList)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(574, 340)
        Me.Panel2.TabIndex = 6
        '
        'btnRun
        '
        Me.btnRun.Enabled = False
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(374, 304)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(86, 22)
        Me.btnRun.TabIndex = 19
        Me.btnRun.Text = "Run"
        '
        'btnDelTask
        '
        Me.btnDelTask.Enabled = False
        Me.btnDelTask.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelTask.Location = New System.Drawing.Point(466, 304)
        Me.btnDelTask.Name = "btnDelTask"
        Me.btnDelTask.Size = New System.Drawing.Size(87, 22)
        Me.btnDelTask.TabIndex = 18
        Me.btnDelTask.Text = "Delete"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(17, 276)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 15)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Started Date: "
        '
        'lblTaskSettings
        '
        Me.lblTaskSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTaskSettings.Location = New System.Drawing.Point(107, 276)
        Me.lblTaskSettings.Name = "lblTaskSettings"
        Me.lblTaskSettings.Size = New System.Drawing.Size(437, 19)
        Me.lblTaskSettings.TabIndex = 16
        '
        'livTaskList
        '
        Me.livTaskList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHName, Me.CHNextRunTime, Me.CHApplication})
        Me.livTaskList.FullRowSelect = True
        Me.livTaskList.Location = New System.Drawing.Point(10, 90)
        Me.livTaskList.MultiSelect = False
        Me.livTaskList.Name = "livTaskList"
        Me.livTaskList.Size = New System.Drawing.Size(549, 178)
        Me.livTaskList.SmallImageList = Me.ImageList1
        Me.livTaskList.TabIndex = 15
        Me.livTaskList.UseCompatibleStateImageBehavior = False
        Me.livTaskList.View = System.Windows.Forms.View.Details
        '
        'CHName
        '
        Me.CHName.Text = "Task Name"
        Me.CHName.Width = 190
        '
        'CHNextRunTime
        '
        Me.CHNextRunTime.Text = "Next Run Time"
        Me.CHNextRunTime.Width = 115
        '
        'CHApplication
        '
        Me.CHApplication.Text = "Application"
        Me.CHApplication.Width = 206
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'PageShutdownType
        '
        Me.PageShutdownType.Controls.Add(Me.Panel3)
        Me.PageShutdownType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageShutdownType.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.PageShutdownType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PageShutdownType.Header = False
        Me.PageShutdownType.HeaderBackgroundColor = System.Drawing.Color.Teal
        Me.PageShutdownType.HeaderFont = New System.Drawing.Font("Segoe UI", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.PageShutdownType.HeaderImage = CType(resources.GetObject("PageShutdownType.HeaderImage"), System.Drawing.Image)
        Me.PageShutdownType.HeaderImageVisible = True
        Me.PageShutdownType.HeaderTitle = "Welcome to Vista Manager - Auto Shutdown and Reminder"
        Me.PageShutdownType.Location = New System.Drawing.Point(0, 0)
        Me.PageShutdownType.Name = "PageShutdownType"
        Me.PageShutdownType.PreviousPage = 0
        Me.PageShutdownType.Size = New System.Drawing.Size(574, 340)
        Me.PageShutdownType.SubTitle = "Set the type of shutdown or reminder"
        Me.PageShutdownType.SubTitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PageShutdownType.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Window
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.PictureBox5)
        Me.Panel3.Controls.Add(Me.radRunApp)
        Me.Panel3.Controls.Add(Me.grbRunApp)
        Me.Panel3.Controls.Add(Me.grbRemembrancer)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Controls.Add(Me.radRemembrancer)
        Me.Panel3.Controls.Add(Me.radST)
        Me.Panel3.Controls.Add(Me.grbShutdownType)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(574, 340)
        Me.Panel3.TabIndex = 3
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(29, 268)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 85
        Me.PictureBox5.TabStop = False
        '
        'radRunApp
        '
        Me.radRunApp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radRunApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radRunApp.Location = New System.Drawing.Point(74, 274)
        Me.radRunApp.Name = "radRunApp"
        Me.radRunApp.Size = New System.Drawing.Size(78, 21)
        Me.radRunApp.TabIndex = 84
        Me.radRunApp.Text = "Run File"
        '
        'grbRunApp
        '
        Me.grbRunApp.Controls.Add(Me.btnOpenFile)
        Me.grbRunApp.Controls.Add(Me.txtRunApp)
        Me.grbRunApp.Enabled = False
        Me.grbRunApp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grbRunApp.Location = New System.Drawing.Point(172, 268)
        Me.grbRunApp.Name = "grbRunApp"
        Me.grbRunApp.Size = New System.Drawing.Size(387, 49)
        Me.grbRunApp.TabIndex = 83
        Me.grbRunApp.TabStop = False
        '
        'btnOpenFile
        '
        Me.btnOpenFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpenFile.Location = New System.Drawing.Point(313, 17)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(52, 22)
        Me.btnOpenFile.TabIndex = 3
        Me.btnOpenFile.Text = "..."
        '
        'txtRunApp
        '
        Me.txtRunApp.Location = New System.Drawing.Point(8, 16)
        Me.txtRunApp.Name = "txtRunApp"
        Me.txtRunApp.Size = New System.Drawing.Size(298, 23)
        Me.txtRunApp.TabIndex = 2
        '
        'grbRemembrancer
        '
        Me.grbRemembrancer.Controls.Add(Me.txtRemembrancer)
        Me.grbRemembrancer.Controls.Add(Me.Label13)
        Me.grbRemembrancer.Controls.Add(Me.nudRemainSecond)
        Me.grbRemembrancer.Controls.Add(Me.chkEnableRemain)
        Me.grbRemembrancer.Enabled = False
        Me.grbRemembrancer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grbRemembrancer.Location = New System.Drawing.Point(172, 132)
        Me.grbRemembrancer.Name = "grbRemembrancer"
        Me.grbRemembrancer.Size = New System.Drawing.Size(387, 125)
        Me.grbRemembrancer.TabIndex = 80
        Me.grbRemembrancer.TabStop = False
        '
        'txtRemembrancer
        '
        Me.txtRemembrancer.Location = New System.Drawing.Point(12, 16)
        Me.txtRemembrancer.Multiline = True
        Me.txtRemembrancer.Name = "txtRemembrancer"
        Me.txtRemembrancer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemembrancer.Size = New System.Drawing.Size(360, 67)
        Me.txtRemembrancer.TabIndex = 67
        Me.txtRemembrancer.Text = "[Type the remindful text here]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(310, 95)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 15)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "Seconds"
        '
        'nudRemainSecond
        '
        Me.nudRemainSecond.Location = New System.Drawing.Point(245, 91)
        Me.nudRemainSecond.Maximum = New Decimal(New Integer() {36000, 0, 0, 0})
        Me.nudRemainSecond.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRemainSecond.Name = "nudRemainSecond"
        Me.nudRemainSecond.Size = New System.Drawing.Size(61, 23)
        Me.nudRemainSecond.TabIndex = 71
        Me.nudRemainSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRemainSecond.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'chkEnableRemain
        '
        Me.chkEnableRemain.AutoSize = True
        Me.chkEnableRemain.Checked = True
        Me.chkEnableRemain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableRemain.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEnableRemain.Location = New System.Drawing.Point(34, 93)
        Me.chkEnableRemain.Name = "chkEnableRemain"
        Me.chkEnableRemain.Size = New System.Drawing.Size(204, 20)
        Me.chkEnableRemain.TabIndex = 73
        Me.chkEnableRemain.Text = "Enable the duration for reminder"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(29, 148)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 79
        Me.PictureBox3.TabStop = False
        '
        'radRemembrancer
        '
        Me.radRemembrancer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radRemembrancer.Location = New System.Drawing.Point(74, 156)
        Me.radRemembrancer.Name = "radRemembrancer"
        Me.radRemembrancer.Size = New System.Drawing.Size(82, 21)
        Me.radRemembrancer.TabIndex = 77
        Me.radRemembrancer.Text = "Reminder"
        '
        'radST
        '
        Me.radST.Checked = True
        Me.radST.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radST.Location = New System.Drawing.Point(74, 33)
        Me.radST.Name = "radST"
        Me.radST.Size = New System.Drawing.Size(88, 21)
        Me.radST.TabIndex = 76
        Me.radST.TabStop = True
        Me.radST.Text = "Shutdown"
        '
        'grbShutdownType
        '
        Me.grbShutdownType.Controls.Add(Me.Label11)
        Me.grbShutdownType.Controls.Add(Me.nudTipSTSec)
        Me.grbShutdownType.Controls.Add(Me.chkTipSTSec)
        Me.grbShutdownType.Controls.Add(Me.RBPoweroff)
        Me.grbShutdownType.Controls.Add(Me.RBShutdown)
        Me.grbShutdownType.Controls.Add(Me.RBSuspend)
        Me.grbShutdownType.Controls.Add(Me.RBHibernate)
        Me.grbShutdownType.Controls.Add(Me.RBLogoff)
        Me.grbShutdownType.Controls.Add(Me.RBReboot)
        Me.grbShutdownType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grbShutdownType.Location = New System.Drawing.Point(172, 14)
        Me.grbShutdownType.Name = "grbShutdownType"
        Me.grbShutdownType.Size = New System.Drawing.Size(387, 112)
        Me.grbShutdownType.TabIndex = 75
        Me.grbShutdownType.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(270, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 15)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "Seconds"
        '
        'nudTipSTSec
        '
        Me.nudTipSTSec.Location = New System.Drawing.Point(205, 78)
        Me.nudTipSTSec.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudTipSTSec.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTipSTSec.Name = "nudTipSTSec"
        Me.nudTipSTSec.Size = New System.Drawing.Size(61, 23)
        Me.nudTipSTSec.TabIndex = 74
        Me.nudTipSTSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTipSTSec.Value = New Decimal(New Integer() {180, 0, 0, 0})
        '
        'chkTipSTSec
        '
        Me.chkTipSTSec.AutoSize = True
        Me.chkTipSTSec.Checked = True
        Me.chkTipSTSec.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTipSTSec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTipSTSec.Location = New System.Drawing.Point(36, 80)
        Me.chkTipSTSec.Name = "chkTipSTSec"
        Me.chkTipSTSec.Size = New System.Drawing.Size(142, 20)
        Me.chkTipSTSec.TabIndex = 76
        Me.chkTipSTSec.Text = "clue to shutdown for"
        '
        'RBPoweroff
        '
        Me.RBPoweroff.AutoSize = True
        Me.RBPoweroff.Checked = True
        Me.RBPoweroff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RBPoweroff.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.RBPoweroff.Location = New System.Drawing.Point(35, 18)
        Me.RBPoweroff.Name = "RBPoweroff"
        Me.RBPoweroff.Size = New System.Drawing.Size(84, 20)
        Me.RBPoweroff.TabIndex = 0
        Me.RBPoweroff.TabStop = True
        Me.RBPoweroff.Text = "Power Off"
        Me.RBPoweroff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.RBPoweroff, "Shuts down Windows and then Powers off your machine(MainBoard ATX needed).")
        '
        'RBShutdown
        '
        Me.RBShutdown.AutoSize = True
        Me.RBShutdown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RBShutdown.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.RBShutdown.Location = New System.Drawing.Point(161, 18)
        Me.RBShutdown.Name = "RBShutdown"
        Me.RBShutdown.Size = New System.Drawing.Size(76, 20)
        Me.RBShutdown.TabIndex = 5
        Me.RBShutdown.Text = "Turn Off"
        Me.RBShutdown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.RBShutdown, "Shut down Windows so that you can safely turn off the computer.")
        '
        'RBSuspend
        '
        Me.RBSuspend.AutoSize = True
        Me.RBSuspend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RBSuspend.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.RBSuspend.Location = New System.Drawing.Point(276, 46)
        Me.RBSuspend.Name = "RBSuspend"
        Me.RBSuspend.Size = New System.Drawing.Size(77, 20)
        Me.RBSuspend.TabIndex = 4
        Me.RBSuspend.Text = "Stand By"
        Me.RBSuspend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.RBSuspend, "Puts your computer in a low-power state so that you can quickly resume your Windows session.")
        '
        'RBHibernate
        '
        Me.RBHibernate.AutoSize = True
        Me.RBHibernate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RBHibernate.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.RBHibernate.Location = New System.Drawing.Point(161, 44)
        Me.RBHibernate.Name = "RBHibernate"
        Me.RBHibernate.Size = New System.Drawing.Size(83, 20)
        Me.RBHibernate.TabIndex = 3
        Me.RBHibernate.Text = "Hibernate"
        Me.RBHibernate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.RBHibernate, "Saves your current desktop state to your hard disk so that you can resume where" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you left off, then Shuts down your computer.")
        '
        'RBLogoff
        '
        Me.RBLogoff.AutoSize = True
        Me.RBLogoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RBLogoff.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.RBLogoff.Location = New System.Drawing.Point(35, 46)
        Me.RBLogoff.Name = "RBLogoff"
        Me.RBLogoff.Size = New System.Drawing.Size(66, 20)
        Me.RBLogoff.TabIndex = 2
        Me.RBLogoff.Text = "Logoff"
        Me.RBLogoff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.RBLogoff, "Closes your programs and ends your Windows session.")
        '
        'RBReboot
        '
        Me.RBReboot.AutoSize = True
        Me.RBReboot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RBReboot.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.RBReboot.Location = New System.Drawing.Point(276, 18)
        Me.RBReboot.Name = "RBReboot"
        Me.RBReboot.Size = New System.Drawing.Size(67, 20)
        Me.RBReboot.TabIndex = 1
        Me.RBReboot.Text = "Restart"
        Me.RBReboot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.RBReboot, "Shuts down Windows and then starts Windows again.")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(29, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 78
        Me.PictureBox2.TabStop = False
        '
        'PageShutdownDate
        '
        Me.PageShutdownDate.Controls.Add(Me.Panel4)
        Me.PageShutdownDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageShutdownDate.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.PageShutdownDate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PageShutdownDate.Header = False
        Me.PageShutdownDate.HeaderBackgroundColor = System.Drawing.Color.DarkCyan
        Me.PageShutdownDate.HeaderFont = New System.Drawing.Font("Segoe UI", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.PageShutdownDate.HeaderImage = CType(resources.GetObject("PageShutdownDate.HeaderImage"), System.Drawing.Image)
        Me.PageShutdownDate.HeaderImageVisible = True
        Me.PageShutdownDate.HeaderTitle = "Welcome to Vista Manager - Auto Shutdown and Reminder"
        Me.PageShutdownDate.Location = New System.Drawing.Point(0, 0)
        Me.PageShutdownDate.Name = "PageShutdownDate"
        Me.PageShutdownDate.PreviousPage = 0
        Me.PageShutdownDate.Size = New System.Drawing.Size(574, 340)
        Me.PageShutdownDate.SubTitle = "The date and time of shutdown or reminder"
        Me.PageShutdownDate.SubTitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PageShutdownDate.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Window
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.clbMonthDay)
        Me.Panel4.Controls.Add(Me.clbWeekDay)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.nudWeek)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.DateTimePicker1)
        Me.Panel4.Controls.Add(Me.grbInterval)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(574, 340)
        Me.Panel4.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(209, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(180, 15)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Started on the day(s) of the week"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(189, 15)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Started on the day(s) of the month"
        '
        'clbMonthDay
        '
        Me.clbMonthDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.clbMonthDay.CheckOnClick = True
        Me.clbMonthDay.ColumnWidth = 60
        Me.clbMonthDay.Enabled = False
        Me.clbMonthDay.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.clbMonthDay.Location = New System.Drawing.Point(32, 240)
        Me.clbMonthDay.MultiColumn = True
        Me.clbMonthDay.Name = "clbMonthDay"
        Me.clbMonthDay.Size = New System.Drawing.Size(508, 74)
        Me.clbMonthDay.TabIndex = 20
        '
        'clbWeekDay
        '
        Me.clbWeekDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.clbWeekDay.CheckOnClick = True
        Me.clbWeekDay.ColumnWidth = 100
        Me.clbWeekDay.Enabled = False
        Me.clbWeekDay.Items.AddRange(New Object() {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"})
        Me.clbWeekDay.Location = New System.Drawing.Point(205, 150)
        Me.clbWeekDay.MultiColumn = True
        Me.clbWeekDay.Name = "clbWeekDay"
        Me.clbWeekDay.Size = New System.Drawing.Size(332, 56)
        Me.clbWeekDay.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(134, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 15)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Week"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 15)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Every"
        '
        'nudWeek
        '
        Me.nudWeek.Enabled = False
        Me.nudWeek.Location = New System.Drawing.Point(82, 127)
        Me.nudWeek.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.nudWeek.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudWeek.Name = "nudWeek"
        Me.nudWeek.Size = New System.Drawing.Size(50, 23)
        Me.nudWeek.TabIndex = 16
        Me.nudWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudWeek.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(35, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 15)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "The date and time to run:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(208, 78)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(240, 23)
        Me.DateTimePicker1.TabIndex = 14
        '
        'grbInterval
        '
        Me.grbInterval.Controls.Add(Me.radMonth)
        Me.grbInterval.Controls.Add(Me.radWeek)
        Me.grbInterval.Controls.Add(Me.radDay)
        Me.grbInterval.Controls.Add(Me.radRunOnce)
        Me.grbInterval.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grbInterval.Location = New System.Drawing.Point(32, 12)
        Me.grbInterval.Name = "grbInterval"
        Me.grbInterval.Size = New System.Drawing.Size(508, 42)
        Me.grbInterval.TabIndex = 13
        Me.grbInterval.TabStop = False
        '
        'radMonth
        '
        Me.radMonth.AutoSize = True
        Me.radMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radMonth.Location = New System.Drawing.Point(401, 16)
        Me.radMonth.Name = "radMonth"
        Me.radMonth.Size = New System.Drawing.Size(98, 20)
        Me.radMonth.TabIndex = 3
        Me.radMonth.Text = "Every Month"
        '
        'radWeek
        '
        Me.radWeek.AutoSize = True
        Me.radWeek.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radWeek.Location = New System.Drawing.Point(268, 16)
        Me.radWeek.Name = "radWeek"
        Me.radWeek.Size = New System.Drawing.Size(91, 20)
        Me.radWeek.TabIndex = 2
        Me.radWeek.Text = "Every Week"
        '
        'radDay
        '
        Me.radDay.AutoSize = True
        Me.radDay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDay.Location = New System.Drawing.Point(148, 16)
        Me.radDay.Name = "radDay"
        Me.radDay.Size = New System.Drawing.Size(82, 20)
        Me.radDay.TabIndex = 1
        Me.radDay.Text = "Every Day"
        '
        'radRunOnce
        '
        Me.radRunOnce.AutoSize = True
        Me.radRunOnce.Checked = True
        Me.radRunOnce.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radRunOnce.Location = New System.Drawing.Point(29, 16)
        Me.radRunOnce.Name = "radRunOnce"
        Me.radRunOnce.Size = New System.Drawing.Size(83, 20)
        Me.radRunOnce.TabIndex = 0
        Me.radRunOnce.TabStop = True
        Me.radRunOnce.Text = "Run Once"
        '
        'PageConfirm
        '
        Me.PageConfirm.Controls.Add(Me.Panel5)
        Me.PageConfirm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageConfirm.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.PageConfirm.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PageConfirm.Header = True
        Me.PageConfirm.HeaderBackgroundColor = System.Drawing.Color.FromArgb(28, 120, 133)
        Me.PageConfirm.HeaderFont = New System.Drawing.Font("Segoe UI", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.PageConfirm.HeaderImage = CType(resources.GetObject("PageConfirm.HeaderImage"), System.Drawing.Image)
        Me.PageConfirm.HeaderImageVisible = True
        Me.PageConfirm.HeaderTitle = "Welcome to Vista Manager - Auto Shutdown and Reminder"
        Me.PageConfirm.Location = New System.Drawing.Point(0, 0)
        Me.PageConfirm.Name = "PageConfirm"
        Me.PageConfirm.PreviousPage = 0
        Me.PageConfirm.Size = New System.Drawing.Size(574, 340)
        Me.PageConfirm.SubTitle = "Confirm Settings"
        Me.PageConfirm.SubTitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PageConfirm.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Window
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.lblDateSettings)
        Me.Panel5.Controls.Add(Me.lblShutdownType)
        Me.Panel5.Controls.Add(Me.lblType)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(574, 340)
        Me.Panel5.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 180)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Time setting:"
        '
        'lblDateSettings
        '
        Me.lblDateSettings.Location = New System.Drawing.Point(128, 181)
        Me.lblDateSettings.Name = "lblDateSettings"
        Me.lblDateSettings.Size = New System.Drawing.Size(432, 134)
        Me.lblDateSettings.TabIndex = 6
        '
        'lblShutdownType
        '
        Me.lblShutdownType.AutoSize = True
        Me.lblShutdownType.Location = New System.Drawing.Point(35, 139)
        Me.lblShutdownType.Name = "lblShutdownType"
        Me.lblShutdownType.Size = New System.Drawing.Size(93, 15)
        Me.lblShutdownType.TabIndex = 5
        Me.lblShutdownType.Text = "Shutdown Type:"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(35, 96)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(60, 15)
        Me.lblType.TabIndex = 4
        Me.lblType.Text = "Run Type:"
        '
        'PageTaskSettings
        '
        Me.PageTaskSettings.Controls.Add(Me.Panel6)
        Me.PageTaskSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageTaskSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PageTaskSettings.Header = True
        Me.PageTaskSettings.HeaderBackgroundColor = System.Drawing.Color.FromArgb(28, 120, 133)
        Me.PageTaskSettings.HeaderFont = New System.Drawing.Font("Segoe UI", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.PageTaskSettings.HeaderImage = CType(resources.GetObject("PageTaskSettings.HeaderImage"), System.Drawing.Image)
        Me.PageTaskSettings.HeaderImageVisible = True
        Me.PageTaskSettings.HeaderTitle = "Welcome to Vista Manager - Auto Shutdown and Reminder"
        Me.PageTaskSettings.Location = New System.Drawing.Point(0, 0)
        Me.PageTaskSettings.Name = "PageTaskSettings"
        Me.PageTaskSettings.PreviousPage = 0
        Me.PageTaskSettings.Size = New System.Drawing.Size(574, 340)
        Me.PageTaskSettings.SubTitle = "Set the scheduled task"
        Me.PageTaskSettings.SubTitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PageTaskSettings.TabIndex = 6
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Window
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.txtTaskName)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(574, 340)
        Me.Panel6.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(174, 131)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(250, 15)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "(Here, you can specify a sckeduled task name)"
        '
        'txtTaskName
        '
        Me.txtTaskName.Location = New System.Drawing.Point(158, 99)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.Size = New System.Drawing.Size(278, 23)
        Me.txtTaskName.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(76, 101)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Task name:"
        '
        'PageFinish
        '
        Me.PageFinish.Controls.Add(Me.Panel7)
        Me.PageFinish.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageFinish.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PageFinish.Header = True
        Me.PageFinish.HeaderBackgroundColor = System.Drawing.Color.FromArgb(28, 120, 133)
        Me.PageFinish.HeaderFont = New System.Drawing.Font("Segoe UI", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.PageFinish.HeaderImage = CType(resources.GetObject("PageFinish.HeaderImage"), System.Drawing.Image)
        Me.PageFinish.HeaderImageVisible = True
        Me.PageFinish.HeaderTitle = "Welcome to Vista Manager - Auto Shutdown and Reminder"
        Me.PageFinish.Location = New System.Drawing.Point(0, 0)
        Me.PageFinish.Name = "PageFinish"
        Me.PageFinish.PreviousPage = 0
        Me.PageFinish.Size = New System.Drawing.Size(574, 340)
        Me.PageFinish.SubTitle = "Settings finished"
        Me.PageFinish.SubTitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PageFinish.TabIndex = 7
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.Window
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.PictureBox7)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(574, 340)
        Me.Panel7.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(181, 158)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(195, 15)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Now, you may cancel this program."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(181, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(254, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Congratulations! You have finished the Wizard."
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(79, 116)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 2
        Me.PictureBox7.TabStop = False
        '
        'PageCreateView
        '
        Me.PageCreateView.BackColor = System.Drawing.SystemColors.Control
        Me.PageCreateView.Controls.Add(Me.Panel1)
        Me.PageCreateView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageCreateView.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PageCreateView.Header = True
        Me.PageCreateView.HeaderBackgroundColor = System.Drawing.Color.FromArgb(28, 120, 133)
        Me.PageCreateView.HeaderFont = New System.Drawing.Font("Segoe UI", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.PageCreateView.HeaderImage = CType(resources.GetObject("PageCreateView.HeaderImage"), System.Drawing.Image)
        Me.PageCreateView.HeaderImageVisible = True
        Me.PageCreateView.HeaderTitle = "Welcome to Vista Manager - Auto Shutdown and Reminder"
        Me.PageCreateView.Location = New System.Drawing.Point(0, 0)
        Me.PageCreateView.Name = "PageCreateView"
        Me.PageCreateView.PreviousPage = 0
        Me.PageCreateView.Size = New System.Drawing.Size(574, 340)
        Me.PageCreateView.SubTitle = "Create or view the scheduled shutdown and reminder tasks"
        Me.PageCreateView.SubTitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PageCreateView.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.radAppShutdown)
        Me.Panel1.Controls.Add(Me.PictureBox6)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.radCreateTask)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(574, 340)
        Me.Panel1.TabIndex = 2
        '
        'radAppShutdown
        '
        Me.radAppShutdown.AutoSize = True
        Me.radAppShutdown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radAppShutdown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radAppShutdown.Location = New System.Drawing.Point(158, 242)
        Me.radAppShutdown.Name = "radAppShutdown"
        Me.radAppShutdown.Size = New System.Drawing.Size(284, 20)
        Me.radAppShutdown.TabIndex = 6
        Me.radAppShutdown.Text = "Shutdown base on the running application state"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(102, 237)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 7
        Me.PictureBox6.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(102, 175)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(102, 113)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton1.Location = New System.Drawing.Point(158, 179)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(177, 20)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.Text = "View all the scheduled tasks"
        '
        'radCreateTask
        '
        Me.radCreateTask.AutoSize = True
        Me.radCreateTask.Checked = True
        Me.radCreateTask.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radCreateTask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radCreateTask.Location = New System.Drawing.Point(158, 116)
        Me.radCreateTask.Name = "radCreateTask"
        Me.radCreateTask.Size = New System.Drawing.Size(276, 20)
        Me.radCreateTask.TabIndex = 0
        Me.radCreateTask.TabStop = True
        Me.radCreateTask.Text = "Create a scheduled shutdown or reminder task"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'frmShutDownMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(574, 380)
        Me.Controls.Add(Me.AdvancedWizard1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmShutDownMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AdvancedWizard1.ResumeLayout(False)
        Me.PageView.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PageShutdownType.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbRunApp.ResumeLayout(False)
        Me.grbRunApp.PerformLayout()
        Me.grbRemembrancer.ResumeLayout(False)
        Me.grbRemembrancer.PerformLayout()
        CType(Me.nudRemainSecond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbShutdownType.ResumeLayout(False)
        Me.grbShutdownType.PerformLayout()
        CType(Me.nudTipSTSec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageShutdownDate.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.nudWeek, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbInterval.ResumeLayout(False)
        Me.grbInterval.PerformLayout()
        Me.PageConfirm.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.PageTaskSettings.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.PageFinish.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageCreateView.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AdvancedWizard1 As ScbSoftware.Windows.Forms.AdvancedWizard
    Friend WithEvents PageCreateView As ScbSoftware.Windows.Forms.WizardPage
    Friend WithEvents radCreateTask As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents PageShutdownType As ScbSoftware.Windows.Forms.WizardPage
    Friend WithEvents PageShutdownDate As ScbSoftware.Windows.Forms.WizardPage
    Friend WithEvents PageConfirm As ScbSoftware.Windows.Forms.WizardPage
    Friend WithEvents PageFinish As ScbSoftware.Windows.Forms.WizardPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTaskName As System.Windows.Forms.TextBox
    Friend WithEvents PageTaskSettings As ScbSoftware.Windows.Forms.WizardPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PageView As ScbSoftware.Windows.Forms.WizardPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnDelTask As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTaskSettings As System.Windows.Forms.Label
    Friend WithEvents livTaskList As System.Windows.Forms.ListView
    Friend WithEvents CHName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHNextRunTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHApplication As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents grbRemembrancer As System.Windows.Forms.GroupBox
    Friend WithEvents txtRemembrancer As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudRemainSecond As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkEnableRemain As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents radRemembrancer As System.Windows.Forms.RadioButton
    Friend WithEvents radST As System.Windows.Forms.RadioButton
    Friend WithEvents grbShutdownType As System.Windows.Forms.GroupBox
    Friend WithEvents RBPoweroff As System.Windows.Forms.RadioButton
    Friend WithEvents RBShutdown As System.Windows.Forms.RadioButton
    Friend WithEvents RBSuspend As System.Windows.Forms.RadioButton
    Friend WithEvents RBHibernate As System.Windows.Forms.RadioButton
    Friend WithEvents RBLogoff As System.Windows.Forms.RadioButton
    Friend WithEvents RBReboot As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents clbMonthDay As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbWeekDay As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudWeek As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents grbInterval As System.Windows.Forms.GroupBox
    Friend WithEvents radMonth As System.Windows.Forms.RadioButton
    Friend WithEvents radWeek As System.Windows.Forms.RadioButton
    Friend WithEvents radDay As System.Windows.Forms.RadioButton
    Friend WithEvents radRunOnce As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDateSettings As System.Windows.Forms.Label
    Friend WithEvents lblShutdownType As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudTipSTSec As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkTipSTSec As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents txtRunApp As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents radRunApp As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents grbRunApp As System.Windows.Forms.GroupBox
    Friend WithEvents radAppShutdown As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox

End Class
