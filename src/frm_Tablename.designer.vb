Option Strict Off
Option Explicit On
Partial Class frm_Tablename
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lblStart As System.Windows.Forms.Label
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents txtTableName As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents AutoRowNo As System.Windows.Forms.CheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Tablename))
        Me.lblStart = New System.Windows.Forms.Label
        Me.txtTableName = New System.Windows.Forms.TextBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.AutoRowNo = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.BackColor = System.Drawing.Color.DarkKhaki
        Me.lblStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStart.Location = New System.Drawing.Point(16, 8)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(408, 16)
        Me.lblStart.TabIndex = 7
        Me.lblStart.Text = "Enter in a Table Name"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTableName
        '
        Me.txtTableName.Location = New System.Drawing.Point(16, 24)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.Size = New System.Drawing.Size(408, 20)
        Me.txtTableName.TabIndex = 11
        Me.txtTableName.Text = "Testing"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Olive
        Me.btnExit.Location = New System.Drawing.Point(432, 16)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "Exit"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DarkKhaki
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Is an auto row numbered column needed?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AutoRowNo
        '
        Me.AutoRowNo.BackColor = System.Drawing.Color.DarkOrange
        Me.AutoRowNo.Checked = True
        Me.AutoRowNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoRowNo.Location = New System.Drawing.Point(320, 48)
        Me.AutoRowNo.Name = "AutoRowNo"
        Me.AutoRowNo.Size = New System.Drawing.Size(96, 16)
        Me.AutoRowNo.TabIndex = 14
        Me.AutoRowNo.Text = "Click Here!"
        '
        'frm_Tablename
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(528, 78)
        Me.Controls.Add(Me.AutoRowNo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtTableName)
        Me.Controls.Add(Me.lblStart)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Tablename"
        Me.Text = "Database Table Name"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
