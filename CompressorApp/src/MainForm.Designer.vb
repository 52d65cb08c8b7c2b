Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenLegacy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImportHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecentFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentFile9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentPlaces = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlaces9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMaxFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMaxAllowedLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueRCMViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuConfigStation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCaptureWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLegalInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCompressorResources = New System.Windows.Forms.ToolStripMenuItem()
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.mnuRemoveRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClearTAble = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInsertRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRemoveEmptyRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdMakeReports = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AutomaticUpdater1 = New wyDay.Controls.AutomaticUpdater()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lblBaseConditions = New AutoRefreshLabel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UnitConvertFuelRate = New UnitConversion.UnitConvert()
        Me.UnitConvertFlow = New UnitConversion.UnitConvert()
        Me.UnitConvertLoad = New UnitConversion.UnitConvert()
        Me.UnitConvertTemperature = New UnitConversion.UnitConvert()
        Me.UnitConvertPressure = New UnitConversion.UnitConvert()
        Me.Label6 = New AutoRefreshLabel()
        Me.Label4 = New AutoRefreshLabel()
        Me.Label2 = New AutoRefreshLabel()
        Me.Label5 = New AutoRefreshLabel()
        Me.Label7 = New AutoRefreshLabel()
        Me.Label1 = New AutoRefreshLabel()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutomaticUpdater1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuReports, Me.mnuOptions, Me.mnuHelp, Me.mnuCompressorResources})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(902, 31)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.ToolStripSeparator1, Me.mnuOpen, Me.mnuOpenLegacy, Me.ToolStripSeparator2, Me.mnuImport, Me.ToolStripSeparator4, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripSeparator3, Me.mnuRecentFiles, Me.mnuRecentPlaces, Me.ToolStripSeparator6, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(46, 27)
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Image = CType(Global.CompressorApp.ImageResources.new_file_icon, System.Drawing.Image)
        Me.mnuNew.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(174, 26)
        Me.mnuNew.Text = "&New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = CType(Global.CompressorApp.ImageResources.Load, System.Drawing.Image)
        Me.mnuOpen.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(174, 26)
        Me.mnuOpen.Text = "&Open"
        '
        'mnuOpenLegacy
        '
        Me.mnuOpenLegacy.Name = "mnuOpenLegacy"
        Me.mnuOpenLegacy.Size = New System.Drawing.Size(174, 26)
        Me.mnuOpenLegacy.Text = "Open &Legacy"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(171, 6)
        '
        'mnuImport
        '
        Me.mnuImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportExcel, Me.ToolStripSeparator5, Me.mnuImportHelp})
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(174, 26)
        Me.mnuImport.Text = "&Import Data"
        Me.mnuImport.Visible = False
        '
        'mnuImportExcel
        '
        Me.mnuImportExcel.Image = CType(Global.CompressorApp.ImageResources.Excel_icon, System.Drawing.Image)
        Me.mnuImportExcel.Name = "mnuImportExcel"
        Me.mnuImportExcel.Size = New System.Drawing.Size(222, 26)
        Me.mnuImportExcel.Text = "&Excel File"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(219, 6)
        '
        'mnuImportHelp
        '
        Me.mnuImportHelp.Image = CType(Global.CompressorApp.ImageResources.Help, System.Drawing.Image)
        Me.mnuImportHelp.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuImportHelp.Name = "mnuImportHelp"
        Me.mnuImportHelp.Size = New System.Drawing.Size(222, 26)
        Me.mnuImportHelp.Text = "&Help With Importing"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(171, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'mnuSave
        '
        Me.mnuSave.Image = CType(Global.CompressorApp.ImageResources.Save, System.Drawing.Image)
        Me.mnuSave.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(174, 26)
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Image = CType(Global.CompressorApp.ImageResources.Save_As, System.Drawing.Image)
        Me.mnuSaveAs.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(174, 26)
        Me.mnuSaveAs.Text = "S&ave As"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(171, 6)
        '
        'mnuRecentFiles
        '
        Me.mnuRecentFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecentFile1, Me.mnuRecentFile2, Me.mnuRecentFile3, Me.mnuRecentFile4, Me.mnuRecentFile5, Me.mnuRecentFile6, Me.mnuRecentFile7, Me.mnuRecentFile8, Me.mnuRecentFile9})
        Me.mnuRecentFiles.Name = "mnuRecentFiles"
        Me.mnuRecentFiles.Size = New System.Drawing.Size(174, 26)
        Me.mnuRecentFiles.Text = "&Recent Files"
        '
        'mnuRecentFile1
        '
        Me.mnuRecentFile1.Name = "mnuRecentFile1"
        Me.mnuRecentFile1.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile1.Visible = False
        '
        'mnuRecentFile2
        '
        Me.mnuRecentFile2.Name = "mnuRecentFile2"
        Me.mnuRecentFile2.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile2.Visible = False
        '
        'mnuRecentFile3
        '
        Me.mnuRecentFile3.Name = "mnuRecentFile3"
        Me.mnuRecentFile3.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile3.Visible = False
        '
        'mnuRecentFile4
        '
        Me.mnuRecentFile4.Name = "mnuRecentFile4"
        Me.mnuRecentFile4.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile4.Visible = False
        '
        'mnuRecentFile5
        '
        Me.mnuRecentFile5.Name = "mnuRecentFile5"
        Me.mnuRecentFile5.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile5.Visible = False
        '
        'mnuRecentFile6
        '
        Me.mnuRecentFile6.Name = "mnuRecentFile6"
        Me.mnuRecentFile6.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile6.Visible = False
        '
        'mnuRecentFile7
        '
        Me.mnuRecentFile7.Name = "mnuRecentFile7"
        Me.mnuRecentFile7.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile7.Visible = False
        '
        'mnuRecentFile8
        '
        Me.mnuRecentFile8.Name = "mnuRecentFile8"
        Me.mnuRecentFile8.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile8.Visible = False
        '
        'mnuRecentFile9
        '
        Me.mnuRecentFile9.Name = "mnuRecentFile9"
        Me.mnuRecentFile9.Size = New System.Drawing.Size(70, 22)
        Me.mnuRecentFile9.Visible = False
        '
        'mnuRecentPlaces
        '
        Me.mnuRecentPlaces.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPlaces1, Me.mnuPlaces2, Me.mnuPlaces3, Me.mnuPlaces4, Me.mnuPlaces5, Me.mnuPlaces6, Me.mnuPlaces7, Me.mnuPlaces8, Me.mnuPlaces9})
        Me.mnuRecentPlaces.Name = "mnuRecentPlaces"
        Me.mnuRecentPlaces.Size = New System.Drawing.Size(174, 26)
        Me.mnuRecentPlaces.Text = "R&ecent Places"
        '
        'mnuPlaces1
        '
        Me.mnuPlaces1.Name = "mnuPlaces1"
        Me.mnuPlaces1.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces1.Visible = False
        '
        'mnuPlaces2
        '
        Me.mnuPlaces2.Name = "mnuPlaces2"
        Me.mnuPlaces2.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces2.Visible = False
        '
        'mnuPlaces3
        '
        Me.mnuPlaces3.Name = "mnuPlaces3"
        Me.mnuPlaces3.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces3.Visible = False
        '
        'mnuPlaces4
        '
        Me.mnuPlaces4.Name = "mnuPlaces4"
        Me.mnuPlaces4.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces4.Visible = False
        '
        'mnuPlaces5
        '
        Me.mnuPlaces5.Name = "mnuPlaces5"
        Me.mnuPlaces5.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces5.Visible = False
        '
        'mnuPlaces6
        '
        Me.mnuPlaces6.Name = "mnuPlaces6"
        Me.mnuPlaces6.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces6.Visible = False
        '
        'mnuPlaces7
        '
        Me.mnuPlaces7.Name = "mnuPlaces7"
        Me.mnuPlaces7.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces7.Visible = False
        '
        'mnuPlaces8
        '
        Me.mnuPlaces8.Name = "mnuPlaces8"
        Me.mnuPlaces8.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces8.Visible = False
        '
        'mnuPlaces9
        '
        Me.mnuPlaces9.Name = "mnuPlaces9"
        Me.mnuPlaces9.Size = New System.Drawing.Size(70, 22)
        Me.mnuPlaces9.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(171, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Image = CType(Global.CompressorApp.ImageResources.Close, System.Drawing.Image)
        Me.mnuExit.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(174, 26)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuReports
        '
        Me.mnuReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMaxFlow, Me.mnuSpecFlow, Me.mnuMaxAllowedLoad})
        Me.mnuReports.Name = "mnuReports"
        Me.mnuReports.Size = New System.Drawing.Size(76, 27)
        Me.mnuReports.Text = "&Reports"
        '
        'mnuMaxFlow
        '
        Me.mnuMaxFlow.Name = "mnuMaxFlow"
        Me.mnuMaxFlow.Size = New System.Drawing.Size(318, 26)
        Me.mnuMaxFlow.Text = "Load Models to &Max Flow"
        '
        'mnuSpecFlow
        '
        Me.mnuSpecFlow.Name = "mnuSpecFlow"
        Me.mnuSpecFlow.Size = New System.Drawing.Size(318, 26)
        Me.mnuSpecFlow.Text = "Load Models to &Specific Flow"
        '
        'mnuMaxAllowedLoad
        '
        Me.mnuMaxAllowedLoad.Name = "mnuMaxAllowedLoad"
        Me.mnuMaxAllowedLoad.Size = New System.Drawing.Size(318, 26)
        Me.mnuMaxAllowedLoad.Text = "Load Models to Max &Allowed Load"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnueRCMViewer, Me.ToolStripSeparator7, Me.mnuConfigStation, Me.ToolStripSeparator10, Me.mnuCaptureWindow})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(77, 27)
        Me.mnuOptions.Text = "&Options"
        '
        'mnueRCMViewer
        '
        Me.mnueRCMViewer.Name = "mnueRCMViewer"
        Me.mnueRCMViewer.Size = New System.Drawing.Size(351, 26)
        Me.mnueRCMViewer.Text = "&Display Current Model in eRCM Viewer"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(348, 6)
        '
        'mnuConfigStation
        '
        Me.mnuConfigStation.Name = "mnuConfigStation"
        Me.mnuConfigStation.Size = New System.Drawing.Size(351, 26)
        Me.mnuConfigStation.Text = "&Configure Station"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(348, 6)
        '
        'mnuCaptureWindow
        '
        Me.mnuCaptureWindow.Name = "mnuCaptureWindow"
        Me.mnuCaptureWindow.Size = New System.Drawing.Size(351, 26)
        Me.mnuCaptureWindow.Text = "C&apture Window"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpdates, Me.ToolStripSeparator8, Me.mnuManual, Me.ToolStripSeparator9, Me.mnuLegalInfo, Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(54, 27)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuUpdates
        '
        Me.mnuUpdates.Name = "mnuUpdates"
        Me.mnuUpdates.Size = New System.Drawing.Size(235, 26)
        Me.mnuUpdates.Text = "Check for &Updates"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(232, 6)
        '
        'mnuManual
        '
        Me.mnuManual.Name = "mnuManual"
        Me.mnuManual.Size = New System.Drawing.Size(235, 26)
        Me.mnuManual.Text = "Software Manual"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLegalInfo
        '
        Me.mnuLegalInfo.Name = "mnuLegalInfo"
        Me.mnuLegalInfo.Size = New System.Drawing.Size(235, 26)
        Me.mnuLegalInfo.Text = "View Software License"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(235, 26)
        Me.mnuAbout.Text = "&About"
        '
        'mnuCompressorResources
        '
        Me.mnuCompressorResources.Name = "mnuCompressorResources"
        Me.mnuCompressorResources.Size = New System.Drawing.Size(182, 27)
        Me.mnuCompressorResources.Text = "&Compressor Resources"
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid1.ColumnHeadersHeight = 21
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9})
        Me.Grid1.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grid1.EnableHeadersVisualStyles = False
        Me.Grid1.Location = New System.Drawing.Point(0, 35)
        Me.Grid1.Name = "Grid1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.RowTemplate.Height = 21
        Me.Grid1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Grid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Grid1.ShowEditingIcon = False
        Me.Grid1.Size = New System.Drawing.Size(606, 329)
        Me.Grid1.TabIndex = 1
        '
        'Column1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Silver
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column1.HeaderText = "Report #"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column2.HeaderText = "Ps (psiG)"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column3.HeaderText = "Pd (psiG)"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column4.HeaderText = "Ts1 (°F)"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column5.HeaderText = "Ts2 (°F)"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column6.HeaderText = "Ts3 (°F)"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle10
        Me.Column7.HeaderText = "Ts4 (°F)"
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column8
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle11
        Me.Column8.HeaderText = "Ts5 (°F)"
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column9
        '
        Me.Column9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column9.HeaderText = "Ts6 (°F)"
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemoveRow, Me.ToolStripSeparator13, Me.mnuClearTAble, Me.ToolStripSeparator11, Me.mnuInsertRow, Me.ToolStripSeparator12, Me.mnuRemoveEmptyRows})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(186, 110)
        '
        'mnuRemoveRow
        '
        Me.mnuRemoveRow.Name = "mnuRemoveRow"
        Me.mnuRemoveRow.Size = New System.Drawing.Size(185, 22)
        Me.mnuRemoveRow.Text = "Remove Row"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(182, 6)
        '
        'mnuClearTAble
        '
        Me.mnuClearTAble.Name = "mnuClearTAble"
        Me.mnuClearTAble.Size = New System.Drawing.Size(185, 22)
        Me.mnuClearTAble.Text = "Clear Table"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(182, 6)
        '
        'mnuInsertRow
        '
        Me.mnuInsertRow.Name = "mnuInsertRow"
        Me.mnuInsertRow.Size = New System.Drawing.Size(185, 22)
        Me.mnuInsertRow.Text = "Insert Row"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(182, 6)
        '
        'mnuRemoveEmptyRows
        '
        Me.mnuRemoveEmptyRows.Name = "mnuRemoveEmptyRows"
        Me.mnuRemoveEmptyRows.Size = New System.Drawing.Size(185, 22)
        Me.mnuRemoveEmptyRows.Text = "Remove Empty Rows"
        '
        'cmdMakeReports
        '
        Me.cmdMakeReports.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdMakeReports.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMakeReports.Location = New System.Drawing.Point(612, 253)
        Me.cmdMakeReports.Name = "cmdMakeReports"
        Me.cmdMakeReports.Size = New System.Drawing.Size(290, 38)
        Me.cmdMakeReports.TabIndex = 2
        Me.cmdMakeReports.Text = "Generate Reports"
        Me.cmdMakeReports.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(612, 34)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(288, 217)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = CType(Global.CompressorApp.ImageResources.NORLETEC_logo_average_size, System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(805, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(76, 31)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "www.brightline-compression.example")
        '
        'AutomaticUpdater1
        '
        Me.AutomaticUpdater1.BackColor = System.Drawing.Color.White
        Me.AutomaticUpdater1.ContainerForm = Me
        Me.AutomaticUpdater1.DaysBetweenChecks = 7
        Me.AutomaticUpdater1.GUID = "19a8a77c-ead2-4c01-b61c-593b278c8b51"
        Me.AutomaticUpdater1.Location = New System.Drawing.Point(516, 7)
        Me.AutomaticUpdater1.Name = "AutomaticUpdater1"
        Me.AutomaticUpdater1.Size = New System.Drawing.Size(16, 16)
        Me.AutomaticUpdater1.TabIndex = 5
        Me.AutomaticUpdater1.ToolStripItem = Me.mnuUpdates
        Me.AutomaticUpdater1.UpdateType = wyDay.Controls.UpdateType.DoNothing
        Me.AutomaticUpdater1.WaitBeforeCheckSecs = 300
        Me.AutomaticUpdater1.wyUpdateCommandline = Nothing
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.Lavender
        Me.ListBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 426)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(902, 134)
        Me.ListBox1.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.ListBox1, "Define files to use in Options->Configure Station." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Double" & _
        " click file name to view in eRCM Viewer.")
        '
        'lblBaseConditions
        '
        Me.lblBaseConditions.BackColor = System.Drawing.Color.Firebrick
        Me.lblBaseConditions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBaseConditions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBaseConditions.ForeColor = System.Drawing.Color.White
        Me.lblBaseConditions.Location = New System.Drawing.Point(2, 367)
        Me.lblBaseConditions.Name = "lblBaseConditions"
        Me.lblBaseConditions.Size = New System.Drawing.Size(240, 21)
        Me.lblBaseConditions.TabIndex = 30
        Me.lblBaseConditions.Text = "WARNING: Base conditions issue!"
        Me.lblBaseConditions.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBaseConditions, "Click here for more information...")
        Me.lblBaseConditions.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 57)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(282, 23)
        Me.ProgressBar1.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Firebrick
        Me.Label3.Location = New System.Drawing.Point(6, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(282, 42)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Calculations may take a few minutes. Press [Esc] to cancel."
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Location = New System.Drawing.Point(150, 163)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(296, 88)
        Me.Panel1.TabIndex = 11
        Me.Panel1.Visible = False
        '
        'UnitConvertFuelRate
        '
        Me.UnitConvertFuelRate.ActualText = "0"
        Me.UnitConvertFuelRate.AtmPressure = 14.696!
        Me.UnitConvertFuelRate.AutoAdjustMinMax = False
        Me.UnitConvertFuelRate.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertFuelRate.BasePressurePSIA = 14.696!
        Me.UnitConvertFuelRate.BaseTemperatureR = 519.67!
        Me.UnitConvertFuelRate.BaseZ = 0.9971!
        Me.UnitConvertFuelRate.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertFuelRate.Density_g_cm3 = 1.0!
        Me.UnitConvertFuelRate.DisplayUnit = "in"
        Me.UnitConvertFuelRate.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeDistance
        Me.UnitConvertFuelRate.DisplayValue = 0.0!
        Me.UnitConvertFuelRate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertFuelRate.FormatNumber = Nothing
        Me.UnitConvertFuelRate.HideRightSide = False
        Me.UnitConvertFuelRate.HideSlider = False
        Me.UnitConvertFuelRate.HideTooltipOnTextbox = False
        Me.UnitConvertFuelRate.Location = New System.Drawing.Point(770, 400)
        Me.UnitConvertFuelRate.LockedUnitBackColor = System.Drawing.Color.Red
        Me.UnitConvertFuelRate.LockText = False
        Me.UnitConvertFuelRate.LockUnits = False
        Me.UnitConvertFuelRate.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertFuelRate.Max = 99999.0!
        Me.UnitConvertFuelRate.Min = -99999.0!
        Me.UnitConvertFuelRate.MoleWeight = 16.94745!
        Me.UnitConvertFuelRate.Name = "UnitConvertFuelRate"
        Me.UnitConvertFuelRate.Redraw = True
        Me.UnitConvertFuelRate.ReturnUnit = "in"
        Me.UnitConvertFuelRate.ReturnValue = 0.0!
        Me.UnitConvertFuelRate.ScrollBarLargeChange = 100
        Me.UnitConvertFuelRate.ScrollBarMax = 10099
        Me.UnitConvertFuelRate.ScrollBarMin = 0
        Me.UnitConvertFuelRate.ScrollBarSmallChange = 10
        Me.UnitConvertFuelRate.ShowOnlyUnits = True
        Me.UnitConvertFuelRate.Size = New System.Drawing.Size(77, 21)
        Me.UnitConvertFuelRate.SpecificGravity = 0.585!
        Me.UnitConvertFuelRate.SuppressMsgs = True
        Me.UnitConvertFuelRate.TabIndex = 21
        Me.UnitConvertFuelRate.TextBackColor = System.Drawing.SystemColors.Window
        Me.UnitConvertFuelRate.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertFuelRate.TextBoxWidth = CType(0, Long)
        Me.UnitConvertFuelRate.TextForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitConvertFuelRate.TurnsPerInch = 8.0!
        Me.UnitConvertFuelRate.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertFuelRate.UnitsForeColor = System.Drawing.SystemColors.ControlText
        '
        'UnitConvertFlow
        '
        Me.UnitConvertFlow.ActualText = "0"
        Me.UnitConvertFlow.AtmPressure = 14.696!
        Me.UnitConvertFlow.AutoAdjustMinMax = False
        Me.UnitConvertFlow.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertFlow.BasePressurePSIA = 14.696!
        Me.UnitConvertFlow.BaseTemperatureR = 519.67!
        Me.UnitConvertFlow.BaseZ = 0.9971!
        Me.UnitConvertFlow.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertFlow.Density_g_cm3 = 1.0!
        Me.UnitConvertFlow.DisplayUnit = "in"
        Me.UnitConvertFlow.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeDistance
        Me.UnitConvertFlow.DisplayValue = 0.0!
        Me.UnitConvertFlow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertFlow.FormatNumber = Nothing
        Me.UnitConvertFlow.HideRightSide = False
        Me.UnitConvertFlow.HideSlider = False
        Me.UnitConvertFlow.HideTooltipOnTextbox = False
        Me.UnitConvertFlow.Location = New System.Drawing.Point(770, 375)
        Me.UnitConvertFlow.LockedUnitBackColor = System.Drawing.Color.Red
        Me.UnitConvertFlow.LockText = False
        Me.UnitConvertFlow.LockUnits = False
        Me.UnitConvertFlow.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertFlow.Max = 99999.0!
        Me.UnitConvertFlow.Min = -99999.0!
        Me.UnitConvertFlow.MoleWeight = 16.94745!
        Me.UnitConvertFlow.Name = "UnitConvertFlow"
        Me.UnitConvertFlow.Redraw = True
        Me.UnitConvertFlow.ReturnUnit = "in"
        Me.UnitConvertFlow.ReturnValue = 0.0!
        Me.UnitConvertFlow.ScrollBarLargeChange = 100
        Me.UnitConvertFlow.ScrollBarMax = 10099
        Me.UnitConvertFlow.ScrollBarMin = 0
        Me.UnitConvertFlow.ScrollBarSmallChange = 10
        Me.UnitConvertFlow.ShowOnlyUnits = True
        Me.UnitConvertFlow.Size = New System.Drawing.Size(77, 21)
        Me.UnitConvertFlow.SpecificGravity = 0.585!
        Me.UnitConvertFlow.SuppressMsgs = True
        Me.UnitConvertFlow.TabIndex = 19
        Me.UnitConvertFlow.TextBackColor = System.Drawing.SystemColors.Window
        Me.UnitConvertFlow.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertFlow.TextBoxWidth = CType(0, Long)
        Me.UnitConvertFlow.TextForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitConvertFlow.TurnsPerInch = 8.0!
        Me.UnitConvertFlow.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertFlow.UnitsForeColor = System.Drawing.SystemColors.ControlText
        '
        'UnitConvertLoad
        '
        Me.UnitConvertLoad.ActualText = "0"
        Me.UnitConvertLoad.AtmPressure = 14.696!
        Me.UnitConvertLoad.AutoAdjustMinMax = False
        Me.UnitConvertLoad.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertLoad.BasePressurePSIA = 14.696!
        Me.UnitConvertLoad.BaseTemperatureR = 519.67!
        Me.UnitConvertLoad.BaseZ = 0.9971!
        Me.UnitConvertLoad.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertLoad.Density_g_cm3 = 1.0!
        Me.UnitConvertLoad.DisplayUnit = "in"
        Me.UnitConvertLoad.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeDistance
        Me.UnitConvertLoad.DisplayValue = 0.0!
        Me.UnitConvertLoad.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertLoad.FormatNumber = Nothing
        Me.UnitConvertLoad.HideRightSide = False
        Me.UnitConvertLoad.HideSlider = False
        Me.UnitConvertLoad.HideTooltipOnTextbox = False
        Me.UnitConvertLoad.Location = New System.Drawing.Point(770, 350)
        Me.UnitConvertLoad.LockedUnitBackColor = System.Drawing.Color.Red
        Me.UnitConvertLoad.LockText = False
        Me.UnitConvertLoad.LockUnits = False
        Me.UnitConvertLoad.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertLoad.Max = 99999.0!
        Me.UnitConvertLoad.Min = -99999.0!
        Me.UnitConvertLoad.MoleWeight = 16.94745!
        Me.UnitConvertLoad.Name = "UnitConvertLoad"
        Me.UnitConvertLoad.Redraw = True
        Me.UnitConvertLoad.ReturnUnit = "in"
        Me.UnitConvertLoad.ReturnValue = 0.0!
        Me.UnitConvertLoad.ScrollBarLargeChange = 100
        Me.UnitConvertLoad.ScrollBarMax = 10099
        Me.UnitConvertLoad.ScrollBarMin = 0
        Me.UnitConvertLoad.ScrollBarSmallChange = 10
        Me.UnitConvertLoad.ShowOnlyUnits = True
        Me.UnitConvertLoad.Size = New System.Drawing.Size(77, 21)
        Me.UnitConvertLoad.SpecificGravity = 0.585!
        Me.UnitConvertLoad.SuppressMsgs = True
        Me.UnitConvertLoad.TabIndex = 17
        Me.UnitConvertLoad.TextBackColor = System.Drawing.SystemColors.Window
        Me.UnitConvertLoad.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertLoad.TextBoxWidth = CType(0, Long)
        Me.UnitConvertLoad.TextForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitConvertLoad.TurnsPerInch = 8.0!
        Me.UnitConvertLoad.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertLoad.UnitsForeColor = System.Drawing.SystemColors.ControlText
        '
        'UnitConvertTemperature
        '
        Me.UnitConvertTemperature.ActualText = "0"
        Me.UnitConvertTemperature.AtmPressure = 14.696!
        Me.UnitConvertTemperature.AutoAdjustMinMax = False
        Me.UnitConvertTemperature.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertTemperature.BasePressurePSIA = 14.696!
        Me.UnitConvertTemperature.BaseTemperatureR = 519.67!
        Me.UnitConvertTemperature.BaseZ = 0.9971!
        Me.UnitConvertTemperature.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertTemperature.Density_g_cm3 = 1.0!
        Me.UnitConvertTemperature.DisplayUnit = "in"
        Me.UnitConvertTemperature.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeDistance
        Me.UnitConvertTemperature.DisplayValue = 0.0!
        Me.UnitConvertTemperature.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertTemperature.FormatNumber = Nothing
        Me.UnitConvertTemperature.HideRightSide = False
        Me.UnitConvertTemperature.HideSlider = False
        Me.UnitConvertTemperature.HideTooltipOnTextbox = False
        Me.UnitConvertTemperature.Location = New System.Drawing.Point(770, 325)
        Me.UnitConvertTemperature.LockedUnitBackColor = System.Drawing.Color.Red
        Me.UnitConvertTemperature.LockText = False
        Me.UnitConvertTemperature.LockUnits = False
        Me.UnitConvertTemperature.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertTemperature.Max = 99999.0!
        Me.UnitConvertTemperature.Min = -99999.0!
        Me.UnitConvertTemperature.MoleWeight = 16.94745!
        Me.UnitConvertTemperature.Name = "UnitConvertTemperature"
        Me.UnitConvertTemperature.Redraw = True
        Me.UnitConvertTemperature.ReturnUnit = "in"
        Me.UnitConvertTemperature.ReturnValue = 0.0!
        Me.UnitConvertTemperature.ScrollBarLargeChange = 100
        Me.UnitConvertTemperature.ScrollBarMax = 10099
        Me.UnitConvertTemperature.ScrollBarMin = 0
        Me.UnitConvertTemperature.ScrollBarSmallChange = 10
        Me.UnitConvertTemperature.ShowOnlyUnits = True
        Me.UnitConvertTemperature.Size = New System.Drawing.Size(77, 21)
        Me.UnitConvertTemperature.SpecificGravity = 0.585!
        Me.UnitConvertTemperature.SuppressMsgs = True
        Me.UnitConvertTemperature.TabIndex = 15
        Me.UnitConvertTemperature.TextBackColor = System.Drawing.SystemColors.Window
        Me.UnitConvertTemperature.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertTemperature.TextBoxWidth = CType(0, Long)
        Me.UnitConvertTemperature.TextForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitConvertTemperature.TurnsPerInch = 8.0!
        Me.UnitConvertTemperature.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertTemperature.UnitsForeColor = System.Drawing.SystemColors.ControlText
        '
        'UnitConvertPressure
        '
        Me.UnitConvertPressure.ActualText = "0"
        Me.UnitConvertPressure.AtmPressure = 14.696!
        Me.UnitConvertPressure.AutoAdjustMinMax = False
        Me.UnitConvertPressure.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertPressure.BasePressurePSIA = 14.696!
        Me.UnitConvertPressure.BaseTemperatureR = 519.67!
        Me.UnitConvertPressure.BaseZ = 0.9971!
        Me.UnitConvertPressure.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertPressure.Density_g_cm3 = 1.0!
        Me.UnitConvertPressure.DisplayUnit = "in"
        Me.UnitConvertPressure.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeDistance
        Me.UnitConvertPressure.DisplayValue = 0.0!
        Me.UnitConvertPressure.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertPressure.FormatNumber = Nothing
        Me.UnitConvertPressure.HideRightSide = False
        Me.UnitConvertPressure.HideSlider = False
        Me.UnitConvertPressure.HideTooltipOnTextbox = False
        Me.UnitConvertPressure.Location = New System.Drawing.Point(770, 300)
        Me.UnitConvertPressure.LockedUnitBackColor = System.Drawing.Color.Red
        Me.UnitConvertPressure.LockText = False
        Me.UnitConvertPressure.LockUnits = False
        Me.UnitConvertPressure.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertPressure.Max = 99999.0!
        Me.UnitConvertPressure.Min = -99999.0!
        Me.UnitConvertPressure.MoleWeight = 16.94745!
        Me.UnitConvertPressure.Name = "UnitConvertPressure"
        Me.UnitConvertPressure.Redraw = True
        Me.UnitConvertPressure.ReturnUnit = "in"
        Me.UnitConvertPressure.ReturnValue = 0.0!
        Me.UnitConvertPressure.ScrollBarLargeChange = 100
        Me.UnitConvertPressure.ScrollBarMax = 10099
        Me.UnitConvertPressure.ScrollBarMin = 0
        Me.UnitConvertPressure.ScrollBarSmallChange = 10
        Me.UnitConvertPressure.ShowOnlyUnits = True
        Me.UnitConvertPressure.Size = New System.Drawing.Size(77, 21)
        Me.UnitConvertPressure.SpecificGravity = 0.585!
        Me.UnitConvertPressure.SuppressMsgs = True
        Me.UnitConvertPressure.TabIndex = 13
        Me.UnitConvertPressure.TextBackColor = System.Drawing.SystemColors.Window
        Me.UnitConvertPressure.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertPressure.TextBoxWidth = CType(0, Long)
        Me.UnitConvertPressure.TextForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitConvertPressure.TurnsPerInch = 8.0!
        Me.UnitConvertPressure.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertPressure.UnitsForeColor = System.Drawing.SystemColors.ControlText
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(584, 402)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(183, 21)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Fuel Rate Units:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(612, 377)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 21)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Flow Units:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(641, 353)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Load Units:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(615, 327)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 21)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Temperature Units:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(612, 302)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(155, 21)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Pressure Units:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(2, 408)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "eRCM Viewer Files:"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(902, 566)
        Me.Controls.Add(Me.lblBaseConditions)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UnitConvertFuelRate)
        Me.Controls.Add(Me.UnitConvertFlow)
        Me.Controls.Add(Me.UnitConvertLoad)
        Me.Controls.Add(Me.UnitConvertTemperature)
        Me.Controls.Add(Me.UnitConvertPressure)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.AutomaticUpdater1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdMakeReports)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brightline's eRCM Points Report Software"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutomaticUpdater1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
