Partial Class frm_Figures
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Figures))
        Me.MainMenu2 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuSave = New System.Windows.Forms.MenuItem
        Me.MnuLoad = New System.Windows.Forms.MenuItem
        Me.MnuRun = New System.Windows.Forms.MenuItem
        Me.MnuLdBackground = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuRstArrow = New System.Windows.Forms.MenuItem
        Me.mnuRstRect = New System.Windows.Forms.MenuItem
        Me.ResetDrawOut = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuRect = New System.Windows.Forms.MenuItem
        Me.MnuArrow = New System.Windows.Forms.MenuItem
        Me.mnuEnterText = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDlg = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDlg = New System.Windows.Forms.SaveFileDialog
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu2
        '
        Me.MainMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuSave, Me.MnuLoad, Me.MnuRun, Me.MnuLdBackground, Me.MenuItem3})
        Me.MenuItem1.Text = "File"
        '
        'MnuSave
        '
        Me.MnuSave.Index = 0
        Me.MnuSave.Text = "Save"
        '
        'MnuLoad
        '
        Me.MnuLoad.Index = 1
        Me.MnuLoad.Text = "Load"
        '
        'MnuRun
        '
        Me.MnuRun.Index = 2
        Me.MnuRun.Text = "Run"
        '
        'MnuLdBackground
        '
        Me.MnuLdBackground.Index = 3
        Me.MnuLdBackground.Text = "Load Background"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRstArrow, Me.mnuRstRect, Me.ResetDrawOut})
        Me.MenuItem3.Text = "Reset"
        '
        'mnuRstArrow
        '
        Me.mnuRstArrow.Index = 0
        Me.mnuRstArrow.Text = "Arrow"
        '
        'mnuRstRect
        '
        Me.mnuRstRect.Index = 1
        Me.mnuRstRect.Text = "Rectangle"
        '
        'ResetDrawOut
        '
        Me.ResetDrawOut.Index = 2
        Me.ResetDrawOut.Text = "Drawing Outline"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRect, Me.MnuArrow, Me.mnuEnterText})
        Me.MenuItem2.Text = "Objects"
        '
        'mnuRect
        '
        Me.mnuRect.Index = 0
        Me.mnuRect.Text = "Rectangle"
        '
        'MnuArrow
        '
        Me.MnuArrow.Index = 1
        Me.MnuArrow.Text = "Arrow"
        '
        'mnuEnterText
        '
        Me.mnuEnterText.Index = 2
        Me.mnuEnterText.Text = "Enter Text"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 661)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(874, 22)
        Me.StatusBar1.TabIndex = 0
        Me.StatusBar1.Text = "StatusBar1"
        '
        'frm_Figures
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(874, 683)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Menu = Me.MainMenu2
        Me.Name = "frm_Figures"
        Me.Text = "Figures"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLoad As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRun As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MnuLdBackground As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRect As System.Windows.Forms.MenuItem
    Friend WithEvents MnuArrow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnterText As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRstArrow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRstRect As System.Windows.Forms.MenuItem
    Friend WithEvents ResetDrawOut As System.Windows.Forms.MenuItem
#End Region

End Class
