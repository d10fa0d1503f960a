Partial Class frmAbout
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblCodebase As System.Windows.Forms.Label
    Friend WithEvents lblplat As System.Windows.Forms.Label
    Friend WithEvents LnkError As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkProgEnch As LinkLabel
    Friend WithEvents lblFileLoc As System.Windows.Forms.Label
    Friend WithEvents LnkUpdateUserInfo As LinkLabel
    Friend WithEvents lblver As Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lblCodebase = New System.Windows.Forms.Label()
        Me.lblplat = New System.Windows.Forms.Label()
        Me.lblver = New System.Windows.Forms.Label()
        Me.LnkError = New System.Windows.Forms.LinkLabel()
        Me.LnkProgEnch = New System.Windows.Forms.LinkLabel()
        Me.lblFileLoc = New System.Windows.Forms.Label()
        Me.LnkUpdateUserInfo = New System.Windows.Forms.LinkLabel()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picIcon
        '
        resources.ApplyResources(Me.picIcon, "picIcon")
        Me.picIcon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIcon.Name = "picIcon"
        Me.picIcon.TabStop = False
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Name = "lblVersion"
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        '
        'lblCopyright
        '
        resources.ApplyResources(Me.lblCopyright, "lblCopyright")
        Me.lblCopyright.Name = "lblCopyright"
        '
        'lblCodebase
        '
        resources.ApplyResources(Me.lblCodebase, "lblCodebase")
        Me.lblCodebase.Name = "lblCodebase"
        '
        'lblplat
        '
        resources.ApplyResources(Me.lblplat, "lblplat")
        Me.lblplat.Name = "lblplat"
        '
        'lblver
        '
        resources.ApplyResources(Me.lblver, "lblver")
        Me.lblver.Name = "lblver"
        '
        'LnkError
        '
        resources.ApplyResources(Me.LnkError, "LnkError")
        Me.LnkError.Name = "LnkError"
        Me.LnkError.TabStop = True
        '
        'LnkProgEnch
        '
        resources.ApplyResources(Me.LnkProgEnch, "LnkProgEnch")
        Me.LnkProgEnch.Name = "LnkProgEnch"
        Me.LnkProgEnch.TabStop = True
        '
        'lblFileLoc
        '
        resources.ApplyResources(Me.lblFileLoc, "lblFileLoc")
        Me.lblFileLoc.Name = "lblFileLoc"
        '
        'LnkUpdateUserInfo
        '
        resources.ApplyResources(Me.LnkUpdateUserInfo, "LnkUpdateUserInfo")
        Me.LnkUpdateUserInfo.Name = "LnkUpdateUserInfo"
        Me.LnkUpdateUserInfo.TabStop = True
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnOK
        Me.Controls.Add(Me.LnkUpdateUserInfo)
        Me.Controls.Add(Me.lblFileLoc)
        Me.Controls.Add(Me.LnkProgEnch)
        Me.Controls.Add(Me.LnkError)
        Me.Controls.Add(Me.lblver)
        Me.Controls.Add(Me.lblplat)
        Me.Controls.Add(Me.lblCodebase)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.picIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
