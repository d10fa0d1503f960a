<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Demo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents lblMainMessage As System.Windows.Forms.Label
    Friend WithEvents lblreportissue As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPurchase As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LnkDemoError As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Demo))
        Me.lblMainMessage = New System.Windows.Forms.Label
        Me.btnAbort = New System.Windows.Forms.Button
        Me.btnContinue = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblreportissue = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnPurchase = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LnkBrief = New System.Windows.Forms.LinkLabel
        Me.LnkDemoError = New System.Windows.Forms.LinkLabel
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMainMessage
        '
        Me.lblMainMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMainMessage.Font = New System.Drawing.Font("Maiandra GD", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainMessage.ForeColor = System.Drawing.Color.Black
        Me.lblMainMessage.Location = New System.Drawing.Point(24, 24)
        Me.lblMainMessage.Name = "lblMainMessage"
        Me.lblMainMessage.Size = New System.Drawing.Size(464, 24)
        Me.lblMainMessage.TabIndex = 0
        Me.lblMainMessage.Text = "You have 10 more trys!"
        Me.lblMainMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAbort
        '
        Me.btnAbort.BackColor = System.Drawing.Color.White
        Me.btnAbort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAbort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbort.ForeColor = System.Drawing.Color.White
        Me.btnAbort.Location = New System.Drawing.Point(392, 272)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(72, 24)
        Me.btnAbort.TabIndex = 2
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.UseVisualStyleBackColor = False
        '
        'btnContinue
        '
        Me.btnContinue.BackColor = System.Drawing.Color.White
        Me.btnContinue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnContinue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.ForeColor = System.Drawing.Color.White
        Me.btnContinue.Location = New System.Drawing.Point(256, 272)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(120, 24)
        Me.btnContinue.TabIndex = 3
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.UseVisualStyleBackColor = False
        '
        'lblDescription
        '
        Me.lblDescription.AccessibleDescription = "Label for displaying the application description."
        Me.lblDescription.AccessibleName = "Description Label"
        Me.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescription.Location = New System.Drawing.Point(56, 104)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(400, 46)
        Me.lblDescription.TabIndex = 5
        Me.lblDescription.Text = "Application Description"
        '
        'lblreportissue
        '
        Me.lblreportissue.AccessibleDescription = "Label for displaying the application description."
        Me.lblreportissue.AccessibleName = "Description Label"
        Me.lblreportissue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblreportissue.Location = New System.Drawing.Point(48, 184)
        Me.lblreportissue.Name = "lblreportissue"
        Me.lblreportissue.Size = New System.Drawing.Size(400, 32)
        Me.lblreportissue.TabIndex = 6
        Me.lblreportissue.Text = "If you received this message in error please click on the hyperlink above and cli" & _
            "ck on the report an issue hyperlink."
        '
        'picIcon
        '
        Me.picIcon.AccessibleDescription = "Picture of a globe."
        Me.picIcon.AccessibleName = "Icon"
        Me.picIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picIcon.Image = CType(resources.GetObject("picIcon.Image"), System.Drawing.Image)
        Me.picIcon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picIcon.Location = New System.Drawing.Point(56, 232)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(56, 56)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIcon.TabIndex = 7
        Me.picIcon.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(102, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 72)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Import to Export"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPurchase
        '
        Me.btnPurchase.BackColor = System.Drawing.Color.White
        Me.btnPurchase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPurchase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPurchase.ForeColor = System.Drawing.Color.White
        Me.btnPurchase.Location = New System.Drawing.Point(32, 56)
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Size = New System.Drawing.Size(448, 24)
        Me.btnPurchase.TabIndex = 9
        Me.btnPurchase.Text = "To purchase Import to Export click here you have to be connection to the internet" & _
            ""
        Me.btnPurchase.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LnkBrief)
        Me.Panel1.Controls.Add(Me.LnkDemoError)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(16, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 288)
        Me.Panel1.TabIndex = 10
        '
        'LnkBrief
        '
        Me.LnkBrief.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkBrief.Location = New System.Drawing.Point(201, 216)
        Me.LnkBrief.Name = "LnkBrief"
        Me.LnkBrief.Size = New System.Drawing.Size(271, 26)
        Me.LnkBrief.TabIndex = 9
        Me.LnkBrief.TabStop = True
        Me.LnkBrief.Text = "Watch the Video First a Brief Description!"
        Me.LnkBrief.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LnkDemoError
        '
        Me.LnkDemoError.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkDemoError.Location = New System.Drawing.Point(16, 147)
        Me.LnkDemoError.Name = "LnkDemoError"
        Me.LnkDemoError.Size = New System.Drawing.Size(448, 21)
        Me.LnkDemoError.TabIndex = 0
        Me.LnkDemoError.TabStop = True
        Me.LnkDemoError.Text = "Click here to report an issue, an internet connection is required!"
        Me.LnkDemoError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_Demo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Khaki
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(514, 318)
        Me.Controls.Add(Me.btnPurchase)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblreportissue)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.lblMainMessage)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Demo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Demo Version of Import to Export"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LnkBrief As System.Windows.Forms.LinkLabel
End Class
