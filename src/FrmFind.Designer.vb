Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmFind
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
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnFindNext As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblFound As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblforcbo As System.Windows.Forms.Label

    Friend WithEvents lblrownumber As System.Windows.Forms.Label
    Friend WithEvents lblcolumnnumber As System.Windows.Forms.Label

    Friend WithEvents lblRow As System.Windows.Forms.Label
    Friend WithEvents lblCol As System.Windows.Forms.Label
    Friend WithEvents rtbLineData As System.Windows.Forms.RichTextBox
    Friend WithEvents lblCurrentPos As System.Windows.Forms.Label
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents btnGo As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFind))
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnFindNext = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblFound = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.lblforcbo = New System.Windows.Forms.Label
        Me.lblrownumber = New System.Windows.Forms.Label
        Me.lblcolumnnumber = New System.Windows.Forms.Label
        Me.lblRow = New System.Windows.Forms.Label
        Me.lblCol = New System.Windows.Forms.Label
        Me.rtbLineData = New System.Windows.Forms.RichTextBox
        Me.lblCurrentPos = New System.Windows.Forms.Label
        Me.lblPos = New System.Windows.Forms.Label
        Me.btnGo = New System.Windows.Forms.Button
        Me.GBText = New System.Windows.Forms.GroupBox
        Me.cboFindText = New System.Windows.Forms.ComboBox
        Me.BtnText = New System.Windows.Forms.Button
        Me.BtnValue = New System.Windows.Forms.Button
        Me.GBValue = New System.Windows.Forms.GroupBox
        Me.cboFields = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.NoUpDwnTo = New System.Windows.Forms.NumericUpDown
        Me.NoUpDwnFrom = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.CboLogic = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboValue = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.btnMarkFilter = New System.Windows.Forms.Button
        Me.GBText.SuspendLayout()
        Me.GBValue.SuspendLayout()
        CType(Me.NoUpDwnTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoUpDwnFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnFind
        '
        Me.btnFind.BackColor = System.Drawing.Color.AliceBlue
        Me.btnFind.ForeColor = System.Drawing.Color.Black
        Me.btnFind.Location = New System.Drawing.Point(497, 127)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(80, 24)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = False
        '
        'btnFindNext
        '
        Me.btnFindNext.BackColor = System.Drawing.Color.AliceBlue
        Me.btnFindNext.ForeColor = System.Drawing.Color.Black
        Me.btnFindNext.Location = New System.Drawing.Point(579, 127)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(80, 24)
        Me.btnFindNext.TabIndex = 2
        Me.btnFindNext.Text = "Find Next"
        Me.btnFindNext.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Red
        Me.btnExit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(762, 121)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lblFound
        '
        Me.lblFound.BackColor = System.Drawing.Color.Linen
        Me.lblFound.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFound.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFound.Location = New System.Drawing.Point(27, 119)
        Me.lblFound.Name = "lblFound"
        Me.lblFound.Size = New System.Drawing.Size(100, 16)
        Me.lblFound.TabIndex = 4
        Me.lblFound.Text = "Number Found"
        Me.lblFound.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(24, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(808, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Whole Line Data"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCount.Location = New System.Drawing.Point(27, 135)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(100, 16)
        Me.lblCount.TabIndex = 7
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblforcbo
        '
        Me.lblforcbo.BackColor = System.Drawing.Color.LightCyan
        Me.lblforcbo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblforcbo.Location = New System.Drawing.Point(15, 13)
        Me.lblforcbo.Name = "lblforcbo"
        Me.lblforcbo.Size = New System.Drawing.Size(640, 16)
        Me.lblforcbo.TabIndex = 8
        Me.lblforcbo.Text = "Type the text to find"
        Me.lblforcbo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblrownumber
        '
        Me.lblrownumber.BackColor = System.Drawing.Color.Linen
        Me.lblrownumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblrownumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrownumber.Location = New System.Drawing.Point(252, 119)
        Me.lblrownumber.Name = "lblrownumber"
        Me.lblrownumber.Size = New System.Drawing.Size(100, 16)
        Me.lblrownumber.TabIndex = 9
        Me.lblrownumber.Text = "Row"
        Me.lblrownumber.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblcolumnnumber
        '
        Me.lblcolumnnumber.BackColor = System.Drawing.Color.Linen
        Me.lblcolumnnumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblcolumnnumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcolumnnumber.Location = New System.Drawing.Point(364, 119)
        Me.lblcolumnnumber.Name = "lblcolumnnumber"
        Me.lblcolumnnumber.Size = New System.Drawing.Size(100, 16)
        Me.lblcolumnnumber.TabIndex = 10
        Me.lblcolumnnumber.Text = "Column"
        Me.lblcolumnnumber.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblRow
        '
        Me.lblRow.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRow.Location = New System.Drawing.Point(252, 135)
        Me.lblRow.Name = "lblRow"
        Me.lblRow.Size = New System.Drawing.Size(100, 16)
        Me.lblRow.TabIndex = 11
        Me.lblRow.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblCol
        '
        Me.lblCol.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCol.Location = New System.Drawing.Point(364, 135)
        Me.lblCol.Name = "lblCol"
        Me.lblCol.Size = New System.Drawing.Size(100, 16)
        Me.lblCol.TabIndex = 12
        Me.lblCol.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'rtbLineData
        '
        Me.rtbLineData.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.rtbLineData.Location = New System.Drawing.Point(24, 24)
        Me.rtbLineData.Name = "rtbLineData"
        Me.rtbLineData.Size = New System.Drawing.Size(808, 24)
        Me.rtbLineData.TabIndex = 13
        Me.rtbLineData.Text = ""
        '
        'lblCurrentPos
        '
        Me.lblCurrentPos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCurrentPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentPos.Location = New System.Drawing.Point(139, 135)
        Me.lblCurrentPos.Name = "lblCurrentPos"
        Me.lblCurrentPos.Size = New System.Drawing.Size(100, 16)
        Me.lblCurrentPos.TabIndex = 15
        Me.lblCurrentPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblPos
        '
        Me.lblPos.BackColor = System.Drawing.Color.Linen
        Me.lblPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPos.Location = New System.Drawing.Point(139, 119)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(100, 16)
        Me.lblPos.TabIndex = 14
        Me.lblPos.Text = "Current Position"
        Me.lblPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnGo
        '
        Me.btnGo.BackColor = System.Drawing.Color.Lime
        Me.btnGo.Enabled = False
        Me.btnGo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGo.ForeColor = System.Drawing.Color.Black
        Me.btnGo.Location = New System.Drawing.Point(762, 92)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(80, 24)
        Me.btnGo.TabIndex = 16
        Me.btnGo.Text = "GO"
        Me.btnGo.UseVisualStyleBackColor = False
        '
        'GBText
        '
        Me.GBText.BackColor = System.Drawing.Color.LightBlue
        Me.GBText.Controls.Add(Me.cboFindText)
        Me.GBText.Controls.Add(Me.lblforcbo)
        Me.GBText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GBText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBText.ForeColor = System.Drawing.Color.Black
        Me.GBText.Location = New System.Drawing.Point(27, 53)
        Me.GBText.Name = "GBText"
        Me.GBText.Size = New System.Drawing.Size(672, 62)
        Me.GBText.TabIndex = 17
        Me.GBText.TabStop = False
        Me.GBText.Text = "Text Find"
        '
        'cboFindText
        '
        Me.cboFindText.Location = New System.Drawing.Point(15, 32)
        Me.cboFindText.Name = "cboFindText"
        Me.cboFindText.Size = New System.Drawing.Size(640, 22)
        Me.cboFindText.TabIndex = 10
        '
        'BtnText
        '
        Me.BtnText.BackColor = System.Drawing.Color.RoyalBlue
        Me.BtnText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnText.ForeColor = System.Drawing.Color.White
        Me.BtnText.Location = New System.Drawing.Point(761, 59)
        Me.BtnText.Name = "BtnText"
        Me.BtnText.Size = New System.Drawing.Size(80, 24)
        Me.BtnText.TabIndex = 18
        Me.BtnText.Text = "Text A,B,C..."
        Me.BtnText.UseVisualStyleBackColor = False
        Me.BtnText.Visible = False
        '
        'BtnValue
        '
        Me.BtnValue.BackColor = System.Drawing.Color.RoyalBlue
        Me.BtnValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnValue.ForeColor = System.Drawing.Color.White
        Me.BtnValue.Location = New System.Drawing.Point(762, 59)
        Me.BtnValue.Name = "BtnValue"
        Me.BtnValue.Size = New System.Drawing.Size(80, 24)
        Me.BtnValue.TabIndex = 19
        Me.BtnValue.Text = "Value 0...9"
        Me.BtnValue.UseVisualStyleBackColor = False
        '
        'GBValue
        '
        Me.GBValue.BackColor = System.Drawing.Color.PowderBlue
        Me.GBValue.Controls.Add(Me.cboFields)
        Me.GBValue.Controls.Add(Me.Label6)
        Me.GBValue.Controls.Add(Me.NoUpDwnTo)
        Me.GBValue.Controls.Add(Me.NoUpDwnFrom)
        Me.GBValue.Controls.Add(Me.Label5)
        Me.GBValue.Controls.Add(Me.CboLogic)
        Me.GBValue.Controls.Add(Me.Label4)
        Me.GBValue.Controls.Add(Me.Label3)
        Me.GBValue.Controls.Add(Me.cboValue)
        Me.GBValue.Controls.Add(Me.Label2)
        Me.GBValue.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GBValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBValue.ForeColor = System.Drawing.Color.Black
        Me.GBValue.Location = New System.Drawing.Point(24, 53)
        Me.GBValue.Name = "GBValue"
        Me.GBValue.Size = New System.Drawing.Size(666, 62)
        Me.GBValue.TabIndex = 20
        Me.GBValue.TabStop = False
        Me.GBValue.Text = "Number Value to Find (No Text)"
        Me.GBValue.Visible = False
        '
        'cboFields
        '
        Me.cboFields.Location = New System.Drawing.Point(6, 36)
        Me.cboFields.Name = "cboFields"
        Me.cboFields.Size = New System.Drawing.Size(196, 22)
        Me.cboFields.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightCyan
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(196, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Field  Names"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'NoUpDwnTo
        '
        Me.NoUpDwnTo.Location = New System.Drawing.Point(317, 36)
        Me.NoUpDwnTo.Name = "NoUpDwnTo"
        Me.NoUpDwnTo.Size = New System.Drawing.Size(72, 20)
        Me.NoUpDwnTo.TabIndex = 16
        Me.NoUpDwnTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NoUpDwnFrom
        '
        Me.NoUpDwnFrom.Location = New System.Drawing.Point(219, 36)
        Me.NoUpDwnFrom.Name = "NoUpDwnFrom"
        Me.NoUpDwnFrom.Size = New System.Drawing.Size(88, 20)
        Me.NoUpDwnFrom.TabIndex = 15
        Me.NoUpDwnFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightCyan
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(566, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Logic"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CboLogic
        '
        Me.CboLogic.FormattingEnabled = True
        Me.CboLogic.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.CboLogic.Location = New System.Drawing.Point(566, 32)
        Me.CboLogic.Name = "CboLogic"
        Me.CboLogic.Size = New System.Drawing.Size(83, 22)
        Me.CboLogic.TabIndex = 13
        Me.CboLogic.Text = "="
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightCyan
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(317, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Column To"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightCyan
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(219, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Column From"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboValue
        '
        Me.cboValue.Location = New System.Drawing.Point(402, 34)
        Me.cboValue.Name = "cboValue"
        Me.cboValue.Size = New System.Drawing.Size(151, 22)
        Me.cboValue.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightCyan
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(402, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Type the value to find"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(710, 54)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Minimum = 30
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(45, 62)
        Me.TrackBar1.TabIndex = 21
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Value = 100
        '
        'btnMarkFilter
        '
        Me.btnMarkFilter.BackColor = System.Drawing.Color.AliceBlue
        Me.btnMarkFilter.Enabled = False
        Me.btnMarkFilter.ForeColor = System.Drawing.Color.Black
        Me.btnMarkFilter.Location = New System.Drawing.Point(662, 127)
        Me.btnMarkFilter.Name = "btnMarkFilter"
        Me.btnMarkFilter.Size = New System.Drawing.Size(80, 24)
        Me.btnMarkFilter.TabIndex = 22
        Me.btnMarkFilter.Text = "Mark Filter"
        Me.btnMarkFilter.UseVisualStyleBackColor = False
        '
        'FrmFind
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(854, 157)
        Me.Controls.Add(Me.GBText)
        Me.Controls.Add(Me.btnMarkFilter)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.GBValue)
        Me.Controls.Add(Me.BtnValue)
        Me.Controls.Add(Me.BtnText)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.lblCurrentPos)
        Me.Controls.Add(Me.lblPos)
        Me.Controls.Add(Me.rtbLineData)
        Me.Controls.Add(Me.lblCol)
        Me.Controls.Add(Me.lblRow)
        Me.Controls.Add(Me.lblcolumnnumber)
        Me.Controls.Add(Me.lblrownumber)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblFound)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnFindNext)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(50, 475)
        Me.Name = "FrmFind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Find"
        Me.TopMost = True
        Me.GBText.ResumeLayout(False)
        Me.GBValue.ResumeLayout(False)
        CType(Me.NoUpDwnTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoUpDwnFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GBText As System.Windows.Forms.GroupBox
    Friend WithEvents cboFindText As System.Windows.Forms.ComboBox
    Friend WithEvents BtnText As System.Windows.Forms.Button
    Friend WithEvents BtnValue As System.Windows.Forms.Button
    Friend WithEvents GBValue As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CboLogic As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NoUpDwnTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents NoUpDwnFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents cboFields As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnMarkFilter As System.Windows.Forms.Button
End Class
