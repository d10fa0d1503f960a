Partial Class Frm_FieldsSettings
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents cboDataType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataType As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblColumnPos As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtFieldName As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Frm_FieldsSettings))
        Me.cboDataType = New System.Windows.Forms.ComboBox
        Me.lblDataType = New System.Windows.Forms.Label
        Me.txtStart = New System.Windows.Forms.TextBox
        Me.txtEnd = New System.Windows.Forms.TextBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.lblColumnPos = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtFieldName = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cboDataType
        '
        Me.cboDataType.Items.AddRange(New Object() {"Byte", "Boolean", "Single", "Integer", "Long", "Double", "Date/Time", "String"})
        Me.cboDataType.Location = New System.Drawing.Point(32, 24)
        Me.cboDataType.Name = "cboDataType"
        Me.cboDataType.Size = New System.Drawing.Size(208, 22)
        Me.cboDataType.TabIndex = 0
        '
        'lblDataType
        '
        Me.lblDataType.BackColor = System.Drawing.Color.Tomato
        Me.lblDataType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataType.Location = New System.Drawing.Point(32, 8)
        Me.lblDataType.Name = "lblDataType"
        Me.lblDataType.Size = New System.Drawing.Size(208, 16)
        Me.lblDataType.TabIndex = 1
        Me.lblDataType.Text = "Database Field Column Data Type"
        Me.lblDataType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(32, 72)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(40, 20)
        Me.txtStart.TabIndex = 2
        Me.txtStart.Text = ""
        '
        'txtEnd
        '
        Me.txtEnd.Location = New System.Drawing.Point(80, 72)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(40, 20)
        Me.txtEnd.TabIndex = 3
        Me.txtEnd.Text = ""
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Olive
        Me.btnNext.Location = New System.Drawing.Point(324, 12)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.TabIndex = 4
        Me.btnNext.Text = "Next"
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.Olive
        Me.btnPrev.Enabled = False
        Me.btnPrev.Location = New System.Drawing.Point(324, 40)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.TabIndex = 5
        Me.btnPrev.Text = "Previous"
        '
        'lblStart
        '
        Me.lblStart.BackColor = System.Drawing.Color.Tomato
        Me.lblStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStart.Location = New System.Drawing.Point(32, 56)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(40, 16)
        Me.lblStart.TabIndex = 6
        Me.lblStart.Text = "Start"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnd
        '
        Me.lblEnd.BackColor = System.Drawing.Color.Tomato
        Me.lblEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnd.Location = New System.Drawing.Point(80, 56)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(40, 16)
        Me.lblEnd.TabIndex = 7
        Me.lblEnd.Text = "End"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColumnPos
        '
        Me.lblColumnPos.BackColor = System.Drawing.Color.Tomato
        Me.lblColumnPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColumnPos.Location = New System.Drawing.Point(144, 56)
        Me.lblColumnPos.Name = "lblColumnPos"
        Me.lblColumnPos.Size = New System.Drawing.Size(160, 16)
        Me.lblColumnPos.TabIndex = 8
        Me.lblColumnPos.Text = "Field Name"
        Me.lblColumnPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Olive
        Me.btnExit.Location = New System.Drawing.Point(324, 68)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "Exit"
        '
        'txtFieldName
        '
        Me.txtFieldName.Location = New System.Drawing.Point(144, 72)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Size = New System.Drawing.Size(160, 20)
        Me.txtFieldName.TabIndex = 10
        Me.txtFieldName.Text = ""
        '
        'Frm_FieldsSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(424, 461)
        Me.Controls.Add(Me.txtFieldName)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblColumnPos)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.txtEnd)
        Me.Controls.Add(Me.txtStart)
        Me.Controls.Add(Me.lblDataType)
        Me.Controls.Add(Me.cboDataType)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Frm_FieldsSettings"
        Me.Text = "Database Field Settings"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
