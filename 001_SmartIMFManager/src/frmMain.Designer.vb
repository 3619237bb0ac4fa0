Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ssMain = New System.Windows.Forms.StatusStrip
        Me.slabelLEFT = New System.Windows.Forms.ToolStripStatusLabel
        Me.sLabelMIDDLE = New System.Windows.Forms.ToolStripStatusLabel
        Me.slabelRIGHT = New System.Windows.Forms.ToolStripStatusLabel
        Me.progBar = New System.Windows.Forms.ToolStripProgressBar
        Me.menuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefreshList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReleaseSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuApplyLastFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBulkDeleteTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBulkDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBulkDeleteAllKeepToday = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBulkDeleteAllKeepWeek = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuWhiteListRules = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWhiteListRulesImportTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWhiteListRulesImportIMFCompanion = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWhiteListRulesImportCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSpamDigest = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuStatusCheck = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCheckForUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbRefreshList = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbReleaseSelected = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbDeleteSelected = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbBulkDeleteTop = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsbBulkDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbBulkDeleteAllKeepToday = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbBulkDeleteAllKeepWeek = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbWhiteListRules = New System.Windows.Forms.ToolStripButton
        Me.tsSepR = New System.Windows.Forms.ToolStripSeparator
        Me.lblServiceStatus = New System.Windows.Forms.ToolStripLabel
        Me.cmdService = New System.Windows.Forms.ToolStripButton
        Me.tsSepL = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbSearchTextBox = New System.Windows.Forms.ToolStripTextBox
        Me.tsbSearchTop = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsbSearchTo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbSearchFrom = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbSearchSubject = New System.Windows.Forms.ToolStripMenuItem
        Me.tslFound = New System.Windows.Forms.ToolStripLabel
        Me.splitMain = New System.Windows.Forms.SplitContainer
        Me.lblDisplayStatus = New System.Windows.Forms.Label
        Me.dgvSpam = New System.Windows.Forms.DataGridView
        Me.colFileName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFileDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHeaderTO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHeaderFROM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHeaderSUBJECT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSCL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SpamBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.dsDGV = New SmartIMFManager.dsDGV
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.cxmenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnxSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnxReleaseSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.mnxDeleteSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnxFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnxApplyLastFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnxShowAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnxWhitelist = New System.Windows.Forms.ToolStripMenuItem
        Me.bgwDataLoad = New System.ComponentModel.BackgroundWorker
        Me.SmartIMFHelp = New System.Windows.Forms.HelpProvider
        Me.bgwServiceManager = New System.ComponentModel.BackgroundWorker
        Me.serviceTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ssMain.SuspendLayout()
        Me.menuMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        CType(Me.dgvSpam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpamBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cxmenuDGV.SuspendLayout()
        Me.SuspendLayout()
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.slabelLEFT, Me.sLabelMIDDLE, Me.slabelRIGHT, Me.progBar})
        Me.ssMain.Location = New System.Drawing.Point(0, 551)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(792, 22)
        Me.ssMain.TabIndex = 0
        '
        'slabelLEFT
        '
        Me.slabelLEFT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.slabelLEFT.Name = "slabelLEFT"
        Me.slabelLEFT.Size = New System.Drawing.Size(10, 17)
        Me.slabelLEFT.Text = " "
        '
        'sLabelMIDDLE
        '
        Me.sLabelMIDDLE.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.sLabelMIDDLE.Name = "sLabelMIDDLE"
        Me.sLabelMIDDLE.Size = New System.Drawing.Size(10, 17)
        Me.sLabelMIDDLE.Text = " "
        '
        'slabelRIGHT
        '
        Me.slabelRIGHT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.slabelRIGHT.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.slabelRIGHT.Name = "slabelRIGHT"
        Me.slabelRIGHT.Size = New System.Drawing.Size(748, 17)
        Me.slabelRIGHT.Spring = True
        Me.slabelRIGHT.Text = " "
        Me.slabelRIGHT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'progBar
        '
        Me.progBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.progBar.Name = "progBar"
        Me.progBar.Size = New System.Drawing.Size(100, 16)
        Me.progBar.Visible = False
        '
        'menuMain
        '
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuViewTop, Me.mnuTools, Me.mnuHelpTop})
        Me.menuMain.Location = New System.Drawing.Point(0, 0)
        Me.menuMain.Name = "menuMain"
        Me.menuMain.Size = New System.Drawing.Size(792, 24)
        Me.menuMain.TabIndex = 0
        Me.menuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRefreshList, Me.ToolStripSeparator1, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Tag = "0081"
        Me.mnuFile.Text = "File"
        '
        'mnuRefreshList
        '
        Me.mnuRefreshList.Image = CType(resources.GetObject("mnuRefreshList.Image"), System.Drawing.Image)
        Me.mnuRefreshList.Name = "mnuRefreshList"
        Me.mnuRefreshList.Size = New System.Drawing.Size(142, 22)
        Me.mnuRefreshList.Tag = "0157"
        Me.mnuRefreshList.Text = "Refresh List"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(139, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(142, 22)
        Me.mnuExit.Tag = "0080"
        Me.mnuExit.Text = "Exit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReleaseSelected, Me.mnuDeleteSelected, Me.toolStripSeparator3, Me.mnuSelectAll})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(37, 20)
        Me.mnuEdit.Tag = "0050"
        Me.mnuEdit.Text = "Edit"
        '
        'mnuReleaseSelected
        '
        Me.mnuReleaseSelected.Image = CType(resources.GetObject("mnuReleaseSelected.Image"), System.Drawing.Image)
        Me.mnuReleaseSelected.Name = "mnuReleaseSelected"
        Me.mnuReleaseSelected.Size = New System.Drawing.Size(167, 22)
        Me.mnuReleaseSelected.Tag = "0162"
        Me.mnuReleaseSelected.Text = "Release Selected"
        '
        'mnuDeleteSelected
        '
        Me.mnuDeleteSelected.Image = CType(resources.GetObject("mnuDeleteSelected.Image"), System.Drawing.Image)
        Me.mnuDeleteSelected.Name = "mnuDeleteSelected"
        Me.mnuDeleteSelected.Size = New System.Drawing.Size(167, 22)
        Me.mnuDeleteSelected.Tag = "0041"
        Me.mnuDeleteSelected.Text = "Delete Selected"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(164, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Image = CType(resources.GetObject("mnuSelectAll.Image"), System.Drawing.Image)
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(167, 22)
        Me.mnuSelectAll.Tag = "0170"
        Me.mnuSelectAll.Text = "Select All"
        '
        'mnuViewTop
        '
        Me.mnuViewTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilter, Me.mnuShowAll, Me.ToolStripSeparator17, Me.mnuApplyLastFilter})
        Me.mnuViewTop.Name = "mnuViewTop"
        Me.mnuViewTop.Size = New System.Drawing.Size(41, 20)
        Me.mnuViewTop.Tag = "0235"
        Me.mnuViewTop.Text = "View"
        '
        'mnuFilter
        '
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Size = New System.Drawing.Size(162, 22)
        Me.mnuFilter.Tag = "0091"
        Me.mnuFilter.Text = "Filter..."
        '
        'mnuShowAll
        '
        Me.mnuShowAll.Enabled = False
        Me.mnuShowAll.Name = "mnuShowAll"
        Me.mnuShowAll.Size = New System.Drawing.Size(162, 22)
        Me.mnuShowAll.Tag = "0183"
        Me.mnuShowAll.Text = "Show All"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(159, 6)
        '
        'mnuApplyLastFilter
        '
        Me.mnuApplyLastFilter.Enabled = False
        Me.mnuApplyLastFilter.Name = "mnuApplyLastFilter"
        Me.mnuApplyLastFilter.Size = New System.Drawing.Size(162, 22)
        Me.mnuApplyLastFilter.Tag = "0018"
        Me.mnuApplyLastFilter.Text = "Apply Last Filter"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBulkDeleteTop, Me.ToolStripSeparator14, Me.mnuWhiteListRules, Me.mnuWhiteListRulesImportTop, Me.ToolStripSeparator15, Me.mnuSpamDigest, Me.ToolStripSeparator16, Me.mnuStatusCheck, Me.mnuOptions})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(44, 20)
        Me.mnuTools.Tag = "0220"
        Me.mnuTools.Text = "Tools"
        '
        'mnuBulkDeleteTop
        '
        Me.mnuBulkDeleteTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBulkDeleteAll, Me.mnuBulkDeleteAllKeepToday, Me.mnuBulkDeleteAllKeepWeek})
        Me.mnuBulkDeleteTop.Image = CType(resources.GetObject("mnuBulkDeleteTop.Image"), System.Drawing.Image)
        Me.mnuBulkDeleteTop.Name = "mnuBulkDeleteTop"
        Me.mnuBulkDeleteTop.Size = New System.Drawing.Size(189, 22)
        Me.mnuBulkDeleteTop.Tag = "0024"
        Me.mnuBulkDeleteTop.Text = "Bulk Delete"
        '
        'mnuBulkDeleteAll
        '
        Me.mnuBulkDeleteAll.Name = "mnuBulkDeleteAll"
        Me.mnuBulkDeleteAll.Size = New System.Drawing.Size(202, 22)
        Me.mnuBulkDeleteAll.Tag = "0011"
        Me.mnuBulkDeleteAll.Text = "All"
        '
        'mnuBulkDeleteAllKeepToday
        '
        Me.mnuBulkDeleteAllKeepToday.Name = "mnuBulkDeleteAllKeepToday"
        Me.mnuBulkDeleteAllKeepToday.Size = New System.Drawing.Size(202, 22)
        Me.mnuBulkDeleteAllKeepToday.Tag = "0013"
        Me.mnuBulkDeleteAllKeepToday.Text = "All - But Keep Today's"
        '
        'mnuBulkDeleteAllKeepWeek
        '
        Me.mnuBulkDeleteAllKeepWeek.Name = "mnuBulkDeleteAllKeepWeek"
        Me.mnuBulkDeleteAllKeepWeek.Size = New System.Drawing.Size(202, 22)
        Me.mnuBulkDeleteAllKeepWeek.Tag = "0012"
        Me.mnuBulkDeleteAllKeepWeek.Text = "All - But Keep One Week"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(186, 6)
        '
        'mnuWhiteListRules
        '
        Me.mnuWhiteListRules.Image = CType(resources.GetObject("mnuWhiteListRules.Image"), System.Drawing.Image)
        Me.mnuWhiteListRules.Name = "mnuWhiteListRules"
        Me.mnuWhiteListRules.Size = New System.Drawing.Size(189, 22)
        Me.mnuWhiteListRules.Tag = "0242"
        Me.mnuWhiteListRules.Text = "WhiteList Rules Editor"
        '
        'mnuWhiteListRulesImportTop
        '
        Me.mnuWhiteListRulesImportTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWhiteListRulesImportIMFCompanion, Me.mnuWhiteListRulesImportCSV})
        Me.mnuWhiteListRulesImportTop.Name = "mnuWhiteListRulesImportTop"
        Me.mnuWhiteListRulesImportTop.Size = New System.Drawing.Size(189, 22)
        Me.mnuWhiteListRulesImportTop.Tag = "0103"
        Me.mnuWhiteListRulesImportTop.Text = "Import WhiteList"
        '
        'mnuWhiteListRulesImportIMFCompanion
        '
        Me.mnuWhiteListRulesImportIMFCompanion.Enabled = False
        Me.mnuWhiteListRulesImportIMFCompanion.Name = "mnuWhiteListRulesImportIMFCompanion"
        Me.mnuWhiteListRulesImportIMFCompanion.Size = New System.Drawing.Size(183, 22)
        Me.mnuWhiteListRulesImportIMFCompanion.Tag = "0097"
        Me.mnuWhiteListRulesImportIMFCompanion.Text = "From IMFCompanion"
        '
        'mnuWhiteListRulesImportCSV
        '
        Me.mnuWhiteListRulesImportCSV.Name = "mnuWhiteListRulesImportCSV"
        Me.mnuWhiteListRulesImportCSV.Size = New System.Drawing.Size(183, 22)
        Me.mnuWhiteListRulesImportCSV.Tag = "0098"
        Me.mnuWhiteListRulesImportCSV.Text = "From TXT/CSV File"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(186, 6)
        '
        'mnuSpamDigest
        '
        Me.mnuSpamDigest.Image = CType(resources.GetObject("mnuSpamDigest.Image"), System.Drawing.Image)
        Me.mnuSpamDigest.Name = "mnuSpamDigest"
        Me.mnuSpamDigest.Size = New System.Drawing.Size(189, 22)
        Me.mnuSpamDigest.Tag = "0190"
        Me.mnuSpamDigest.Text = "Spam Digest"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(186, 6)
        '
        'mnuStatusCheck
        '
        Me.mnuStatusCheck.Image = Global.SmartIMFManager.My.Resources.Resources.OK_work
        Me.mnuStatusCheck.Name = "mnuStatusCheck"
        Me.mnuStatusCheck.Size = New System.Drawing.Size(189, 22)
        Me.mnuStatusCheck.Tag = "0197"
        Me.mnuStatusCheck.Text = "Status Check"
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(189, 22)
        Me.mnuOptions.Tag = "0145"
        Me.mnuOptions.Text = "Options..."
        '
        'mnuHelpTop
        '
        Me.mnuHelpTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.ToolStripSeparator10, Me.mnuCheckForUpdates, Me.ToolStripSeparator18, Me.mnuAbout})
        Me.mnuHelpTop.Name = "mnuHelpTop"
        Me.mnuHelpTop.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelpTop.Tag = "0099"
        Me.mnuHelpTop.Text = "Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Image = CType(resources.GetObject("mnuHelp.Image"), System.Drawing.Image)
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(223, 22)
        Me.mnuHelp.Tag = "0186"
        Me.mnuHelp.Text = "Smart IMF Help"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(220, 6)
        '
        'mnuCheckForUpdates
        '
        Me.mnuCheckForUpdates.Enabled = False
        Me.mnuCheckForUpdates.Name = "mnuCheckForUpdates"
        Me.mnuCheckForUpdates.Size = New System.Drawing.Size(223, 22)
        Me.mnuCheckForUpdates.Tag = "0029"
        Me.mnuCheckForUpdates.Text = "Check For Updates..."
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(220, 6)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(223, 22)
        Me.mnuAbout.Tag = "0006"
        Me.mnuAbout.Text = "About Smart IMF Manager..."
        '
        'tsMain
        '
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator12, Me.tsbRefreshList, Me.ToolStripSeparator6, Me.tsbSelectAll, Me.ToolStripSeparator8, Me.tsbReleaseSelected, Me.ToolStripSeparator7, Me.tsbDeleteSelected, Me.ToolStripSeparator2, Me.tsbBulkDeleteTop, Me.ToolStripSeparator4, Me.tsbWhiteListRules, Me.tsSepR, Me.lblServiceStatus, Me.cmdService, Me.tsSepL, Me.ToolStripSeparator11, Me.tsbSearchTextBox, Me.tsbSearchTop, Me.tslFound})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(792, 25)
        Me.tsMain.TabIndex = 1
        Me.tsMain.Text = "ToolStrip1"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'tsbRefreshList
        '
        Me.tsbRefreshList.Image = CType(resources.GetObject("tsbRefreshList.Image"), System.Drawing.Image)
        Me.tsbRefreshList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefreshList.Name = "tsbRefreshList"
        Me.tsbRefreshList.Size = New System.Drawing.Size(65, 22)
        Me.tsbRefreshList.Tag = "0256"
        Me.tsbRefreshList.Text = "Refresh"
        Me.tsbRefreshList.ToolTipText = "Refresh Message List"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.tsbSelectAll.Text = "ToolStripButton1"
        Me.tsbSelectAll.ToolTipText = "Select All Messages"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'tsbReleaseSelected
        '
        Me.tsbReleaseSelected.Image = CType(resources.GetObject("tsbReleaseSelected.Image"), System.Drawing.Image)
        Me.tsbReleaseSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReleaseSelected.Name = "tsbReleaseSelected"
        Me.tsbReleaseSelected.Size = New System.Drawing.Size(65, 22)
        Me.tsbReleaseSelected.Tag = "0325"
        Me.tsbReleaseSelected.Text = "Release"
        Me.tsbReleaseSelected.ToolTipText = "Release Selected Message(s)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tsbDeleteSelected
        '
        Me.tsbDeleteSelected.Image = CType(resources.GetObject("tsbDeleteSelected.Image"), System.Drawing.Image)
        Me.tsbDeleteSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDeleteSelected.Name = "tsbDeleteSelected"
        Me.tsbDeleteSelected.Size = New System.Drawing.Size(58, 22)
        Me.tsbDeleteSelected.Tag = "0320"
        Me.tsbDeleteSelected.Text = "Delete"
        Me.tsbDeleteSelected.ToolTipText = "Delete Selected Message(s)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbBulkDeleteTop
        '
        Me.tsbBulkDeleteTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbBulkDeleteAll, Me.tsbBulkDeleteAllKeepToday, Me.tsbBulkDeleteAllKeepWeek})
        Me.tsbBulkDeleteTop.Image = CType(resources.GetObject("tsbBulkDeleteTop.Image"), System.Drawing.Image)
        Me.tsbBulkDeleteTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBulkDeleteTop.Name = "tsbBulkDeleteTop"
        Me.tsbBulkDeleteTop.Size = New System.Drawing.Size(89, 22)
        Me.tsbBulkDeleteTop.Tag = "0024"
        Me.tsbBulkDeleteTop.Text = "Bulk Delete"
        '
        'tsbBulkDeleteAll
        '
        Me.tsbBulkDeleteAll.Name = "tsbBulkDeleteAll"
        Me.tsbBulkDeleteAll.Size = New System.Drawing.Size(202, 22)
        Me.tsbBulkDeleteAll.Tag = "0011"
        Me.tsbBulkDeleteAll.Text = "All"
        '
        'tsbBulkDeleteAllKeepToday
        '
        Me.tsbBulkDeleteAllKeepToday.Name = "tsbBulkDeleteAllKeepToday"
        Me.tsbBulkDeleteAllKeepToday.Size = New System.Drawing.Size(202, 22)
        Me.tsbBulkDeleteAllKeepToday.Tag = "0013"
        Me.tsbBulkDeleteAllKeepToday.Text = "All - But Keep Today's"
        '
        'tsbBulkDeleteAllKeepWeek
        '
        Me.tsbBulkDeleteAllKeepWeek.Name = "tsbBulkDeleteAllKeepWeek"
        Me.tsbBulkDeleteAllKeepWeek.Size = New System.Drawing.Size(202, 22)
        Me.tsbBulkDeleteAllKeepWeek.Tag = "0012"
        Me.tsbBulkDeleteAllKeepWeek.Text = "All - But Keep One Week"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbWhiteListRules
        '
        Me.tsbWhiteListRules.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbWhiteListRules.Image = CType(resources.GetObject("tsbWhiteListRules.Image"), System.Drawing.Image)
        Me.tsbWhiteListRules.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWhiteListRules.Name = "tsbWhiteListRules"
        Me.tsbWhiteListRules.Size = New System.Drawing.Size(23, 22)
        Me.tsbWhiteListRules.Text = "Edit Whitelist Rules"
        '
        'tsSepR
        '
        Me.tsSepR.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSepR.Name = "tsSepR"
        Me.tsSepR.Size = New System.Drawing.Size(6, 25)
        Me.tsSepR.Visible = False
        '
        'lblServiceStatus
        '
        Me.lblServiceStatus.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblServiceStatus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.lblServiceStatus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lblServiceStatus.Name = "lblServiceStatus"
        Me.lblServiceStatus.Size = New System.Drawing.Size(10, 22)
        Me.lblServiceStatus.Text = " "
        Me.lblServiceStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.lblServiceStatus.Visible = False
        '
        'cmdService
        '
        Me.cmdService.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdService.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdService.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdService.Name = "cmdService"
        Me.cmdService.Size = New System.Drawing.Size(46, 22)
        Me.cmdService.Text = "Service"
        Me.cmdService.Visible = False
        '
        'tsSepL
        '
        Me.tsSepL.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSepL.Name = "tsSepL"
        Me.tsSepL.Size = New System.Drawing.Size(6, 25)
        Me.tsSepL.Visible = False
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSearchTextBox
        '
        Me.tsbSearchTextBox.ForeColor = System.Drawing.Color.Gray
        Me.tsbSearchTextBox.MaxLength = 50
        Me.tsbSearchTextBox.Name = "tsbSearchTextBox"
        Me.tsbSearchTextBox.Size = New System.Drawing.Size(150, 25)
        Me.tsbSearchTextBox.Tag = "0066"
        Me.tsbSearchTextBox.Text = "Enter Search Text"
        '
        'tsbSearchTop
        '
        Me.tsbSearchTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSearchTo, Me.tsbSearchFrom, Me.tsbSearchSubject})
        Me.tsbSearchTop.Image = CType(resources.GetObject("tsbSearchTop.Image"), System.Drawing.Image)
        Me.tsbSearchTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearchTop.Name = "tsbSearchTop"
        Me.tsbSearchTop.Size = New System.Drawing.Size(69, 22)
        Me.tsbSearchTop.Tag = "0321"
        Me.tsbSearchTop.Text = "Search"
        '
        'tsbSearchTo
        '
        Me.tsbSearchTo.Name = "tsbSearchTo"
        Me.tsbSearchTo.Size = New System.Drawing.Size(125, 22)
        Me.tsbSearchTo.Tag = "0211"
        Me.tsbSearchTo.Text = "To:"
        '
        'tsbSearchFrom
        '
        Me.tsbSearchFrom.Name = "tsbSearchFrom"
        Me.tsbSearchFrom.Size = New System.Drawing.Size(125, 22)
        Me.tsbSearchFrom.Tag = "0095"
        Me.tsbSearchFrom.Text = "From:"
        '
        'tsbSearchSubject
        '
        Me.tsbSearchSubject.Name = "tsbSearchSubject"
        Me.tsbSearchSubject.Size = New System.Drawing.Size(125, 22)
        Me.tsbSearchSubject.Tag = "0203"
        Me.tsbSearchSubject.Text = "Subject:"
        '
        'tslFound
        '
        Me.tslFound.Name = "tslFound"
        Me.tslFound.Size = New System.Drawing.Size(46, 22)
        Me.tslFound.Text = "0 Found"
        '
        'splitMain
        '
        Me.splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitMain.Location = New System.Drawing.Point(0, 49)
        Me.splitMain.Name = "splitMain"
        Me.splitMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitMain.Panel1
        '
        Me.splitMain.Panel1.AutoScroll = True
        Me.splitMain.Panel1.Controls.Add(Me.lblDisplayStatus)
        Me.splitMain.Panel1.Controls.Add(Me.dgvSpam)
        Me.splitMain.Panel1MinSize = 100
        '
        'splitMain.Panel2
        '
        Me.splitMain.Panel2.Controls.Add(Me.txtMessage)
        Me.splitMain.Panel2MinSize = 100
        Me.splitMain.Size = New System.Drawing.Size(792, 502)
        Me.splitMain.SplitterDistance = 260
        Me.splitMain.TabIndex = 3
        '
        'lblDisplayStatus
        '
        Me.lblDisplayStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDisplayStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayStatus.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblDisplayStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblDisplayStatus.Name = "lblDisplayStatus"
        Me.lblDisplayStatus.Padding = New System.Windows.Forms.Padding(5)
        Me.lblDisplayStatus.Size = New System.Drawing.Size(792, 260)
        Me.lblDisplayStatus.TabIndex = 1
        Me.lblDisplayStatus.Text = "Loading Data - Please Wait"
        Me.lblDisplayStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDisplayStatus.Visible = False
        '
        'dgvSpam
        '
        Me.dgvSpam.AllowUserToAddRows = False
        Me.dgvSpam.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvSpam.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSpam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSpam.AutoGenerateColumns = False
        Me.dgvSpam.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSpam.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSpam.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvSpam.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSpam.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFileName, Me.colFileDate, Me.colHeaderTO, Me.colHeaderFROM, Me.colHeaderSUBJECT, Me.colSize, Me.colSCL})
        Me.dgvSpam.DataSource = Me.SpamBS
        Me.dgvSpam.GridColor = System.Drawing.SystemColors.ControlLight
        Me.dgvSpam.Location = New System.Drawing.Point(4, 0)
        Me.dgvSpam.Name = "dgvSpam"
        Me.dgvSpam.AllowUserToDeleteRows = False
        Me.dgvSpam.ReadOnly = True
        Me.dgvSpam.RowHeadersWidth = 22
        Me.dgvSpam.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSpam.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSpam.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSpam.ShowCellErrors = False
        Me.dgvSpam.ShowCellToolTips = False
        Me.dgvSpam.ShowEditingIcon = False
        Me.dgvSpam.ShowRowErrors = False
        Me.dgvSpam.Size = New System.Drawing.Size(784, 260)
        Me.dgvSpam.TabIndex = 2
        Me.dgvSpam.Visible = False
        '
        'colFileName
        '
        Me.colFileName.DataPropertyName = "FileName"
        Me.colFileName.HeaderText = "Name"
        Me.colFileName.Name = "colFileName"
        Me.colFileName.ReadOnly = True
        Me.colFileName.Visible = False
        '
        'colFileDate
        '
        Me.colFileDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colFileDate.DataPropertyName = "FileDate"
        Me.colFileDate.HeaderText = "Date"
        Me.colFileDate.MinimumWidth = 105
        Me.colFileDate.Name = "colFileDate"
        Me.colFileDate.ReadOnly = True
        Me.colFileDate.Width = 105
        '
        'colHeaderTO
        '
        Me.colHeaderTO.DataPropertyName = "HeaderTO"
        Me.colHeaderTO.HeaderText = "To"
        Me.colHeaderTO.MinimumWidth = 155
        Me.colHeaderTO.Name = "colHeaderTO"
        Me.colHeaderTO.ReadOnly = True
        Me.colHeaderTO.Width = 155
        '
        'colHeaderFROM
        '
        Me.colHeaderFROM.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colHeaderFROM.DataPropertyName = "HeaderFROM"
        Me.colHeaderFROM.HeaderText = "From"
        Me.colHeaderFROM.MinimumWidth = 155
        Me.colHeaderFROM.Name = "colHeaderFROM"
        Me.colHeaderFROM.ReadOnly = True
        '
        'colHeaderSUBJECT
        '
        Me.colHeaderSUBJECT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colHeaderSUBJECT.DataPropertyName = "HeaderSUBJECT"
        Me.colHeaderSUBJECT.HeaderText = "Subject"
        Me.colHeaderSUBJECT.MinimumWidth = 200
        Me.colHeaderSUBJECT.Name = "colHeaderSUBJECT"
        Me.colHeaderSUBJECT.ReadOnly = True
        '
        'colSize
        '
        Me.colSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colSize.DataPropertyName = "Size"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colSize.DefaultCellStyle = DataGridViewCellStyle2
        Me.colSize.HeaderText = "Size"
        Me.colSize.MinimumWidth = 60
        Me.colSize.Name = "colSize"
        Me.colSize.ReadOnly = True
        Me.colSize.Width = 60
        '
        'colSCL
        '
        Me.colSCL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colSCL.DataPropertyName = "SCL"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colSCL.DefaultCellStyle = DataGridViewCellStyle3
        Me.colSCL.HeaderText = "SCL"
        Me.colSCL.MinimumWidth = 60
        Me.colSCL.Name = "colSCL"
        Me.colSCL.ReadOnly = True
        Me.colSCL.Width = 60
        '
        'SpamBS
        '
        Me.SpamBS.DataMember = "Spam"
        Me.SpamBS.DataSource = Me.dsDGV
        Me.SpamBS.Sort = ""
        '
        'dsDGV
        '
        Me.dsDGV.DataSetName = "dsDGV"
        Me.dsDGV.EnforceConstraints = False
        Me.dsDGV.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'txtMessage
        '
        Me.txtMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.BackColor = System.Drawing.SystemColors.Window
        Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMessage.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(4, 0)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessage.Size = New System.Drawing.Size(784, 237)
        Me.txtMessage.TabIndex = 0
        '
        'cxmenuDGV
        '
        Me.cxmenuDGV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnxSelectAll, Me.ToolStripSeparator5, Me.mnxReleaseSelected, Me.mnxDeleteSelected, Me.ToolStripSeparator9, Me.mnxFilter, Me.mnxApplyLastFilter, Me.mnxShowAll, Me.ToolStripSeparator13, Me.mnxWhitelist})
        Me.cxmenuDGV.Name = "cxmenuDGV"
        Me.cxmenuDGV.Size = New System.Drawing.Size(174, 176)
        '
        'mnxSelectAll
        '
        Me.mnxSelectAll.Image = CType(resources.GetObject("mnxSelectAll.Image"), System.Drawing.Image)
        Me.mnxSelectAll.Name = "mnxSelectAll"
        Me.mnxSelectAll.Size = New System.Drawing.Size(173, 22)
        Me.mnxSelectAll.Tag = "0170"
        Me.mnxSelectAll.Text = "Select All"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(170, 6)
        '
        'mnxReleaseSelected
        '
        Me.mnxReleaseSelected.Image = CType(resources.GetObject("mnxReleaseSelected.Image"), System.Drawing.Image)
        Me.mnxReleaseSelected.Name = "mnxReleaseSelected"
        Me.mnxReleaseSelected.Size = New System.Drawing.Size(173, 22)
        Me.mnxReleaseSelected.Tag = "0162"
        Me.mnxReleaseSelected.Text = "Release Selected"
        '
        'mnxDeleteSelected
        '
        Me.mnxDeleteSelected.Image = CType(resources.GetObject("mnxDeleteSelected.Image"), System.Drawing.Image)
        Me.mnxDeleteSelected.Name = "mnxDeleteSelected"
        Me.mnxDeleteSelected.Size = New System.Drawing.Size(173, 22)
        Me.mnxDeleteSelected.Tag = "0041"
        Me.mnxDeleteSelected.Text = "Delete Selected"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(170, 6)
        '
        'mnxFilter
        '
        Me.mnxFilter.Name = "mnxFilter"
        Me.mnxFilter.Size = New System.Drawing.Size(173, 22)
        Me.mnxFilter.Tag = "0091"
        Me.mnxFilter.Text = "Filter..."
        '
        'mnxApplyLastFilter
        '
        Me.mnxApplyLastFilter.Enabled = False
        Me.mnxApplyLastFilter.Name = "mnxApplyLastFilter"
        Me.mnxApplyLastFilter.Size = New System.Drawing.Size(173, 22)
        Me.mnxApplyLastFilter.Tag = "0018"
        Me.mnxApplyLastFilter.Text = "Apply Last Filter"
        '
        'mnxShowAll
        '
        Me.mnxShowAll.Enabled = False
        Me.mnxShowAll.Name = "mnxShowAll"
        Me.mnxShowAll.Size = New System.Drawing.Size(173, 22)
        Me.mnxShowAll.Tag = "0183"
        Me.mnxShowAll.Text = "Show All"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(170, 6)
        '
        'mnxWhitelist
        '
        Me.mnxWhitelist.Image = CType(resources.GetObject("mnxWhitelist.Image"), System.Drawing.Image)
        Me.mnxWhitelist.Name = "mnxWhitelist"
        Me.mnxWhitelist.Size = New System.Drawing.Size(173, 22)
        Me.mnxWhitelist.Tag = "0322"
        Me.mnxWhitelist.Text = "Add to Whitelist..."
        '
        'bgwDataLoad
        '
        Me.bgwDataLoad.WorkerReportsProgress = True
        '
        'serviceTimer
        '
        Me.serviceTimer.Interval = 15000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.splitMain)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.menuMain)
        Me.DoubleBuffered = True
        Me.SmartIMFHelp.SetHelpKeyword(Me, "")
        Me.SmartIMFHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuMain
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmMain"
        Me.SmartIMFHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Smart IMF Manager"
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.menuMain.ResumeLayout(False)
        Me.menuMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel2.ResumeLayout(False)
        Me.splitMain.Panel2.PerformLayout()
        Me.splitMain.ResumeLayout(False)
        CType(Me.dgvSpam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpamBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cxmenuDGV.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
