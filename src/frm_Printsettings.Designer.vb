Partial Public Class frm_Printsettings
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents UpDwnTransparency As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDwnEndRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDwnEndCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDwnStartCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents UpDwnStartRow As System.Windows.Forms.NumericUpDown
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Printsettings))
        Me.BtnPrint = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.UpDwnTransparency = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.UpDwnEndRow = New System.Windows.Forms.NumericUpDown
        Me.UpDwnEndCol = New System.Windows.Forms.NumericUpDown
        Me.UpDwnStartRow = New System.Windows.Forms.NumericUpDown
        Me.UpDwnStartCol = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.BtnCancel = New System.Windows.Forms.Button
        CType(Me.UpDwnTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDwnEndRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDwnEndCol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDwnStartRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDwnStartCol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnPrint
        '
        Me.BtnPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPrint.Location = New System.Drawing.Point(352, 416)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(75, 24)
        Me.BtnPrint.TabIndex = 0
        Me.BtnPrint.Text = "Print"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Row"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(148, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Column"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Start Print"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "End Print"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(156, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Column"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Row"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UpDwnTransparency
        '
        Me.UpDwnTransparency.Location = New System.Drawing.Point(256, 416)
        Me.UpDwnTransparency.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.UpDwnTransparency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDwnTransparency.Name = "UpDwnTransparency"
        Me.UpDwnTransparency.Size = New System.Drawing.Size(56, 20)
        Me.UpDwnTransparency.TabIndex = 9
        Me.UpDwnTransparency.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(24, 416)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Color Transparency"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UpDwnEndRow
        '
        Me.UpDwnEndRow.Location = New System.Drawing.Point(32, 256)
        Me.UpDwnEndRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDwnEndRow.Name = "UpDwnEndRow"
        Me.UpDwnEndRow.Size = New System.Drawing.Size(96, 20)
        Me.UpDwnEndRow.TabIndex = 11
        Me.UpDwnEndRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'UpDwnEndCol
        '
        Me.UpDwnEndCol.Location = New System.Drawing.Point(160, 256)
        Me.UpDwnEndCol.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDwnEndCol.Name = "UpDwnEndCol"
        Me.UpDwnEndCol.Size = New System.Drawing.Size(96, 20)
        Me.UpDwnEndCol.TabIndex = 12
        Me.UpDwnEndCol.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'UpDwnStartRow
        '
        Me.UpDwnStartRow.Location = New System.Drawing.Point(24, 56)
        Me.UpDwnStartRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDwnStartRow.Name = "UpDwnStartRow"
        Me.UpDwnStartRow.Size = New System.Drawing.Size(96, 20)
        Me.UpDwnStartRow.TabIndex = 13
        Me.UpDwnStartRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'UpDwnStartCol
        '
        Me.UpDwnStartCol.Location = New System.Drawing.Point(152, 56)
        Me.UpDwnStartCol.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDwnStartCol.Name = "UpDwnStartCol"
        Me.UpDwnStartCol.Size = New System.Drawing.Size(96, 20)
        Me.UpDwnStartCol.TabIndex = 14
        Me.UpDwnStartCol.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(32, 280)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(432, 16)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Printing Example Below"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(24, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(432, 16)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Printing Example Below"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnCancel
        '
        Me.BtnCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.Location = New System.Drawing.Point(440, 416)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 24)
        Me.BtnCancel.TabIndex = 17
        Me.BtnCancel.Text = "Abort"
        '
        'frm_Printsettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(530, 455)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.UpDwnStartCol)
        Me.Controls.Add(Me.UpDwnStartRow)
        Me.Controls.Add(Me.UpDwnEndCol)
        Me.Controls.Add(Me.UpDwnEndRow)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.UpDwnTransparency)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_Printsettings"
        Me.Text = "Print Settings"
        CType(Me.UpDwnTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDwnEndRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDwnEndCol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDwnStartRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDwnStartCol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
