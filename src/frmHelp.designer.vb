Partial Class FrmHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuSeeFigure As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFigure As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSub1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSub2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSub3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSub4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuMainHlp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuSeeFigure = New System.Windows.Forms.MenuItem()
        Me.mnuFigure = New System.Windows.Forms.MenuItem()
        Me.mnuSub1 = New System.Windows.Forms.MenuItem()
        Me.MnuSub2 = New System.Windows.Forms.MenuItem()
        Me.MnuSub3 = New System.Windows.Forms.MenuItem()
        Me.MnuSub4 = New System.Windows.Forms.MenuItem()
        Me.MenuMainHlp = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSeeFigure})
        '
        'mnuSeeFigure
        '
        Me.mnuSeeFigure.Index = 0
        Me.mnuSeeFigure.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFigure, Me.MenuItem1, Me.mnuExit})
        Me.mnuSeeFigure.Text = "Click here to ..."
        '
        'mnuFigure
        '
        Me.mnuFigure.Index = 0
        Me.mnuFigure.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSub1, Me.MnuSub2, Me.MnuSub3, Me.MnuSub4, Me.MenuMainHlp})
        Me.mnuFigure.Text = "See Figure"
        '
        'mnuSub1
        '
        Me.mnuSub1.Index = 0
        Me.mnuSub1.Text = "Print Main Form"
        '
        'MnuSub2
        '
        Me.MnuSub2.Index = 1
        Me.MnuSub2.Text = "Print Charaters"
        '
        'MnuSub3
        '
        Me.MnuSub3.Index = 2
        Me.MnuSub3.Text = "Print ASCII Values"
        '
        'MnuSub4
        '
        Me.MnuSub4.Index = 3
        Me.MnuSub4.Text = "Print Line Data"
        '
        'MenuMainHlp
        '
        Me.MenuMainHlp.Index = 4
        Me.MenuMainHlp.Text = "See Figure"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 2
        Me.mnuExit.Text = "Exit"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(582, 454)
        Me.WebBrowser1.TabIndex = 0
        '
        'FrmHelp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(582, 454)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Help!"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem

End Class
