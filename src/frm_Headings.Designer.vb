<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Headings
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboData As System.Windows.Forms.ComboBox
    Friend WithEvents cboColHeadings As System.Windows.Forms.ComboBox
    Friend WithEvents cboSecondMain As System.Windows.Forms.ComboBox
    Friend WithEvents cboMain As System.Windows.Forms.ComboBox
    Friend WithEvents cboMainSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboSecondMainSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboColHeadingsSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboDataSize As System.Windows.Forms.ComboBox
    Friend WithEvents ckbMainHeadBold As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSecondHeadBold As System.Windows.Forms.CheckBox
    Friend WithEvents ckbColHeadingsBold As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDataBold As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMainHeadItalics As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSecondHeadItalics As System.Windows.Forms.CheckBox
    Friend WithEvents ckbColHeadingsItalics As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDataItalics As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMainHeadUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSecondHeadUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents ckbColHeadingsUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDataUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMainHeadLeftAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMainHeadCenterAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSecondHeadLeftAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbColHeadingsLeftAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDataLeftAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSecondHeadCenterAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbColHeadingsCenterAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDataCenterAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMainHeadRightAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSecondHeadRightAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbColHeadingsRightAlign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDataRightAlign As System.Windows.Forms.CheckBox
    Friend WithEvents txtMainHeading As System.Windows.Forms.TextBox
    Friend WithEvents txtSecondHeading As System.Windows.Forms.TextBox
    Friend WithEvents lblDisplay2 As System.Windows.Forms.Label
    Friend WithEvents lblDisplay1 As System.Windows.Forms.Label
    Friend WithEvents lblDisplay3 As System.Windows.Forms.Label
    Friend WithEvents lblDisplay4 As System.Windows.Forms.Label
    Friend WithEvents lblDisplay5 As System.Windows.Forms.Label
    Friend WithEvents lblDisplay6 As System.Windows.Forms.Label
    Friend WithEvents lblDisplay7 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Headings))
        Me.txtMainHeading = New System.Windows.Forms.TextBox
        Me.txtSecondHeading = New System.Windows.Forms.TextBox
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.lblDisplay2 = New System.Windows.Forms.Label
        Me.lblDisplay1 = New System.Windows.Forms.Label
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblDisplay3 = New System.Windows.Forms.Label
        Me.lblDisplay4 = New System.Windows.Forms.Label
        Me.lblDisplay5 = New System.Windows.Forms.Label
        Me.lblDisplay6 = New System.Windows.Forms.Label
        Me.lblDisplay7 = New System.Windows.Forms.Label
        Me.cboData = New System.Windows.Forms.ComboBox
        Me.cboColHeadings = New System.Windows.Forms.ComboBox
        Me.cboSecondMain = New System.Windows.Forms.ComboBox
        Me.cboMain = New System.Windows.Forms.ComboBox
        Me.cboMainSize = New System.Windows.Forms.ComboBox
        Me.cboSecondMainSize = New System.Windows.Forms.ComboBox
        Me.cboColHeadingsSize = New System.Windows.Forms.ComboBox
        Me.cboDataSize = New System.Windows.Forms.ComboBox
        Me.ckbMainHeadBold = New System.Windows.Forms.CheckBox
        Me.ckbSecondHeadBold = New System.Windows.Forms.CheckBox
        Me.ckbColHeadingsBold = New System.Windows.Forms.CheckBox
        Me.ckbDataBold = New System.Windows.Forms.CheckBox
        Me.ckbMainHeadItalics = New System.Windows.Forms.CheckBox
        Me.ckbSecondHeadItalics = New System.Windows.Forms.CheckBox
        Me.ckbColHeadingsItalics = New System.Windows.Forms.CheckBox
        Me.ckbDataItalics = New System.Windows.Forms.CheckBox
        Me.ckbMainHeadUnderline = New System.Windows.Forms.CheckBox
        Me.ckbSecondHeadUnderline = New System.Windows.Forms.CheckBox
        Me.ckbColHeadingsUnderline = New System.Windows.Forms.CheckBox
        Me.ckbDataUnderline = New System.Windows.Forms.CheckBox
        Me.ckbMainHeadLeftAlign = New System.Windows.Forms.CheckBox
        Me.ckbMainHeadCenterAlign = New System.Windows.Forms.CheckBox
        Me.ckbMainHeadRightAlign = New System.Windows.Forms.CheckBox
        Me.ckbSecondHeadLeftAlign = New System.Windows.Forms.CheckBox
        Me.ckbColHeadingsLeftAlign = New System.Windows.Forms.CheckBox
        Me.ckbDataLeftAlign = New System.Windows.Forms.CheckBox
        Me.ckbSecondHeadCenterAlign = New System.Windows.Forms.CheckBox
        Me.ckbColHeadingsCenterAlign = New System.Windows.Forms.CheckBox
        Me.ckbDataCenterAlign = New System.Windows.Forms.CheckBox
        Me.ckbSecondHeadRightAlign = New System.Windows.Forms.CheckBox
        Me.ckbColHeadingsRightAlign = New System.Windows.Forms.CheckBox
        Me.ckbDataRightAlign = New System.Windows.Forms.CheckBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtMainHeading
        '
        Me.txtMainHeading.Location = New System.Drawing.Point(24, 48)
        Me.txtMainHeading.Name = "txtMainHeading"
        Me.txtMainHeading.Size = New System.Drawing.Size(480, 20)
        Me.txtMainHeading.TabIndex = 0
        Me.txtMainHeading.Text = "Type your Main Heading Here"
        '
        'txtSecondHeading
        '
        Me.txtSecondHeading.Location = New System.Drawing.Point(24, 88)
        Me.txtSecondHeading.Name = "txtSecondHeading"
        Me.txtSecondHeading.Size = New System.Drawing.Size(480, 20)
        Me.txtSecondHeading.TabIndex = 1
        Me.txtSecondHeading.Text = "Type your Second Heading Here"
        '
        'lblDisplay2
        '
        Me.lblDisplay2.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDisplay2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplay2.Location = New System.Drawing.Point(24, 72)
        Me.lblDisplay2.Name = "lblDisplay2"
        Me.lblDisplay2.Size = New System.Drawing.Size(480, 16)
        Me.lblDisplay2.TabIndex = 7
        Me.lblDisplay2.Text = "Second Heading"
        Me.lblDisplay2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplay1
        '
        Me.lblDisplay1.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDisplay1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplay1.Location = New System.Drawing.Point(24, 32)
        Me.lblDisplay1.Name = "lblDisplay1"
        Me.lblDisplay1.Size = New System.Drawing.Size(480, 16)
        Me.lblDisplay1.TabIndex = 8
        Me.lblDisplay1.Text = "Main Heading "
        Me.lblDisplay1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.Color.Olive
        Me.btnAccept.Location = New System.Drawing.Point(408, 264)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(96, 24)
        Me.btnAccept.TabIndex = 9
        Me.btnAccept.Text = "Accept"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Olive
        Me.btnCancel.Location = New System.Drawing.Point(304, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'lblDisplay3
        '
        Me.lblDisplay3.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDisplay3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplay3.Location = New System.Drawing.Point(24, 144)
        Me.lblDisplay3.Name = "lblDisplay3"
        Me.lblDisplay3.Size = New System.Drawing.Size(480, 16)
        Me.lblDisplay3.TabIndex = 11
        Me.lblDisplay3.Text = "Font Style"
        Me.lblDisplay3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplay4
        '
        Me.lblDisplay4.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDisplay4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplay4.Location = New System.Drawing.Point(24, 160)
        Me.lblDisplay4.Name = "lblDisplay4"
        Me.lblDisplay4.Size = New System.Drawing.Size(104, 22)
        Me.lblDisplay4.TabIndex = 12
        Me.lblDisplay4.Text = "Main Heading"
        Me.lblDisplay4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplay5
        '
        Me.lblDisplay5.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDisplay5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplay5.Location = New System.Drawing.Point(24, 184)
        Me.lblDisplay5.Name = "lblDisplay5"
        Me.lblDisplay5.Size = New System.Drawing.Size(104, 22)
        Me.lblDisplay5.TabIndex = 13
        Me.lblDisplay5.Text = "Second Heading"
        Me.lblDisplay5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplay6
        '
        Me.lblDisplay6.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDisplay6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplay6.Location = New System.Drawing.Point(24, 208)
        Me.lblDisplay6.Name = "lblDisplay6"
        Me.lblDisplay6.Size = New System.Drawing.Size(104, 22)
        Me.lblDisplay6.TabIndex = 14
        Me.lblDisplay6.Text = "Column Headings"
        Me.lblDisplay6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplay7
        '
        Me.lblDisplay7.BackColor = System.Drawing.Color.PeachPuff
        Me.lblDisplay7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplay7.Location = New System.Drawing.Point(24, 232)
        Me.lblDisplay7.Name = "lblDisplay7"
        Me.lblDisplay7.Size = New System.Drawing.Size(104, 22)
        Me.lblDisplay7.TabIndex = 15
        Me.lblDisplay7.Text = "Data"
        Me.lblDisplay7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboData
        '
        Me.cboData.Location = New System.Drawing.Point(128, 232)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(152, 22)
        Me.cboData.TabIndex = 16
        Me.cboData.Text = "Arial"
        '
        'cboColHeadings
        '
        Me.cboColHeadings.Location = New System.Drawing.Point(128, 208)
        Me.cboColHeadings.Name = "cboColHeadings"
        Me.cboColHeadings.Size = New System.Drawing.Size(152, 22)
        Me.cboColHeadings.TabIndex = 17
        Me.cboColHeadings.Text = "Arial"
        '
        'cboSecondMain
        '
        Me.cboSecondMain.Location = New System.Drawing.Point(128, 184)
        Me.cboSecondMain.Name = "cboSecondMain"
        Me.cboSecondMain.Size = New System.Drawing.Size(152, 22)
        Me.cboSecondMain.TabIndex = 18
        Me.cboSecondMain.Text = "Arial"
        '
        'cboMain
        '
        Me.cboMain.Location = New System.Drawing.Point(128, 160)
        Me.cboMain.Name = "cboMain"
        Me.cboMain.Size = New System.Drawing.Size(152, 22)
        Me.cboMain.TabIndex = 19
        Me.cboMain.Text = "Arial"
        '
        'cboMainSize
        '
        Me.cboMainSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.cboMainSize.Location = New System.Drawing.Point(288, 160)
        Me.cboMainSize.Name = "cboMainSize"
        Me.cboMainSize.Size = New System.Drawing.Size(48, 22)
        Me.cboMainSize.TabIndex = 33
        Me.cboMainSize.Text = "8"
        '
        'cboSecondMainSize
        '
        Me.cboSecondMainSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.cboSecondMainSize.Location = New System.Drawing.Point(288, 184)
        Me.cboSecondMainSize.Name = "cboSecondMainSize"
        Me.cboSecondMainSize.Size = New System.Drawing.Size(48, 22)
        Me.cboSecondMainSize.TabIndex = 34
        Me.cboSecondMainSize.Text = "8"
        '
        'cboColHeadingsSize
        '
        Me.cboColHeadingsSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.cboColHeadingsSize.Location = New System.Drawing.Point(288, 208)
        Me.cboColHeadingsSize.Name = "cboColHeadingsSize"
        Me.cboColHeadingsSize.Size = New System.Drawing.Size(48, 22)
        Me.cboColHeadingsSize.TabIndex = 35
        Me.cboColHeadingsSize.Text = "8"
        '
        'cboDataSize
        '
        Me.cboDataSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.cboDataSize.Location = New System.Drawing.Point(288, 232)
        Me.cboDataSize.Name = "cboDataSize"
        Me.cboDataSize.Size = New System.Drawing.Size(48, 22)
        Me.cboDataSize.TabIndex = 36
        Me.cboDataSize.Text = "8"
        '
        'ckbMainHeadBold
        '
        Me.ckbMainHeadBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbMainHeadBold.BackColor = System.Drawing.Color.White
        Me.ckbMainHeadBold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMainHeadBold.Location = New System.Drawing.Point(352, 160)
        Me.ckbMainHeadBold.Name = "ckbMainHeadBold"
        Me.ckbMainHeadBold.Size = New System.Drawing.Size(24, 22)
        Me.ckbMainHeadBold.TabIndex = 37
        Me.ckbMainHeadBold.Text = "B"
        Me.ckbMainHeadBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbSecondHeadBold
        '
        Me.ckbSecondHeadBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbSecondHeadBold.BackColor = System.Drawing.Color.White
        Me.ckbSecondHeadBold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSecondHeadBold.Location = New System.Drawing.Point(352, 184)
        Me.ckbSecondHeadBold.Name = "ckbSecondHeadBold"
        Me.ckbSecondHeadBold.Size = New System.Drawing.Size(24, 22)
        Me.ckbSecondHeadBold.TabIndex = 38
        Me.ckbSecondHeadBold.Text = "B"
        Me.ckbSecondHeadBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbColHeadingsBold
        '
        Me.ckbColHeadingsBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbColHeadingsBold.BackColor = System.Drawing.Color.White
        Me.ckbColHeadingsBold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbColHeadingsBold.Location = New System.Drawing.Point(352, 208)
        Me.ckbColHeadingsBold.Name = "ckbColHeadingsBold"
        Me.ckbColHeadingsBold.Size = New System.Drawing.Size(24, 22)
        Me.ckbColHeadingsBold.TabIndex = 39
        Me.ckbColHeadingsBold.Text = "B"
        Me.ckbColHeadingsBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbDataBold
        '
        Me.ckbDataBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbDataBold.BackColor = System.Drawing.Color.White
        Me.ckbDataBold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDataBold.Location = New System.Drawing.Point(352, 232)
        Me.ckbDataBold.Name = "ckbDataBold"
        Me.ckbDataBold.Size = New System.Drawing.Size(24, 22)
        Me.ckbDataBold.TabIndex = 40
        Me.ckbDataBold.Text = "B"
        Me.ckbDataBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbMainHeadItalics
        '
        Me.ckbMainHeadItalics.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbMainHeadItalics.BackColor = System.Drawing.Color.White
        Me.ckbMainHeadItalics.Font = New System.Drawing.Font("Georgia", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMainHeadItalics.Location = New System.Drawing.Point(376, 160)
        Me.ckbMainHeadItalics.Name = "ckbMainHeadItalics"
        Me.ckbMainHeadItalics.Size = New System.Drawing.Size(24, 22)
        Me.ckbMainHeadItalics.TabIndex = 41
        Me.ckbMainHeadItalics.Text = "I"
        Me.ckbMainHeadItalics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbSecondHeadItalics
        '
        Me.ckbSecondHeadItalics.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbSecondHeadItalics.BackColor = System.Drawing.Color.White
        Me.ckbSecondHeadItalics.Font = New System.Drawing.Font("Georgia", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSecondHeadItalics.Location = New System.Drawing.Point(376, 184)
        Me.ckbSecondHeadItalics.Name = "ckbSecondHeadItalics"
        Me.ckbSecondHeadItalics.Size = New System.Drawing.Size(24, 22)
        Me.ckbSecondHeadItalics.TabIndex = 42
        Me.ckbSecondHeadItalics.Text = "I"
        Me.ckbSecondHeadItalics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbColHeadingsItalics
        '
        Me.ckbColHeadingsItalics.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbColHeadingsItalics.BackColor = System.Drawing.Color.White
        Me.ckbColHeadingsItalics.Font = New System.Drawing.Font("Georgia", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbColHeadingsItalics.Location = New System.Drawing.Point(376, 208)
        Me.ckbColHeadingsItalics.Name = "ckbColHeadingsItalics"
        Me.ckbColHeadingsItalics.Size = New System.Drawing.Size(24, 22)
        Me.ckbColHeadingsItalics.TabIndex = 43
        Me.ckbColHeadingsItalics.Text = "I"
        Me.ckbColHeadingsItalics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbDataItalics
        '
        Me.ckbDataItalics.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbDataItalics.BackColor = System.Drawing.Color.White
        Me.ckbDataItalics.Font = New System.Drawing.Font("Georgia", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDataItalics.Location = New System.Drawing.Point(376, 232)
        Me.ckbDataItalics.Name = "ckbDataItalics"
        Me.ckbDataItalics.Size = New System.Drawing.Size(24, 22)
        Me.ckbDataItalics.TabIndex = 44
        Me.ckbDataItalics.Text = "I"
        Me.ckbDataItalics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbMainHeadUnderline
        '
        Me.ckbMainHeadUnderline.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbMainHeadUnderline.BackColor = System.Drawing.Color.White
        Me.ckbMainHeadUnderline.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMainHeadUnderline.Location = New System.Drawing.Point(400, 160)
        Me.ckbMainHeadUnderline.Name = "ckbMainHeadUnderline"
        Me.ckbMainHeadUnderline.Size = New System.Drawing.Size(24, 22)
        Me.ckbMainHeadUnderline.TabIndex = 45
        Me.ckbMainHeadUnderline.Text = "U"
        Me.ckbMainHeadUnderline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbSecondHeadUnderline
        '
        Me.ckbSecondHeadUnderline.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbSecondHeadUnderline.BackColor = System.Drawing.Color.White
        Me.ckbSecondHeadUnderline.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSecondHeadUnderline.Location = New System.Drawing.Point(400, 184)
        Me.ckbSecondHeadUnderline.Name = "ckbSecondHeadUnderline"
        Me.ckbSecondHeadUnderline.Size = New System.Drawing.Size(24, 22)
        Me.ckbSecondHeadUnderline.TabIndex = 46
        Me.ckbSecondHeadUnderline.Text = "U"
        Me.ckbSecondHeadUnderline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbColHeadingsUnderline
        '
        Me.ckbColHeadingsUnderline.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbColHeadingsUnderline.BackColor = System.Drawing.Color.White
        Me.ckbColHeadingsUnderline.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbColHeadingsUnderline.Location = New System.Drawing.Point(400, 208)
        Me.ckbColHeadingsUnderline.Name = "ckbColHeadingsUnderline"
        Me.ckbColHeadingsUnderline.Size = New System.Drawing.Size(24, 22)
        Me.ckbColHeadingsUnderline.TabIndex = 47
        Me.ckbColHeadingsUnderline.Text = "U"
        Me.ckbColHeadingsUnderline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbDataUnderline
        '
        Me.ckbDataUnderline.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbDataUnderline.BackColor = System.Drawing.Color.White
        Me.ckbDataUnderline.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDataUnderline.Location = New System.Drawing.Point(400, 232)
        Me.ckbDataUnderline.Name = "ckbDataUnderline"
        Me.ckbDataUnderline.Size = New System.Drawing.Size(24, 22)
        Me.ckbDataUnderline.TabIndex = 48
        Me.ckbDataUnderline.Text = "U"
        Me.ckbDataUnderline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbMainHeadLeftAlign
        '
        Me.ckbMainHeadLeftAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbMainHeadLeftAlign.BackColor = System.Drawing.Color.White
        Me.ckbMainHeadLeftAlign.BackgroundImage = CType(resources.GetObject("ckbMainHeadLeftAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbMainHeadLeftAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMainHeadLeftAlign.Location = New System.Drawing.Point(432, 160)
        Me.ckbMainHeadLeftAlign.Name = "ckbMainHeadLeftAlign"
        Me.ckbMainHeadLeftAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbMainHeadLeftAlign.TabIndex = 49
        Me.ckbMainHeadLeftAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbMainHeadCenterAlign
        '
        Me.ckbMainHeadCenterAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbMainHeadCenterAlign.BackColor = System.Drawing.Color.White
        Me.ckbMainHeadCenterAlign.BackgroundImage = CType(resources.GetObject("ckbMainHeadCenterAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbMainHeadCenterAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMainHeadCenterAlign.Location = New System.Drawing.Point(456, 160)
        Me.ckbMainHeadCenterAlign.Name = "ckbMainHeadCenterAlign"
        Me.ckbMainHeadCenterAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbMainHeadCenterAlign.TabIndex = 50
        Me.ckbMainHeadCenterAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbMainHeadRightAlign
        '
        Me.ckbMainHeadRightAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbMainHeadRightAlign.BackColor = System.Drawing.Color.White
        Me.ckbMainHeadRightAlign.BackgroundImage = CType(resources.GetObject("ckbMainHeadRightAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbMainHeadRightAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMainHeadRightAlign.Location = New System.Drawing.Point(480, 160)
        Me.ckbMainHeadRightAlign.Name = "ckbMainHeadRightAlign"
        Me.ckbMainHeadRightAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbMainHeadRightAlign.TabIndex = 51
        Me.ckbMainHeadRightAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbSecondHeadLeftAlign
        '
        Me.ckbSecondHeadLeftAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbSecondHeadLeftAlign.BackColor = System.Drawing.Color.White
        Me.ckbSecondHeadLeftAlign.BackgroundImage = CType(resources.GetObject("ckbSecondHeadLeftAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbSecondHeadLeftAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSecondHeadLeftAlign.Location = New System.Drawing.Point(432, 184)
        Me.ckbSecondHeadLeftAlign.Name = "ckbSecondHeadLeftAlign"
        Me.ckbSecondHeadLeftAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbSecondHeadLeftAlign.TabIndex = 52
        Me.ckbSecondHeadLeftAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbColHeadingsLeftAlign
        '
        Me.ckbColHeadingsLeftAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbColHeadingsLeftAlign.BackColor = System.Drawing.Color.White
        Me.ckbColHeadingsLeftAlign.BackgroundImage = CType(resources.GetObject("ckbColHeadingsLeftAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbColHeadingsLeftAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbColHeadingsLeftAlign.Location = New System.Drawing.Point(432, 208)
        Me.ckbColHeadingsLeftAlign.Name = "ckbColHeadingsLeftAlign"
        Me.ckbColHeadingsLeftAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbColHeadingsLeftAlign.TabIndex = 53
        Me.ckbColHeadingsLeftAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbDataLeftAlign
        '
        Me.ckbDataLeftAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbDataLeftAlign.BackColor = System.Drawing.Color.White
        Me.ckbDataLeftAlign.BackgroundImage = CType(resources.GetObject("ckbDataLeftAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbDataLeftAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDataLeftAlign.Location = New System.Drawing.Point(432, 232)
        Me.ckbDataLeftAlign.Name = "ckbDataLeftAlign"
        Me.ckbDataLeftAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbDataLeftAlign.TabIndex = 54
        Me.ckbDataLeftAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbSecondHeadCenterAlign
        '
        Me.ckbSecondHeadCenterAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbSecondHeadCenterAlign.BackColor = System.Drawing.Color.White
        Me.ckbSecondHeadCenterAlign.BackgroundImage = CType(resources.GetObject("ckbSecondHeadCenterAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbSecondHeadCenterAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSecondHeadCenterAlign.Location = New System.Drawing.Point(456, 184)
        Me.ckbSecondHeadCenterAlign.Name = "ckbSecondHeadCenterAlign"
        Me.ckbSecondHeadCenterAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbSecondHeadCenterAlign.TabIndex = 55
        Me.ckbSecondHeadCenterAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbColHeadingsCenterAlign
        '
        Me.ckbColHeadingsCenterAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbColHeadingsCenterAlign.BackColor = System.Drawing.Color.White
        Me.ckbColHeadingsCenterAlign.BackgroundImage = CType(resources.GetObject("ckbColHeadingsCenterAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbColHeadingsCenterAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbColHeadingsCenterAlign.Location = New System.Drawing.Point(456, 208)
        Me.ckbColHeadingsCenterAlign.Name = "ckbColHeadingsCenterAlign"
        Me.ckbColHeadingsCenterAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbColHeadingsCenterAlign.TabIndex = 56
        Me.ckbColHeadingsCenterAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbDataCenterAlign
        '
        Me.ckbDataCenterAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbDataCenterAlign.BackColor = System.Drawing.Color.White
        Me.ckbDataCenterAlign.BackgroundImage = CType(resources.GetObject("ckbDataCenterAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbDataCenterAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDataCenterAlign.Location = New System.Drawing.Point(456, 232)
        Me.ckbDataCenterAlign.Name = "ckbDataCenterAlign"
        Me.ckbDataCenterAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbDataCenterAlign.TabIndex = 57
        Me.ckbDataCenterAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbSecondHeadRightAlign
        '
        Me.ckbSecondHeadRightAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbSecondHeadRightAlign.BackColor = System.Drawing.Color.White
        Me.ckbSecondHeadRightAlign.BackgroundImage = CType(resources.GetObject("ckbSecondHeadRightAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbSecondHeadRightAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSecondHeadRightAlign.Location = New System.Drawing.Point(480, 184)
        Me.ckbSecondHeadRightAlign.Name = "ckbSecondHeadRightAlign"
        Me.ckbSecondHeadRightAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbSecondHeadRightAlign.TabIndex = 58
        Me.ckbSecondHeadRightAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbColHeadingsRightAlign
        '
        Me.ckbColHeadingsRightAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbColHeadingsRightAlign.BackColor = System.Drawing.Color.White
        Me.ckbColHeadingsRightAlign.BackgroundImage = CType(resources.GetObject("ckbColHeadingsRightAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbColHeadingsRightAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbColHeadingsRightAlign.Location = New System.Drawing.Point(480, 208)
        Me.ckbColHeadingsRightAlign.Name = "ckbColHeadingsRightAlign"
        Me.ckbColHeadingsRightAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbColHeadingsRightAlign.TabIndex = 59
        Me.ckbColHeadingsRightAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbDataRightAlign
        '
        Me.ckbDataRightAlign.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckbDataRightAlign.BackColor = System.Drawing.Color.White
        Me.ckbDataRightAlign.BackgroundImage = CType(resources.GetObject("ckbDataRightAlign.BackgroundImage"), System.Drawing.Image)
        Me.ckbDataRightAlign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDataRightAlign.Location = New System.Drawing.Point(480, 232)
        Me.ckbDataRightAlign.Name = "ckbDataRightAlign"
        Me.ckbDataRightAlign.Size = New System.Drawing.Size(24, 22)
        Me.ckbDataRightAlign.TabIndex = 60
        Me.ckbDataRightAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReset
        '
        Me.btnReset.BackColor = System.Drawing.Color.Olive
        Me.btnReset.Location = New System.Drawing.Point(200, 264)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(96, 24)
        Me.btnReset.TabIndex = 61
        Me.btnReset.Text = "Reset Values"
        '
        'frm_Headings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.ClientSize = New System.Drawing.Size(528, 301)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.ckbDataRightAlign)
        Me.Controls.Add(Me.ckbColHeadingsRightAlign)
        Me.Controls.Add(Me.ckbSecondHeadRightAlign)
        Me.Controls.Add(Me.ckbDataCenterAlign)
        Me.Controls.Add(Me.ckbColHeadingsCenterAlign)
        Me.Controls.Add(Me.ckbSecondHeadCenterAlign)
        Me.Controls.Add(Me.ckbDataLeftAlign)
        Me.Controls.Add(Me.ckbColHeadingsLeftAlign)
        Me.Controls.Add(Me.ckbSecondHeadLeftAlign)
        Me.Controls.Add(Me.ckbMainHeadRightAlign)
        Me.Controls.Add(Me.ckbMainHeadCenterAlign)
        Me.Controls.Add(Me.ckbMainHeadLeftAlign)
        Me.Controls.Add(Me.ckbDataUnderline)
        Me.Controls.Add(Me.ckbColHeadingsUnderline)
        Me.Controls.Add(Me.ckbSecondHeadUnderline)
        Me.Controls.Add(Me.ckbMainHeadUnderline)
        Me.Controls.Add(Me.ckbDataItalics)
        Me.Controls.Add(Me.ckbColHeadingsItalics)
        Me.Controls.Add(Me.ckbSecondHeadItalics)
        Me.Controls.Add(Me.ckbMainHeadItalics)
        Me.Controls.Add(Me.ckbDataBold)
        Me.Controls.Add(Me.ckbColHeadingsBold)
        Me.Controls.Add(Me.ckbSecondHeadBold)
        Me.Controls.Add(Me.ckbMainHeadBold)
        Me.Controls.Add(Me.cboDataSize)
        Me.Controls.Add(Me.cboColHeadingsSize)
        Me.Controls.Add(Me.cboSecondMainSize)
        Me.Controls.Add(Me.cboMainSize)
        Me.Controls.Add(Me.cboMain)
        Me.Controls.Add(Me.cboSecondMain)
        Me.Controls.Add(Me.cboColHeadings)
        Me.Controls.Add(Me.cboData)
        Me.Controls.Add(Me.lblDisplay7)
        Me.Controls.Add(Me.lblDisplay6)
        Me.Controls.Add(Me.lblDisplay5)
        Me.Controls.Add(Me.lblDisplay4)
        Me.Controls.Add(Me.lblDisplay3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.lblDisplay1)
        Me.Controls.Add(Me.lblDisplay2)
        Me.Controls.Add(Me.txtSecondHeading)
        Me.Controls.Add(Me.txtMainHeading)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Headings"
        Me.Text = "Main Heading Setup"
        Me.ResumeLayout(False)

    End Sub
End Class
