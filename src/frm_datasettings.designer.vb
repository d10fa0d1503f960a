Option Strict Off
Option Explicit On
Partial Class frm_DataSettings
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
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents cboDataType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataType As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblColumnPos As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtFieldName As System.Windows.Forms.TextBox
    Friend WithEvents lblStartPos As System.Windows.Forms.Label
    Friend WithEvents lblEndPos As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_DataSettings))
        Me.cboDataType = New System.Windows.Forms.ComboBox
        Me.lblDataType = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.lblColumnPos = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtFieldName = New System.Windows.Forms.TextBox
        Me.lblStartPos = New System.Windows.Forms.Label
        Me.lblEndPos = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboDataType
        '
        Me.cboDataType.Items.AddRange(New Object() {"General", "Number", "Currency", "Accounting", "Date", "Time", "Percentage", "Text"})
        Me.cboDataType.Location = New System.Drawing.Point(8, 24)
        Me.cboDataType.Name = "cboDataType"
        Me.cboDataType.Size = New System.Drawing.Size(212, 22)
        Me.cboDataType.TabIndex = 0
        '
        'lblDataType
        '
        Me.lblDataType.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDataType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataType.Location = New System.Drawing.Point(8, 8)
        Me.lblDataType.Name = "lblDataType"
        Me.lblDataType.Size = New System.Drawing.Size(212, 16)
        Me.lblDataType.TabIndex = 1
        Me.lblDataType.Text = "Spreadsheet Column Data Type"
        Me.lblDataType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.lblStart.BackColor = System.Drawing.Color.PeachPuff
        Me.lblStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStart.Location = New System.Drawing.Point(12, 56)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(40, 16)
        Me.lblStart.TabIndex = 6
        Me.lblStart.Text = "Start"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnd
        '
        Me.lblEnd.BackColor = System.Drawing.Color.PeachPuff
        Me.lblEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnd.Location = New System.Drawing.Point(60, 56)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(40, 16)
        Me.lblEnd.TabIndex = 7
        Me.lblEnd.Text = "End"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColumnPos
        '
        Me.lblColumnPos.BackColor = System.Drawing.Color.PeachPuff
        Me.lblColumnPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColumnPos.Location = New System.Drawing.Point(112, 52)
        Me.lblColumnPos.Name = "lblColumnPos"
        Me.lblColumnPos.Size = New System.Drawing.Size(176, 16)
        Me.lblColumnPos.TabIndex = 8
        Me.lblColumnPos.Text = "Column 1"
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
        Me.txtFieldName.Location = New System.Drawing.Point(112, 72)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Size = New System.Drawing.Size(176, 20)
        Me.txtFieldName.TabIndex = 10
        Me.txtFieldName.Text = ""
        '
        'lblStartPos
        '
        Me.lblStartPos.BackColor = System.Drawing.Color.White
        Me.lblStartPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartPos.Location = New System.Drawing.Point(12, 76)
        Me.lblStartPos.Name = "lblStartPos"
        Me.lblStartPos.Size = New System.Drawing.Size(40, 16)
        Me.lblStartPos.TabIndex = 11
        Me.lblStartPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEndPos
        '
        Me.lblEndPos.BackColor = System.Drawing.Color.White
        Me.lblEndPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndPos.Location = New System.Drawing.Point(60, 76)
        Me.lblEndPos.Name = "lblEndPos"
        Me.lblEndPos.Size = New System.Drawing.Size(40, 16)
        Me.lblEndPos.TabIndex = 12
        Me.lblEndPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(232, 24)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown1.TabIndex = 13
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown1.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.PeachPuff
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(232, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Decimals"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'frm_DataSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(424, 461)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.lblEndPos)
        Me.Controls.Add(Me.lblStartPos)
        Me.Controls.Add(Me.txtFieldName)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblColumnPos)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblDataType)
        Me.Controls.Add(Me.cboDataType)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_DataSettings"
        Me.Text = "Spreadsheet Column Settings"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
