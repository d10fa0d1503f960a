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
    Friend WithEvents mnuFileSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusRow As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusColumn As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusChar As System.Windows.Forms.StatusBarPanel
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
        Me.mnuFileSep1 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusRow = New System.Windows.Forms.StatusBarPanel
        Me.StatusColumn = New System.Windows.Forms.StatusBarPanel
        Me.StatusChar = New System.Windows.Forms.StatusBarPanel
        Me.StatusFile = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.StatusRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuFileSep1, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open..."
        '
        'mnuFileSep1
        '
        Me.mnuFileSep1.Index = 1
        Me.mnuFileSep1.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 2
        Me.mnuExit.Text = "E&xit"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 592)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusRow, Me.StatusColumn, Me.StatusChar, Me.StatusFile})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(876, 22)
        Me.StatusBar1.TabIndex = 0
        '
        'StatusRow
        '
        Me.StatusRow.Name = "StatusRow"
        Me.StatusRow.Width = 110
        '
        'StatusColumn
        '
        Me.StatusColumn.Name = "StatusColumn"
        Me.StatusColumn.Width = 110
        '
        'StatusChar
        '
        Me.StatusChar.Name = "StatusChar"
        Me.StatusChar.Width = 160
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
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Main Form"
        Me.Text = "Import to Export"
        CType(Me.StatusRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
