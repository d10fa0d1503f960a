<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadProfile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRecentSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearRecent As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoRows As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoColumns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoColumnsRows As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoColumnsManual As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoRowsColumns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManual As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManualAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManualExecute As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManualRemove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManualClear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWarn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWarnings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWarningList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGoto As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearNotManual As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearMarks As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuResults As System.Windows.Forms.MenuItem
    Friend WithEvents tbbOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAutoRows As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAutoColumns As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAutoRowsColumns As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbWarnings As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbFind As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbResults As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHeadings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportSpreadsheet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFieldSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTableName As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportCsv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportSemicolon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportTab As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportText As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorBackground As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorRowHighlight As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorColumnHighlight As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorGrid As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorGridLines As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorColumnHeaders As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorRowHeaders As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorFont As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorWarnings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintingHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ResultsGrid As System.Windows.Forms.DataGrid
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusRow As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusColumn As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusChar As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusFields As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusFile As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSaveProfile = New System.Windows.Forms.MenuItem
        Me.mnuLoadProfile = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.mnuRecentSep = New System.Windows.Forms.MenuItem
        Me.mnuClearRecent = New System.Windows.Forms.MenuItem
        Me.mnuFileSep1 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuData = New System.Windows.Forms.MenuItem
        Me.mnuAutoRows = New System.Windows.Forms.MenuItem
        Me.mnuAutoColumns = New System.Windows.Forms.MenuItem
        Me.mnuAutoColumnsRows = New System.Windows.Forms.MenuItem
        Me.mnuAutoColumnsManual = New System.Windows.Forms.MenuItem
        Me.mnuAutoRowsColumns = New System.Windows.Forms.MenuItem
        Me.mnuManual = New System.Windows.Forms.MenuItem
        Me.mnuManualAdd = New System.Windows.Forms.MenuItem
        Me.mnuManualExecute = New System.Windows.Forms.MenuItem
        Me.mnuManualRemove = New System.Windows.Forms.MenuItem
        Me.mnuManualClear = New System.Windows.Forms.MenuItem
        Me.mnuWarn = New System.Windows.Forms.MenuItem
        Me.mnuWarnings = New System.Windows.Forms.MenuItem
        Me.mnuWarningList = New System.Windows.Forms.MenuItem
        Me.mnuSearch = New System.Windows.Forms.MenuItem
        Me.mnuFind = New System.Windows.Forms.MenuItem
        Me.mnuGoto = New System.Windows.Forms.MenuItem
        Me.mnuClear = New System.Windows.Forms.MenuItem
        Me.mnuClearAll = New System.Windows.Forms.MenuItem
        Me.mnuClearNotManual = New System.Windows.Forms.MenuItem
        Me.mnuClearMarks = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuResults = New System.Windows.Forms.MenuItem
        Me.tbbOpen = New System.Windows.Forms.ToolBarButton
        Me.tbbAutoRows = New System.Windows.Forms.ToolBarButton
        Me.tbbAutoColumns = New System.Windows.Forms.ToolBarButton
        Me.tbbAutoRowsColumns = New System.Windows.Forms.ToolBarButton
        Me.tbbWarnings = New System.Windows.Forms.ToolBarButton
        Me.tbbFind = New System.Windows.Forms.ToolBarButton
        Me.tbbResults = New System.Windows.Forms.ToolBarButton
        Me.mnuExport = New System.Windows.Forms.MenuItem
        Me.mnuDataSettings = New System.Windows.Forms.MenuItem
        Me.mnuHeadings = New System.Windows.Forms.MenuItem
        Me.mnuExportSep1 = New System.Windows.Forms.MenuItem
        Me.mnuExportSpreadsheet = New System.Windows.Forms.MenuItem
        Me.mnuFieldSettings = New System.Windows.Forms.MenuItem
        Me.mnuTableName = New System.Windows.Forms.MenuItem
        Me.mnuExportDatabase = New System.Windows.Forms.MenuItem
        Me.mnuExportSep2 = New System.Windows.Forms.MenuItem
        Me.mnuExportCsv = New System.Windows.Forms.MenuItem
        Me.mnuExportSemicolon = New System.Windows.Forms.MenuItem
        Me.mnuExportTab = New System.Windows.Forms.MenuItem
        Me.mnuExportText = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuColorBackground = New System.Windows.Forms.MenuItem
        Me.mnuColorRowHighlight = New System.Windows.Forms.MenuItem
        Me.mnuColorColumnHighlight = New System.Windows.Forms.MenuItem
        Me.mnuColorGrid = New System.Windows.Forms.MenuItem
        Me.mnuColorGridLines = New System.Windows.Forms.MenuItem
        Me.mnuColorColumnHeaders = New System.Windows.Forms.MenuItem
        Me.mnuColorRowHeaders = New System.Windows.Forms.MenuItem
        Me.mnuColorFont = New System.Windows.Forms.MenuItem
        Me.mnuColorWarnings = New System.Windows.Forms.MenuItem
        Me.mnuHelpMenu = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuPrintingHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpSep1 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ResultsGrid = New System.Windows.Forms.DataGrid
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusRow = New System.Windows.Forms.StatusBarPanel
        Me.StatusColumn = New System.Windows.Forms.StatusBarPanel
        Me.StatusChar = New System.Windows.Forms.StatusBarPanel
        Me.StatusFields = New System.Windows.Forms.StatusBarPanel
        Me.StatusFile = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuData, Me.mnuManual, Me.mnuWarn, Me.mnuSearch, Me.mnuClear, Me.mnuView, Me.mnuExport, Me.mnuOptions, Me.mnuHelpMenu})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuSaveProfile, Me.mnuLoadProfile, Me.mnuPrint, Me.mnuRecentSep, Me.mnuClearRecent, Me.mnuFileSep1, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open..."
        '
        'mnuSaveProfile
        '
        Me.mnuSaveProfile.Index = 1
        Me.mnuSaveProfile.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSaveProfile.Text = "&Save Profile..."
        '
        'mnuLoadProfile
        '
        Me.mnuLoadProfile.Index = 2
        Me.mnuLoadProfile.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.mnuLoadProfile.Text = "&Load Profile..."
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 3
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuRecentSep
        '
        Me.mnuRecentSep.Index = 4
        Me.mnuRecentSep.Text = "-"
        '
        'mnuClearRecent
        '
        Me.mnuClearRecent.Index = 5
        Me.mnuClearRecent.Text = "&Clear Recent Files"
        '
        'mnuFileSep1
        '
        Me.mnuFileSep1.Index = 6
        Me.mnuFileSep1.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 7
        Me.mnuExit.Text = "E&xit"
        '
        'mnuData
        '
        Me.mnuData.Index = 1
        Me.mnuData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAutoRows, Me.mnuAutoColumns, Me.mnuAutoColumnsRows, Me.mnuAutoColumnsManual, Me.mnuAutoRowsColumns})
        Me.mnuData.Text = "&Data"
        '
        'mnuAutoRows
        '
        Me.mnuAutoRows.Index = 0
        Me.mnuAutoRows.Text = "Automatic &Rows"
        '
        'mnuAutoColumns
        '
        Me.mnuAutoColumns.Index = 1
        Me.mnuAutoColumns.Text = "Automatic &Columns"
        '
        'mnuAutoColumnsRows
        '
        Me.mnuAutoColumnsRows.Index = 2
        Me.mnuAutoColumnsRows.Text = "Columns for the &Kept Rows"
        '
        'mnuAutoColumnsManual
        '
        Me.mnuAutoColumnsManual.Index = 3
        Me.mnuAutoColumnsManual.Text = "Columns from the &Manual Data"
        '
        'mnuAutoRowsColumns
        '
        Me.mnuAutoRowsColumns.Index = 4
        Me.mnuAutoRowsColumns.Text = "Automatic Rows &and Columns"
        '
        'mnuManual
        '
        Me.mnuManual.Index = 2
        Me.mnuManual.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManualAdd, Me.mnuManualExecute, Me.mnuManualRemove, Me.mnuManualClear})
        Me.mnuManual.Text = "&Manual Data"
        '
        'mnuManualAdd
        '
        Me.mnuManualAdd.Index = 0
        Me.mnuManualAdd.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.mnuManualAdd.Text = "&Add the Character under the Cursor"
        '
        'mnuManualExecute
        '
        Me.mnuManualExecute.Index = 1
        Me.mnuManualExecute.Text = "&Execute"
        '
        'mnuManualRemove
        '
        Me.mnuManualRemove.Index = 2
        Me.mnuManualRemove.Text = "&Remove..."
        '
        'mnuManualClear
        '
        Me.mnuManualClear.Index = 3
        Me.mnuManualClear.Text = "&Clear"
        '
        'mnuWarn
        '
        Me.mnuWarn.Index = 3
        Me.mnuWarn.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWarnings, Me.mnuWarningList})
        Me.mnuWarn.Text = "&Warnings"
        '
        'mnuWarnings
        '
        Me.mnuWarnings.Index = 0
        Me.mnuWarnings.Text = "&Warnings On"
        '
        'mnuWarningList
        '
        Me.mnuWarningList.Index = 1
        Me.mnuWarningList.Text = "Warning &List..."
        '
        'mnuSearch
        '
        Me.mnuSearch.Index = 4
        Me.mnuSearch.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFind, Me.mnuGoto})
        Me.mnuSearch.Text = "&Search"
        '
        'mnuFind
        '
        Me.mnuFind.Index = 0
        Me.mnuFind.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.mnuFind.Text = "&Find..."
        '
        'mnuGoto
        '
        Me.mnuGoto.Index = 1
        Me.mnuGoto.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.mnuGoto.Text = "&Go to Row and Column..."
        '
        'mnuClear
        '
        Me.mnuClear.Index = 5
        Me.mnuClear.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClearAll, Me.mnuClearNotManual, Me.mnuClearMarks})
        Me.mnuClear.Text = "&Clear"
        '
        'mnuClearAll
        '
        Me.mnuClearAll.Index = 0
        Me.mnuClearAll.Text = "Clear &Everything"
        '
        'mnuClearNotManual
        '
        Me.mnuClearNotManual.Index = 1
        Me.mnuClearNotManual.Text = "Clear Everything but the &Manual Data"
        '
        'mnuClearMarks
        '
        Me.mnuClearMarks.Index = 2
        Me.mnuClearMarks.Text = "Clear the &Marks"
        '
        'mnuView
        '
        Me.mnuView.Index = 6
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuResults})
        Me.mnuView.Text = "&View"
        '
        'mnuResults
        '
        Me.mnuResults.Index = 0
        Me.mnuResults.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuResults.Text = "&Results"
        '
        'mnuExport
        '
        Me.mnuExport.Index = 7
        Me.mnuExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDataSettings, Me.mnuHeadings, Me.mnuFieldSettings, Me.mnuTableName, Me.mnuExportSep1, Me.mnuExportSpreadsheet, Me.mnuExportDatabase, Me.mnuExportSep2, Me.mnuExportCsv, Me.mnuExportSemicolon, Me.mnuExportTab, Me.mnuExportText})
        Me.mnuExport.Text = "E&xport"
        '
        'mnuDataSettings
        '
        Me.mnuDataSettings.Index = 0
        Me.mnuDataSettings.Text = "&Data Settings..."
        '
        'mnuHeadings
        '
        Me.mnuHeadings.Index = 1
        Me.mnuHeadings.Text = "&Headings..."
        '
        'mnuExportSep1
        '
        Me.mnuExportSep1.Index = 4
        Me.mnuExportSep1.Text = "-"
        '
        'mnuExportSpreadsheet
        '
        Me.mnuExportSpreadsheet.Index = 5
        Me.mnuExportSpreadsheet.Text = "Export to a &Spreadsheet..."
        '
        'mnuFieldSettings
        '
        Me.mnuFieldSettings.Index = 2
        Me.mnuFieldSettings.Text = "&Field Settings..."
        '
        'mnuTableName
        '
        Me.mnuTableName.Index = 3
        Me.mnuTableName.Text = "&Table Name..."
        '
        'mnuExportDatabase
        '
        Me.mnuExportDatabase.Index = 6
        Me.mnuExportDatabase.Text = "Export to a &Database..."
        '
        'mnuExportSep2
        '
        Me.mnuExportSep2.Index = 7
        Me.mnuExportSep2.Text = "-"
        '
        'mnuExportCsv
        '
        Me.mnuExportCsv.Index = 8
        Me.mnuExportCsv.Text = "Export to &Comma Separated Text..."
        '
        'mnuExportSemicolon
        '
        Me.mnuExportSemicolon.Index = 9
        Me.mnuExportSemicolon.Text = "Export to Se&micolon Separated Text..."
        '
        'mnuExportTab
        '
        Me.mnuExportTab.Index = 10
        Me.mnuExportTab.Text = "Export to Ta&b Separated Text..."
        '
        'mnuExportText
        '
        Me.mnuExportText.Index = 11
        Me.mnuExportText.Text = "Export to &Fixed-Width Text..."
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 8
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuColorBackground, Me.mnuColorRowHighlight, Me.mnuColorColumnHighlight, Me.mnuColorGrid, Me.mnuColorGridLines, Me.mnuColorColumnHeaders, Me.mnuColorRowHeaders, Me.mnuColorFont, Me.mnuColorWarnings})
        Me.mnuOptions.Text = "&Options"
        '
        'mnuColorBackground
        '
        Me.mnuColorBackground.Index = 0
        Me.mnuColorBackground.Text = "&Background Color..."
        '
        'mnuColorRowHighlight
        '
        Me.mnuColorRowHighlight.Index = 1
        Me.mnuColorRowHighlight.Text = "&Row Highlight Color..."
        '
        'mnuColorColumnHighlight
        '
        Me.mnuColorColumnHighlight.Index = 2
        Me.mnuColorColumnHighlight.Text = "&Column Highlight Color..."
        '
        'mnuColorGrid
        '
        Me.mnuColorGrid.Index = 3
        Me.mnuColorGrid.Text = "&Grid Color..."
        '
        'mnuColorGridLines
        '
        Me.mnuColorGridLines.Index = 4
        Me.mnuColorGridLines.Text = "Grid &Lines Color..."
        '
        'mnuColorColumnHeaders
        '
        Me.mnuColorColumnHeaders.Index = 5
        Me.mnuColorColumnHeaders.Text = "Column &Headers Color..."
        '
        'mnuColorRowHeaders
        '
        Me.mnuColorRowHeaders.Index = 6
        Me.mnuColorRowHeaders.Text = "Row H&eaders Color..."
        '
        'mnuColorFont
        '
        Me.mnuColorFont.Index = 7
        Me.mnuColorFont.Text = "&Font Color..."
        '
        'mnuColorWarnings
        '
        Me.mnuColorWarnings.Index = 8
        Me.mnuColorWarnings.Text = "&Warnings Color..."
        '
        'mnuHelpMenu
        '
        Me.mnuHelpMenu.Index = 9
        Me.mnuHelpMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuPrintingHelp, Me.mnuHelpSep1, Me.mnuAbout})
        Me.mnuHelpMenu.Text = "&Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "&Help..."
        '
        'mnuPrintingHelp
        '
        Me.mnuPrintingHelp.Index = 1
        Me.mnuPrintingHelp.Text = "&Printing Help..."
        '
        'mnuHelpSep1
        '
        Me.mnuHelpSep1.Index = 2
        Me.mnuHelpSep1.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.Text = "&About..."
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Title = "Export"
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbOpen, Me.tbbAutoRows, Me.tbbAutoColumns, Me.tbbAutoRowsColumns, Me.tbbWarnings, Me.tbbFind, Me.tbbResults})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(24, 24)
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(876, 30)
        Me.ToolBar1.TabIndex = 2
        '
        'tbbOpen
        '
        Me.tbbOpen.ImageIndex = 0
        Me.tbbOpen.Name = "tbbOpen"
        Me.tbbOpen.Tag = Me.mnuOpen
        Me.tbbOpen.ToolTipText = "Open"
        '
        'tbbAutoRows
        '
        Me.tbbAutoRows.ImageIndex = 1
        Me.tbbAutoRows.Name = "tbbAutoRows"
        Me.tbbAutoRows.Tag = Me.mnuAutoRows
        Me.tbbAutoRows.ToolTipText = "Automatic Rows"
        '
        'tbbAutoColumns
        '
        Me.tbbAutoColumns.ImageIndex = 2
        Me.tbbAutoColumns.Name = "tbbAutoColumns"
        Me.tbbAutoColumns.Tag = Me.mnuAutoColumns
        Me.tbbAutoColumns.ToolTipText = "Automatic Columns"
        '
        'tbbAutoRowsColumns
        '
        Me.tbbAutoRowsColumns.ImageIndex = 3
        Me.tbbAutoRowsColumns.Name = "tbbAutoRowsColumns"
        Me.tbbAutoRowsColumns.Tag = Me.mnuAutoRowsColumns
        Me.tbbAutoRowsColumns.ToolTipText = "Automatic Rows and Columns"
        '
        'tbbWarnings
        '
        Me.tbbWarnings.ImageIndex = 4
        Me.tbbWarnings.Name = "tbbWarnings"
        Me.tbbWarnings.Tag = Me.mnuWarnings
        Me.tbbWarnings.ToolTipText = "Warnings"
        '
        'tbbFind
        '
        Me.tbbFind.ImageIndex = 5
        Me.tbbFind.Name = "tbbFind"
        Me.tbbFind.Tag = Me.mnuFind
        Me.tbbFind.ToolTipText = "Find"
        '
        'tbbResults
        '
        Me.tbbResults.ImageIndex = 6
        Me.tbbResults.Name = "tbbResults"
        Me.tbbResults.Tag = Me.mnuResults
        Me.tbbResults.ToolTipText = "Results"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ResultsGrid
        '
        Me.ResultsGrid.CaptionText = "Results"
        Me.ResultsGrid.DataMember = ""
        Me.ResultsGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.ResultsGrid.Location = New System.Drawing.Point(40, 40)
        Me.ResultsGrid.Name = "ResultsGrid"
        Me.ResultsGrid.ReadOnly = True
        Me.ResultsGrid.Size = New System.Drawing.Size(790, 520)
        Me.ResultsGrid.TabIndex = 3
        Me.ResultsGrid.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 592)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusRow, Me.StatusColumn, Me.StatusChar, Me.StatusFields, Me.StatusFile})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(876, 22)
        Me.StatusBar1.TabIndex = 0
        '
        'StatusRow
        '
        Me.StatusRow.Name = "StatusRow"
        Me.StatusRow.Width = 90
        '
        'StatusColumn
        '
        Me.StatusColumn.Name = "StatusColumn"
        Me.StatusColumn.Width = 100
        '
        'StatusChar
        '
        Me.StatusChar.Name = "StatusChar"
        Me.StatusChar.Width = 150
        '
        'StatusFields
        '
        Me.StatusFields.Name = "StatusFields"
        Me.StatusFields.Width = 170
        '
        'StatusFile
        '
        Me.StatusFile.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusFile.Name = "StatusFile"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(160, 568)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(630, 16)
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Text files (*.txt;*.csv;*.prn)|*.txt;*.csv;*.prn|All files (*.*)|*.*"
        Me.OpenFileDialog1.Title = "Open a Report"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(876, 614)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Main Form"
        Me.Text = "Import to Export"
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
