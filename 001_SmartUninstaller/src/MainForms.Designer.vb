Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForms
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(MainForms))
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnUninstall = New System.Windows.Forms.ToolStripButton()
        Me.btnHideHotfix = New System.Windows.Forms.ToolStripButton()
        Me.btnMarkNew = New System.Windows.Forms.ToolStripButton()
        Me.btnSaveList = New System.Windows.Forms.ToolStripButton()
        Me.btnBackupReg = New System.Windows.Forms.ToolStripButton()
        Me.btnRestoreReg = New System.Windows.Forms.ToolStripButton()
        Me.btnFindInvalidFolder = New System.Windows.Forms.ToolStripButton()
        Me.livPrograms = New System.Windows.Forms.ListView()
        Me.CHName = New System.Windows.Forms.ColumnHeader()
        Me.CHSize = New System.Windows.Forms.ColumnHeader()
        Me.CHInstallDate = New System.Windows.Forms.ColumnHeader()
        Me.CHUninstallString = New System.Windows.Forms.ColumnHeader()
        Me.CHSubKey = New System.Windows.Forms.ColumnHeader()
        Me.CHFolder = New System.Windows.Forms.ColumnHeader()
        Me.CHProgram = New System.Windows.Forms.ColumnHeader()
        Me.CHType = New System.Windows.Forms.ColumnHeader()
        Me.CHKeyLocation = New System.Windows.Forms.ColumnHeader()
        Me.imlSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.imlLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.lblHelpLink = New System.Windows.Forms.Label()
        Me.lblAboutLink = New System.Windows.Forms.Label()
        Me.lblUpdateLink = New System.Windows.Forms.Label()
        Me.livDetails = New System.Windows.Forms.ListView()
        Me.CHDetail = New System.Windows.Forms.ColumnHeader()
        Me.CHValue = New System.Windows.Forms.ColumnHeader()
        Me.statusBar1 = New DevComponents.DotNetBar.Bar()
        Me.LIStatus = New DevComponents.DotNetBar.LabelItem()
        Me.tsMain.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.statusBar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnUninstall, Me.btnHideHotfix, Me.btnMarkNew, Me.btnSaveList, Me.btnBackupReg, Me.btnRestoreReg, Me.btnFindInvalidFolder})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(900, 25)
        Me.tsMain.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        '
        'btnUninstall
        '
        Me.btnUninstall.Name = "btnUninstall"
        Me.btnUninstall.Text = "Uninstall"
        '
        'btnHideHotfix
        '
        Me.btnHideHotfix.CheckOnClick = True
        Me.btnHideHotfix.Name = "btnHideHotfix"
        Me.btnHideHotfix.Text = "Hide hotfixes"
        '
        'btnMarkNew
        '
        Me.btnMarkNew.CheckOnClick = True
        Me.btnMarkNew.Name = "btnMarkNew"
        Me.btnMarkNew.Text = "Mark new programs"
        '
        'btnSaveList
        '
        Me.btnSaveList.Name = "btnSaveList"
        Me.btnSaveList.Text = "Save list as known"
        '
        'btnBackupReg
        '
        Me.btnBackupReg.Name = "btnBackupReg"
        Me.btnBackupReg.Text = "Back up registry"
        '
        'btnRestoreReg
        '
        Me.btnRestoreReg.Name = "btnRestoreReg"
        Me.btnRestoreReg.Text = "Restore registry"
        '
        'btnFindInvalidFolder
        '
        Me.btnFindInvalidFolder.Name = "btnFindInvalidFolder"
        Me.btnFindInvalidFolder.Text = "Find invalid folders"
        '
        'livPrograms
        '
        Me.livPrograms.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHName, Me.CHSize, Me.CHInstallDate, Me.CHUninstallString, Me.CHSubKey, Me.CHFolder, Me.CHProgram, Me.CHType, Me.CHKeyLocation})
        Me.livPrograms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livPrograms.FullRowSelect = True
        Me.livPrograms.HideSelection = False
        Me.livPrograms.LargeImageList = Me.imlLarge
        Me.livPrograms.Location = New System.Drawing.Point(0, 25)
        Me.livPrograms.MultiSelect = False
        Me.livPrograms.Name = "livPrograms"
        Me.livPrograms.Size = New System.Drawing.Size(900, 353)
        Me.livPrograms.SmallImageList = Me.imlSmall
        Me.livPrograms.TabIndex = 1
        Me.livPrograms.UseCompatibleStateImageBehavior = False
        Me.livPrograms.View = System.Windows.Forms.View.Details
        '
        'CHName
        '
        Me.CHName.Text = "Program name"
        Me.CHName.Width = 240
        '
        'CHSize
        '
        Me.CHSize.Text = "Size (MB)"
        Me.CHSize.Width = 70
        '
        'CHInstallDate
        '
        Me.CHInstallDate.Text = "Install date"
        Me.CHInstallDate.Width = 90
        '
        'CHUninstallString
        '
        Me.CHUninstallString.Text = "Uninstall command"
        Me.CHUninstallString.Width = 200
        '
        'CHSubKey
        '
        Me.CHSubKey.Text = "Registry key"
        Me.CHSubKey.Width = 120
        '
        'CHFolder
        '
        Me.CHFolder.Text = "Installation folder"
        Me.CHFolder.Width = 160
        '
        'CHProgram
        '
        Me.CHProgram.Text = "Program"
        Me.CHProgram.Width = 90
        '
        'CHType
        '
        Me.CHType.Text = "Type"
        Me.CHType.Width = 45
        '
        'CHKeyLocation
        '
        Me.CHKeyLocation.Text = "Key location"
        Me.CHKeyLocation.Width = 300
        '
        'imlSmall
        '
        Me.imlSmall.ImageStream = CType(resources.GetObject("imlSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imlSmall.Images.SetKeyName(0, "")
        '
        'imlLarge
        '
        Me.imlLarge.ImageStream = CType(resources.GetObject("imlLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlLarge.TransparentColor = System.Drawing.Color.Transparent
        Me.imlLarge.Images.SetKeyName(0, "")
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.livDetails)
        Me.pnlDetails.Controls.Add(Me.lblUpdateLink)
        Me.pnlDetails.Controls.Add(Me.lblAboutLink)
        Me.pnlDetails.Controls.Add(Me.lblHelpLink)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDetails.Location = New System.Drawing.Point(0, 378)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(900, 150)
        Me.pnlDetails.TabIndex = 2
        '
        'lblHelpLink
        '
        Me.lblHelpLink.AutoEllipsis = True
        Me.lblHelpLink.Location = New System.Drawing.Point(8, 8)
        Me.lblHelpLink.Name = "lblHelpLink"
        Me.lblHelpLink.Size = New System.Drawing.Size(430, 20)
        Me.lblHelpLink.TabIndex = 0
        Me.lblHelpLink.Text = "Help link:"
        '
        'lblAboutLink
        '
        Me.lblAboutLink.AutoEllipsis = True
        Me.lblAboutLink.Location = New System.Drawing.Point(8, 32)
        Me.lblAboutLink.Name = "lblAboutLink"
        Me.lblAboutLink.Size = New System.Drawing.Size(430, 20)
        Me.lblAboutLink.TabIndex = 1
        Me.lblAboutLink.Text = "About link:"
        '
        'lblUpdateLink
        '
        Me.lblUpdateLink.AutoEllipsis = True
        Me.lblUpdateLink.Location = New System.Drawing.Point(8, 56)
        Me.lblUpdateLink.Name = "lblUpdateLink"
        Me.lblUpdateLink.Size = New System.Drawing.Size(430, 20)
        Me.lblUpdateLink.TabIndex = 2
        Me.lblUpdateLink.Text = "Update link:"
        '
        'livDetails
        '
        Me.livDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHDetail, Me.CHValue})
        Me.livDetails.FullRowSelect = True
        Me.livDetails.Location = New System.Drawing.Point(448, 6)
        Me.livDetails.Name = "livDetails"
        Me.livDetails.Size = New System.Drawing.Size(444, 138)
        Me.livDetails.TabIndex = 3
        Me.livDetails.UseCompatibleStateImageBehavior = False
        Me.livDetails.View = System.Windows.Forms.View.Details
        '
        'CHDetail
        '
        Me.CHDetail.Text = "Detail"
        Me.CHDetail.Width = 130
        '
        'CHValue
        '
        Me.CHValue.Text = "Value"
        Me.CHValue.Width = 290
        '
        'statusBar1
        '
        Me.statusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LIStatus})
        Me.statusBar1.Location = New System.Drawing.Point(0, 528)
        Me.statusBar1.Name = "statusBar1"
        Me.statusBar1.Size = New System.Drawing.Size(900, 22)
        Me.statusBar1.TabIndex = 3
        '
        'LIStatus
        '
        Me.LIStatus.Name = "LIStatus"
        Me.LIStatus.Spring = True
        Me.LIStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainForms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 550)
        Me.Controls.Add(Me.livPrograms)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.statusBar1)
        Me.Controls.Add(Me.tsMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Name = "MainForms"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Smart Uninstaller"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.pnlDetails.ResumeLayout(False)
        Me.statusBar1.ResumeLayout(False)
        Me.statusBar1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUninstall As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHideHotfix As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSaveList As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBackupReg As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRestoreReg As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFindInvalidFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents livPrograms As System.Windows.Forms.ListView
    Friend WithEvents CHName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHInstallDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHUninstallString As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHSubKey As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHProgram As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHType As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHKeyLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlSmall As System.Windows.Forms.ImageList
    Friend WithEvents imlLarge As System.Windows.Forms.ImageList
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents lblHelpLink As System.Windows.Forms.Label
    Friend WithEvents lblAboutLink As System.Windows.Forms.Label
    Friend WithEvents lblUpdateLink As System.Windows.Forms.Label
    Friend WithEvents livDetails As System.Windows.Forms.ListView
    Friend WithEvents CHDetail As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents statusBar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents LIStatus As DevComponents.DotNetBar.LabelItem
End Class
