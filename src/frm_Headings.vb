''' <summary>
''' Dialog that edits the heading texts and the per-part font, size, style and alignment stored on
''' g_clsExcel. Four parts are edited: main heading, second heading, column headings and data.
''' Nothing reaches g_clsExcel until Accept; Cancel and closing the window leave it untouched.
''' </summary>
Public Class frm_Headings
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True only while the form loads. Every CheckedChanged handler does nothing while it is set.
    ''' </summary>
    Private TurnOff As Boolean
    ''' <summary>
    ''' Holds one entry per installed font family. It is sized in Load from FontFamily.Families,
    ''' with indexes 0 to Length - 1.
    ''' </summary>
    Private Fontnames() As String
    ''' <summary>
    ''' Loaded when the form is constructed, before Load runs. The name is joined straight onto
    ''' IPR_GIFS, so that path must already end with a directory separator. A missing or unreadable
    ''' file makes the Bitmap constructor throw, and the form cannot be created.
    ''' </summary>
    Private NegativeCenterDrawing As New Bitmap(g_clsAppInfo.IPR_GIFS & "CenterNegative.gif")
    ''' <summary>
    ''' Each alignment has a pair of images: the Negative one marks the checked button and the plain
    ''' one marks an unchecked button. These six Bitmap instances are shared by all twelve alignment
    ''' buttons across the four parts. Load and the handlers only change which instance a button's
    ''' BackgroundImage points to. All six load from the same folder as NegativeCenterDrawing, so
    ''' the same separator and missing-file rules apply to each.
    ''' </summary>
    Private CenterDrawing As New Bitmap(g_clsAppInfo.IPR_GIFS & "Center.gif")
    Private NegativeLeftDrawing As New Bitmap(g_clsAppInfo.IPR_GIFS & "LeftNegative.gif")
    Private LeftDrawing As New Bitmap(g_clsAppInfo.IPR_GIFS & "Left.gif")
    Private NegativeRightDrawing As New Bitmap(g_clsAppInfo.IPR_GIFS & "RightNegative.gif")
    Private RightDrawing As New Bitmap(g_clsAppInfo.IPR_GIFS & "Right.gif")
    Private Sub btnSetFont1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FontDialog1.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Runs in four stages: fill the font-name lists, copy the stored texts, names and sizes into
    ''' the controls, set every style and alignment check state from the shared arrays, then give
    ''' each toggle its pressed or plain look. The looks must come after the check states because
    ''' they are chosen by reading CheckState, not the stored arrays. Moving a look block above the
    ''' state it reads would style the button from its designer state instead of the stored one.
    ''' </summary>
    Private Sub frm_Headings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stops every CheckedChanged handler from acting while the stored settings are copied into
        ' the controls. Each assignment below would otherwise restyle buttons and uncheck sibling
        ' alignment buttons partway through loading. This flag must stay True until all control
        ' states and looks have been set.
        TurnOff = True
        ' ReDim takes an upper bound, so Length - 1 gives exactly Length slots. With 3 families
        ' the array holds indexes 0, 1 and 2. With no families the bound is -1, which makes an
        ' empty array: the loop body never runs and the combos get no installed names.
        ReDim Fontnames(FontFamily.Families.Length - 1)
        For i As Integer = 0 To FontFamily.Families.Length - 1
            ' Slot i receives the name of family i, so the combos list names in the order
            ' FontFamily.Families returns them.
            Fontnames(i) = FontFamily.Families(i).Name
        Next

        ' The same installed family list goes into all four font combos. The combo text is free to
        ' edit, so a name not in this list can still be typed and is stored as typed.
        cboMain.Items.AddRange(Fontnames)
        ' AddRange appends after any items a combo already holds, so each of the four lists ends
        ' with the same installed names in the same order.
        cboSecondMain.Items.AddRange(Fontnames)
        cboColHeadings.Items.AddRange(Fontnames)
        cboData.Items.AddRange(Fontnames)
        
        ' These overwrite the designer's placeholder text with the stored values, so the designer
        ' defaults show only if the stored values equal them.
        txtMainHeading.Text = g_clsExcel.MainTextHeading
        ' A stored empty string leaves the box empty rather than showing the designer text.
        txtSecondHeading.Text = g_clsExcel.SecondTextHeading

        ' The shared settings arrays are used from index 1 to 4 in this order: main heading,
        ' second heading, column headings, data. Index 0 is never read or written by this form.
        ' The same order holds for FontSizes, FontBold, FontItalics, FontUnderline and
        ' FontAlingment.
        cboMain.Text = g_clsExcel.FontNames(1)
        ' The text need not match a list item. When it does not, no item is selected and the combo
        ' simply shows the stored name.
        cboSecondMain.Text = g_clsExcel.FontNames(2)
        cboColHeadings.Text = g_clsExcel.FontNames(3)
        cboData.Text = g_clsExcel.FontNames(4)

        ' Str puts a leading space in front of non-negative numbers: Str(12) gives " 12", not
        ' "12". CInt in btnAccept_Click accepts that space when the value is read back.
        cboMainSize.Text = Str(g_clsExcel.FontSizes(1))
        ' A negative stored size gets no leading space: Str(-3) gives "-3". Both forms are read
        ' back by CInt when Accept runs.
        cboSecondMainSize.Text = Str(g_clsExcel.FontSizes(2))
        cboColHeadingsSize.Text = Str(g_clsExcel.FontSizes(3))
        cboDataSize.Text = Str(g_clsExcel.FontSizes(4))

        ' Each If/Else copies a Boolean onto Checked. Changing Checked raises CheckedChanged only
        ' when the value actually differs, and with TurnOff True those handlers return at once.
        ' The button therefore keeps its designer font and colours until the style passes further
        ' down set them.
        If g_clsExcel.FontBold(1) = True Then
            ckbMainHeadBold.Checked = True
        Else
            ckbMainHeadBold.Checked = False
        End If
        If g_clsExcel.FontBold(2) = True Then
            ckbSecondHeadBold.Checked = True
        Else
            ckbSecondHeadBold.Checked = False
        End If
        If g_clsExcel.FontBold(3) = True Then
            ckbColHeadingsBold.Checked = True
        Else
            ckbColHeadingsBold.Checked = False
        End If
        If g_clsExcel.FontBold(4) = True Then
            ckbDataBold.Checked = True
        Else
            ckbDataBold.Checked = False
        End If

        ' Italic flags follow the same pattern: slot n of FontItalics drives the italic toggle of
        ' part n, and no button is restyled yet.
        If g_clsExcel.FontItalics(1) = True Then
            ckbMainHeadItalics.Checked = True
        Else
            ckbMainHeadItalics.Checked = False
        End If
        If g_clsExcel.FontItalics(2) = True Then
            ckbSecondHeadItalics.Checked = True
        Else
            ckbSecondHeadItalics.Checked = False
        End If
        If g_clsExcel.FontItalics(3) = True Then
            ckbColHeadingsItalics.Checked = True
        Else
            ckbColHeadingsItalics.Checked = False
        End If
        If g_clsExcel.FontItalics(4) = True Then
            ckbDataItalics.Checked = True
        Else
            ckbDataItalics.Checked = False
        End If

        ' Underline flags use the same slot order. As with bold and italic, only the check states
        ' are set here.
        If g_clsExcel.FontUnderline(1) = True Then
            ckbMainHeadUnderline.Checked = True
        Else
            ckbMainHeadUnderline.Checked = False
        End If
        If g_clsExcel.FontUnderline(2) = True Then
            ckbSecondHeadUnderline.Checked = True
        Else
            ckbSecondHeadUnderline.Checked = False
        End If
        If g_clsExcel.FontUnderline(3) = True Then
            ckbColHeadingsUnderline.Checked = True
        Else
            ckbColHeadingsUnderline.Checked = False
        End If
        If g_clsExcel.FontUnderline(4) = True Then
            ckbDataUnderline.Checked = True
        Else
            ckbDataUnderline.Checked = False
        End If

        ' The alignment codes are 1 left, 2 center and 3 right. Each of the three buttons is set
        ' independently from the same value, so exactly one is checked for 1 to 3. Any other code
        ' leaves all three unchecked.
        If g_clsExcel.FontAlingment(1) = 1 Then
            ' Worked case for the main heading with a stored code of 2: this test fails and Left
            ' is set unchecked, the next test checks Center, and the third leaves Right unchecked.
            ckbMainHeadLeftAlign.Checked = True
        Else
            ckbMainHeadLeftAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(1) = 2 Then
            ckbMainHeadCenterAlign.Checked = True
        Else
            ckbMainHeadCenterAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(1) = 3 Then
            ckbMainHeadRightAlign.Checked = True
        Else
            ckbMainHeadRightAlign.Checked = False
        End If

        ' The three tests read the same value and do not depend on each other, so their order does
        ' not matter. Swapping them still checks the same single button.
        If g_clsExcel.FontAlingment(2) = 1 Then
            ckbSecondHeadLeftAlign.Checked = True
        Else
            ckbSecondHeadLeftAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(2) = 2 Then
            ckbSecondHeadCenterAlign.Checked = True
        Else
            ckbSecondHeadCenterAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(2) = 3 Then
            ckbSecondHeadRightAlign.Checked = True
        Else
            ckbSecondHeadRightAlign.Checked = False
        End If

        ' Column headings read slot 3 with the same three tests.
        If g_clsExcel.FontAlingment(3) = 1 Then
            ckbColHeadingsLeftAlign.Checked = True
        Else
            ckbColHeadingsLeftAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(3) = 2 Then
            ckbColHeadingsCenterAlign.Checked = True
        Else
            ckbColHeadingsCenterAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(3) = 3 Then
            ckbColHeadingsRightAlign.Checked = True
        Else
            ckbColHeadingsRightAlign.Checked = False
        End If

        ' Data reads slot 4. This is the last value Load takes from g_clsExcel; everything after
        ' this point reads only the controls.
        If g_clsExcel.FontAlingment(4) = 1 Then
            ckbDataLeftAlign.Checked = True
        Else
            ckbDataLeftAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(4) = 2 Then
            ckbDataCenterAlign.Checked = True
        Else
            ckbDataCenterAlign.Checked = False
        End If
        If g_clsExcel.FontAlingment(4) = 3 Then
            ckbDataRightAlign.Checked = True
        Else
            ckbDataRightAlign.Checked = False
        End If

        ' These four fonts are created once and shared by every style toggle that Load restyles,
        ' so several buttons can hold the same Font instance. The italic font is Georgia, while
        ' the regular, bold and underline fonts are Arial.
        Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
        Dim FontBold As New Font("Arial", 8.25, FontStyle.Bold)
        Dim FontItalic As New Font("Georgia", 8.25, FontStyle.Italic)
        Dim FontUnderline As New Font("Arial", 8.25, FontStyle.Underline)
        ' A checked style button takes the form's background colour with white text, so it reads
        ' as pressed. An unchecked one is white with black text. The handlers below apply the same
        ' two looks on each toggle.
        If ckbMainHeadBold.CheckState = CheckState.Checked Then
            ckbMainHeadBold.Font = FontBold
            ckbMainHeadBold.BackColor = Me.BackColor
            ckbMainHeadBold.ForeColor = Color.White
        Else
            ckbMainHeadBold.Font = FontRegular
            ckbMainHeadBold.BackColor = Color.White
            ckbMainHeadBold.ForeColor = Color.Black
        End If
        If ckbSecondHeadBold.CheckState = CheckState.Checked Then
            ckbSecondHeadBold.Font = FontBold
            ckbSecondHeadBold.BackColor = Me.BackColor
            ckbSecondHeadBold.ForeColor = Color.White
        Else
            ckbSecondHeadBold.Font = FontRegular
            ckbSecondHeadBold.BackColor = Color.White
            ckbSecondHeadBold.ForeColor = Color.Black
        End If
        If ckbColHeadingsBold.CheckState = CheckState.Checked Then
            ckbColHeadingsBold.Font = FontBold
            ckbColHeadingsBold.BackColor = Me.BackColor
            ckbColHeadingsBold.ForeColor = Color.White
        Else
            ckbColHeadingsBold.Font = FontRegular
            ckbColHeadingsBold.BackColor = Color.White
            ckbColHeadingsBold.ForeColor = Color.Black
        End If
        If ckbDataBold.CheckState = CheckState.Checked Then
            ckbDataBold.Font = FontBold
            ckbDataBold.BackColor = Me.BackColor
            ckbDataBold.ForeColor = Color.White
        Else
            ckbDataBold.Font = FontRegular
            ckbDataBold.BackColor = Color.White
            ckbDataBold.ForeColor = Color.Black
        End If
        ' A checked italic toggle gets the Georgia italic font. An unchecked one gets FontRegular,
        ' which is Arial, whereas the italic handlers use Georgia regular for the unchecked look.
        If ckbMainHeadItalics.CheckState = CheckState.Checked Then
            ckbMainHeadItalics.Font = FontItalic
            ckbMainHeadItalics.BackColor = Me.BackColor
            ckbMainHeadItalics.ForeColor = Color.White
        Else
            ckbMainHeadItalics.Font = FontRegular
            ckbMainHeadItalics.BackColor = Color.White
            ckbMainHeadItalics.ForeColor = Color.Black
        End If
        If ckbSecondHeadItalics.CheckState = CheckState.Checked Then
            ckbSecondHeadItalics.Font = FontItalic
            ckbSecondHeadItalics.BackColor = Me.BackColor
            ckbSecondHeadItalics.ForeColor = Color.White
        Else
            ckbSecondHeadItalics.Font = FontRegular
            ckbSecondHeadItalics.BackColor = Color.White
            ckbSecondHeadItalics.ForeColor = Color.Black
        End If
        If ckbColHeadingsItalics.CheckState = CheckState.Checked Then
            ckbColHeadingsItalics.Font = FontItalic
            ckbColHeadingsItalics.BackColor = Me.BackColor
            ckbColHeadingsItalics.ForeColor = Color.White
        Else
            ckbColHeadingsItalics.Font = FontRegular
            ckbColHeadingsItalics.BackColor = Color.White
            ckbColHeadingsItalics.ForeColor = Color.Black
        End If
        If ckbDataItalics.CheckState = CheckState.Checked Then
            ckbDataItalics.Font = FontItalic
            ckbDataItalics.BackColor = Me.BackColor
            ckbDataItalics.ForeColor = Color.White
        Else
            ckbDataItalics.Font = FontRegular
            ckbDataItalics.BackColor = Color.White
            ckbDataItalics.ForeColor = Color.Black
        End If
        ' Underline toggles take FontUnderline when checked and the Arial regular font otherwise,
        ' with the same two colour schemes.
        If ckbMainHeadUnderline.CheckState = CheckState.Checked Then
            ckbMainHeadUnderline.Font = FontUnderline
            ckbMainHeadUnderline.BackColor = Me.BackColor
            ckbMainHeadUnderline.ForeColor = Color.White
        Else
            ckbMainHeadUnderline.Font = FontRegular
            ckbMainHeadUnderline.BackColor = Color.White
            ckbMainHeadUnderline.ForeColor = Color.Black
        End If
        If ckbSecondHeadUnderline.CheckState = CheckState.Checked Then
            ckbSecondHeadUnderline.Font = FontUnderline
            ckbSecondHeadUnderline.BackColor = Me.BackColor
            ckbSecondHeadUnderline.ForeColor = Color.White
        Else
            ckbSecondHeadUnderline.Font = FontRegular
            ckbSecondHeadUnderline.BackColor = Color.White
            ckbSecondHeadUnderline.ForeColor = Color.Black
        End If
        If ckbColHeadingsUnderline.CheckState = CheckState.Checked Then
            ckbColHeadingsUnderline.Font = FontUnderline
            ckbColHeadingsUnderline.BackColor = Me.BackColor
            ckbColHeadingsUnderline.ForeColor = Color.White
        Else
            ckbColHeadingsUnderline.Font = FontRegular
            ckbColHeadingsUnderline.BackColor = Color.White
            ckbColHeadingsUnderline.ForeColor = Color.Black
        End If
        If ckbDataUnderline.CheckState = CheckState.Checked Then
            ckbDataUnderline.Font = FontUnderline
            ckbDataUnderline.BackColor = Me.BackColor
            ckbDataUnderline.ForeColor = Color.White
        Else
            ckbDataUnderline.Font = FontRegular
            ckbDataUnderline.BackColor = Color.White
            ckbDataUnderline.ForeColor = Color.Black
        End If
        ' A checked alignment button shows the Negative image and its two siblings get the plain
        ' images. These images are set by hand here because TurnOff keeps the handlers from doing
        ' it during load.
        If ckbMainHeadLeftAlign.CheckState = CheckState.Checked Then

            ' Load checked at most one button per part from a single stored code. These sibling
            ' assignments therefore find the siblings already unchecked and raise no event. Even a
            ' real change would reach handlers that return at once while TurnOff is True.
            ckbMainHeadLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbMainHeadCenterAlign.Checked = False
            ckbMainHeadRightAlign.Checked = False
            ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
            ckbMainHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
        End If
        ' Worked case with main-heading code 1: the Left block sets Left to its Negative image and
        ' Center and Right to plain. This Else sets Center plain again, and the Right block's Else
        ' does the same for Right. Each button ends with exactly one image, whichever of the three
        ' is checked.
        If ckbMainHeadCenterAlign.CheckState = CheckState.Checked Then

            ckbMainHeadCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbMainHeadRightAlign.Checked = False
            ckbMainHeadLeftAlign.Checked = False
            ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbMainHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbMainHeadRightAlign.CheckState = CheckState.Checked Then

            ckbMainHeadRightAlign.BackgroundImage = NegativeRightDrawing
            ckbMainHeadCenterAlign.Checked = False
            ckbMainHeadLeftAlign.Checked = False
            ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbMainHeadRightAlign.BackgroundImage = RightDrawing
        End If
        ' Second heading, column headings and data repeat the same three-block pattern on their
        ' own buttons. Each part's images depend only on its own three check states.
        If ckbSecondHeadLeftAlign.CheckState = CheckState.Checked Then

            ckbSecondHeadLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbSecondHeadCenterAlign.Checked = False
            ckbSecondHeadRightAlign.Checked = False
            ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
            ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
        End If
        If ckbSecondHeadCenterAlign.CheckState = CheckState.Checked Then

            ckbSecondHeadCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbSecondHeadRightAlign.Checked = False
            ckbSecondHeadLeftAlign.Checked = False
            ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbSecondHeadRightAlign.CheckState = CheckState.Checked Then

            ckbSecondHeadRightAlign.BackgroundImage = NegativeRightDrawing
            ckbSecondHeadCenterAlign.Checked = False
            ckbSecondHeadLeftAlign.Checked = False
            ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
        End If
        If ckbColHeadingsLeftAlign.CheckState = CheckState.Checked Then

            ckbColHeadingsLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbColHeadingsCenterAlign.Checked = False
            ckbColHeadingsRightAlign.Checked = False
            ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
            ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
        Else
            ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
        End If
        If ckbColHeadingsCenterAlign.CheckState = CheckState.Checked Then

            ckbColHeadingsCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbColHeadingsRightAlign.Checked = False
            ckbColHeadingsLeftAlign.Checked = False
            ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
            ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
        Else
            ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbColHeadingsRightAlign.CheckState = CheckState.Checked Then

            ckbColHeadingsRightAlign.BackgroundImage = NegativeRightDrawing
            ckbColHeadingsCenterAlign.Checked = False
            ckbColHeadingsLeftAlign.Checked = False
            ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
            ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
        End If
        If ckbDataLeftAlign.CheckState = CheckState.Checked Then

            ckbDataLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbDataCenterAlign.Checked = False
            ckbDataRightAlign.Checked = False
            ckbDataCenterAlign.BackgroundImage = CenterDrawing
            ckbDataRightAlign.BackgroundImage = RightDrawing
        Else
            ckbDataLeftAlign.BackgroundImage = LeftDrawing
        End If
        If ckbDataCenterAlign.CheckState = CheckState.Checked Then

            ckbDataCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbDataRightAlign.Checked = False
            ckbDataLeftAlign.Checked = False
            ckbDataLeftAlign.BackgroundImage = LeftDrawing
            ckbDataRightAlign.BackgroundImage = RightDrawing
        Else
            ckbDataCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbDataRightAlign.CheckState = CheckState.Checked Then

            ckbDataRightAlign.BackgroundImage = NegativeRightDrawing
            ckbDataCenterAlign.Checked = False
            ckbDataLeftAlign.Checked = False
            ckbDataLeftAlign.BackgroundImage = LeftDrawing
            ckbDataCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbDataRightAlign.BackgroundImage = RightDrawing
        End If

        ' A second pass over the style looks starts here, beginning at the second heading's bold
        ' toggle. It reads the same check states as the first pass, and nothing in between changed
        ' them, so every button keeps the font and colours it already has.
        If ckbSecondHeadBold.CheckState = CheckState.Checked Then
            ckbSecondHeadBold.Font = FontBold
            ckbSecondHeadBold.BackColor = Me.BackColor
            ckbSecondHeadBold.ForeColor = Color.White
        Else
            ckbSecondHeadBold.Font = FontRegular
            ckbSecondHeadBold.BackColor = Color.White
            ckbSecondHeadBold.ForeColor = Color.Black
        End If
        If ckbColHeadingsBold.CheckState = CheckState.Checked Then
            ckbColHeadingsBold.Font = FontBold
            ckbColHeadingsBold.BackColor = Me.BackColor
            ckbColHeadingsBold.ForeColor = Color.White
        Else
            ckbColHeadingsBold.Font = FontRegular
            ckbColHeadingsBold.BackColor = Color.White
            ckbColHeadingsBold.ForeColor = Color.Black
        End If
        If ckbDataBold.CheckState = CheckState.Checked Then
            ckbDataBold.Font = FontBold
            ckbDataBold.BackColor = Me.BackColor
            ckbDataBold.ForeColor = Color.White
        Else
            ckbDataBold.Font = FontRegular
            ckbDataBold.BackColor = Color.White
            ckbDataBold.ForeColor = Color.Black
        End If

        If ckbMainHeadItalics.CheckState = CheckState.Checked Then
            ckbMainHeadItalics.Font = FontItalic
            ckbMainHeadItalics.BackColor = Me.BackColor
            ckbMainHeadItalics.ForeColor = Color.White
        Else
            ckbMainHeadItalics.Font = FontRegular
            ckbMainHeadItalics.BackColor = Color.White
            ckbMainHeadItalics.ForeColor = Color.Black
        End If
        If ckbSecondHeadItalics.CheckState = CheckState.Checked Then
            ckbSecondHeadItalics.Font = FontItalic
            ckbSecondHeadItalics.BackColor = Me.BackColor
            ckbSecondHeadItalics.ForeColor = Color.White
        Else
            ckbSecondHeadItalics.Font = FontRegular
            ckbSecondHeadItalics.BackColor = Color.White
            ckbSecondHeadItalics.ForeColor = Color.Black
        End If
        If ckbColHeadingsItalics.CheckState = CheckState.Checked Then
            ckbColHeadingsItalics.Font = FontItalic
            ckbColHeadingsItalics.BackColor = Me.BackColor
            ckbColHeadingsItalics.ForeColor = Color.White
        Else
            ckbColHeadingsItalics.Font = FontRegular
            ckbColHeadingsItalics.BackColor = Color.White
            ckbColHeadingsItalics.ForeColor = Color.Black
        End If
        If ckbDataItalics.CheckState = CheckState.Checked Then
            ckbDataItalics.Font = FontItalic
            ckbDataItalics.BackColor = Me.BackColor
            ckbDataItalics.ForeColor = Color.White
        Else
            ckbDataItalics.Font = FontRegular
            ckbDataItalics.BackColor = Color.White
            ckbDataItalics.ForeColor = Color.Black
        End If

        If ckbMainHeadUnderline.CheckState = CheckState.Checked Then
            ckbMainHeadUnderline.Font = FontUnderline
            ckbMainHeadUnderline.BackColor = Me.BackColor
            ckbMainHeadUnderline.ForeColor = Color.White
        Else
            ckbMainHeadUnderline.Font = FontRegular
            ckbMainHeadUnderline.BackColor = Color.White
            ckbMainHeadUnderline.ForeColor = Color.Black
        End If
        If ckbSecondHeadUnderline.CheckState = CheckState.Checked Then
            ckbSecondHeadUnderline.Font = FontUnderline
            ckbSecondHeadUnderline.BackColor = Me.BackColor
            ckbSecondHeadUnderline.ForeColor = Color.White
        Else
            ckbSecondHeadUnderline.Font = FontRegular
            ckbSecondHeadUnderline.BackColor = Color.White
            ckbSecondHeadUnderline.ForeColor = Color.Black
        End If
        If ckbColHeadingsUnderline.CheckState = CheckState.Checked Then
            ckbColHeadingsUnderline.Font = FontUnderline
            ckbColHeadingsUnderline.BackColor = Me.BackColor
            ckbColHeadingsUnderline.ForeColor = Color.White
        Else
            ckbColHeadingsUnderline.Font = FontRegular
            ckbColHeadingsUnderline.BackColor = Color.White
            ckbColHeadingsUnderline.ForeColor = Color.Black
        End If
        If ckbDataUnderline.CheckState = CheckState.Checked Then
            ckbDataUnderline.Font = FontUnderline
            ckbDataUnderline.BackColor = Me.BackColor
            ckbDataUnderline.ForeColor = Color.White
        Else
            ckbDataUnderline.Font = FontRegular
            ckbDataUnderline.BackColor = Color.White
            ckbDataUnderline.ForeColor = Color.Black
        End If

        ' The alignment images are applied a second time from the same unchanged check states.
        ' Every button ends with the same image the first pass gave it.
        If ckbMainHeadLeftAlign.CheckState = CheckState.Checked Then

            ckbMainHeadLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbMainHeadCenterAlign.Checked = False
            ckbMainHeadRightAlign.Checked = False
            ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
            ckbMainHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
        End If
        If ckbMainHeadCenterAlign.CheckState = CheckState.Checked Then

            ckbMainHeadCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbMainHeadRightAlign.Checked = False
            ckbMainHeadLeftAlign.Checked = False
            ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbMainHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbMainHeadRightAlign.CheckState = CheckState.Checked Then

            ckbMainHeadRightAlign.BackgroundImage = NegativeRightDrawing
            ckbMainHeadCenterAlign.Checked = False
            ckbMainHeadLeftAlign.Checked = False
            ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbMainHeadRightAlign.BackgroundImage = RightDrawing
        End If
        If ckbSecondHeadLeftAlign.CheckState = CheckState.Checked Then

            ckbSecondHeadLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbSecondHeadCenterAlign.Checked = False
            ckbSecondHeadRightAlign.Checked = False
            ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
            ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
        End If
        If ckbSecondHeadCenterAlign.CheckState = CheckState.Checked Then

            ckbSecondHeadCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbSecondHeadRightAlign.Checked = False
            ckbSecondHeadLeftAlign.Checked = False
            ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
        Else
            ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbSecondHeadRightAlign.CheckState = CheckState.Checked Then

            ckbSecondHeadRightAlign.BackgroundImage = NegativeRightDrawing
            ckbSecondHeadCenterAlign.Checked = False
            ckbSecondHeadLeftAlign.Checked = False
            ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
            ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
        End If
        If ckbColHeadingsLeftAlign.CheckState = CheckState.Checked Then

            ckbColHeadingsLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbColHeadingsCenterAlign.Checked = False
            ckbColHeadingsRightAlign.Checked = False
            ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
            ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
        Else
            ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
        End If
        If ckbColHeadingsCenterAlign.CheckState = CheckState.Checked Then

            ckbColHeadingsCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbColHeadingsRightAlign.Checked = False
            ckbColHeadingsLeftAlign.Checked = False
            ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
            ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
        Else
            ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbColHeadingsRightAlign.CheckState = CheckState.Checked Then

            ckbColHeadingsRightAlign.BackgroundImage = NegativeRightDrawing
            ckbColHeadingsCenterAlign.Checked = False
            ckbColHeadingsLeftAlign.Checked = False
            ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
            ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
        End If
        If ckbDataLeftAlign.CheckState = CheckState.Checked Then

            ckbDataLeftAlign.BackgroundImage = NegativeLeftDrawing
            ckbDataCenterAlign.Checked = False
            ckbDataRightAlign.Checked = False
            ckbDataCenterAlign.BackgroundImage = CenterDrawing
            ckbDataRightAlign.BackgroundImage = RightDrawing
        Else
            ckbDataLeftAlign.BackgroundImage = LeftDrawing
        End If
        If ckbDataCenterAlign.CheckState = CheckState.Checked Then

            ckbDataCenterAlign.BackgroundImage = NegativeCenterDrawing
            ckbDataRightAlign.Checked = False
            ckbDataLeftAlign.Checked = False
            ckbDataLeftAlign.BackgroundImage = LeftDrawing
            ckbDataRightAlign.BackgroundImage = RightDrawing
        Else
            ckbDataCenterAlign.BackgroundImage = CenterDrawing
        End If
        If ckbDataRightAlign.CheckState = CheckState.Checked Then

            ckbDataRightAlign.BackgroundImage = NegativeRightDrawing
            ckbDataCenterAlign.Checked = False
            ckbDataLeftAlign.Checked = False
            ckbDataLeftAlign.BackgroundImage = LeftDrawing
            ckbDataCenterAlign.BackgroundImage = CenterDrawing
        Else
            ckbDataRightAlign.BackgroundImage = RightDrawing
        End If
        ' Handlers take over only from here. Anything that changes a check state after this line
        ' runs the matching handler, and that handler may uncheck other alignment buttons.
        TurnOff = False
    End Sub

    ''' <summary>
    ''' Restyles the bold toggle when the user clicks it. The Load sequence sets the same look
    ''' directly while TurnOff is True.
    ''' </summary>
    Private Sub ckbMainHeadBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbMainHeadBold.CheckedChanged
        ' CheckedChanged also fires when code changes Checked, for example in btnReset_Click. Once
        ' Load has cleared TurnOff, the same restyling therefore covers both user clicks and
        ' Reset.
        If TurnOff = False Then
            ' Both fonts are built on every toggle, before the branch decides which one the button
            ' gets.
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontBold As New Font("Arial", 8.25, FontStyle.Bold)
            If ckbMainHeadBold.CheckState = CheckState.Checked Then
                ckbMainHeadBold.Font = FontBold
                ckbMainHeadBold.BackColor = Me.BackColor
                ckbMainHeadBold.ForeColor = Color.White
                ' Only the font that is not placed on the button is disposed; the assigned one
                ' stays in use by the control. The font the button held before this toggle is not
                ' touched here.
                FontRegular.Dispose()
            Else
                ckbMainHeadBold.Font = FontRegular
                ckbMainHeadBold.BackColor = Color.White
                ckbMainHeadBold.ForeColor = Color.Black
                FontBold.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the four sizes, then copies every control value into g_clsExcel in a fixed order:
    ''' the flag, the two texts, the font names, the sizes, the style flags and the alignment codes.
    ''' Closing the form comes last.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' The size combos are editable, so a size that is no number is refused before anything
        ' is stored, and the form stays open.
        If Not (IsNumeric(cboMainSize.Text) And IsNumeric(cboSecondMainSize.Text) And IsNumeric(cboColHeadingsSize.Text) And IsNumeric(cboDataSize.Text)) Then
            ' Exit Sub leaves g_clsExcel untouched and keeps the dialog open with the user's edits
            ' still in the controls.
            MsgBox("Each font size must be a number.", MsgBoxStyle.Exclamation, "Font Size")
            Exit Sub
        End If
        ' The flag is set before any value is copied.
        g_clsExcel.MajorHeadingsStyleCreated = True
        ' Both heading texts are stored exactly as typed, including empty text.
        g_clsExcel.MainTextHeading = txtMainHeading.Text
        g_clsExcel.SecondTextHeading = txtSecondHeading.Text

        ' Font names are stored exactly as the combo text reads, including empty text or a name
        ' that is not installed.
        g_clsExcel.FontNames(1) = cboMain.Text
        g_clsExcel.FontNames(2) = cboSecondMain.Text
        g_clsExcel.FontNames(3) = cboColHeadings.Text
        g_clsExcel.FontNames(4) = cboData.Text

        ' Every size was checked to be a number above. A fraction rounds to the nearest even
        ' number: "10.5" stores 10 and "11.5" stores 12. A leading space such as " 8" still
        ' parses.
        g_clsExcel.FontSizes(1) = CInt(cboMainSize.Text)
        g_clsExcel.FontSizes(2) = CInt(cboSecondMainSize.Text)
        g_clsExcel.FontSizes(3) = CInt(cboColHeadingsSize.Text)
        g_clsExcel.FontSizes(4) = CInt(cboDataSize.Text)

        ' Any CheckState other than Checked stores False, so an Indeterminate state counts as off.
        ' Each If/Else amounts to storing whether the state equals Checked.
        If ckbMainHeadBold.CheckState = CheckState.Checked Then
            g_clsExcel.FontBold(1) = True
        Else
            g_clsExcel.FontBold(1) = False
        End If
        If ckbSecondHeadBold.CheckState = CheckState.Checked Then
            g_clsExcel.FontBold(2) = True
        Else
            g_clsExcel.FontBold(2) = False
        End If
        If ckbColHeadingsBold.CheckState = CheckState.Checked Then
            g_clsExcel.FontBold(3) = True
        Else
            g_clsExcel.FontBold(3) = False
        End If
        If ckbDataBold.CheckState = CheckState.Checked Then
            g_clsExcel.FontBold(4) = True
        Else
            g_clsExcel.FontBold(4) = False
        End If
        ' Italic flags go to FontItalics in the same part order as bold: 1 main, 2 second, 3
        ' column headings, 4 data.
        If ckbMainHeadItalics.CheckState = CheckState.Checked Then
            g_clsExcel.FontItalics(1) = True
        Else
            g_clsExcel.FontItalics(1) = False
        End If
        If ckbSecondHeadItalics.CheckState = CheckState.Checked Then
            g_clsExcel.FontItalics(2) = True
        Else
            g_clsExcel.FontItalics(2) = False
        End If
        If ckbColHeadingsItalics.CheckState = CheckState.Checked Then
            g_clsExcel.FontItalics(3) = True
        Else
            g_clsExcel.FontItalics(3) = False
        End If
        If ckbDataItalics.CheckState = CheckState.Checked Then
            g_clsExcel.FontItalics(4) = True
        Else
            g_clsExcel.FontItalics(4) = False
        End If
        ' Underline flags follow the same slot order and rule as bold and italic.
        If ckbMainHeadUnderline.CheckState = CheckState.Checked Then
            g_clsExcel.FontUnderline(1) = True
        Else
            g_clsExcel.FontUnderline(1) = False
        End If
        If ckbSecondHeadUnderline.CheckState = CheckState.Checked Then
            g_clsExcel.FontUnderline(2) = True
        Else
            g_clsExcel.FontUnderline(2) = False
        End If
        If ckbColHeadingsUnderline.CheckState = CheckState.Checked Then
            g_clsExcel.FontUnderline(3) = True
        Else
            g_clsExcel.FontUnderline(3) = False
        End If
        If ckbDataUnderline.CheckState = CheckState.Checked Then
            g_clsExcel.FontUnderline(4) = True
        Else
            g_clsExcel.FontUnderline(4) = False
        End If
        ' Only a checked button writes a code (1 left, 2 center, 3 right). If none of the three is
        ' checked, the stored alignment keeps its previous value rather than being cleared. If
        ' more than one is checked, the later test wins, so right beats center and center beats
        ' left.
        If ckbMainHeadLeftAlign.CheckState = CheckState.Checked Then
            ' After any click, the alignment handlers leave at most one button per part checked.
            ' Normally exactly one of these three writes happens for each part, or none.
            g_clsExcel.FontAlingment(1) = 1
        End If
        If ckbMainHeadCenterAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(1) = 2
        End If
        If ckbMainHeadRightAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(1) = 3
        End If
        If ckbSecondHeadLeftAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(2) = 1
        End If
        If ckbSecondHeadCenterAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(2) = 2
        End If
        If ckbSecondHeadRightAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(2) = 3
        End If
        ' Column headings write slot 3 by the same rule.
        If ckbColHeadingsLeftAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(3) = 1
        End If
        If ckbColHeadingsCenterAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(3) = 2
        End If
        If ckbColHeadingsRightAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(3) = 3
        End If
        ' Data alignment is the last value written before the form closes.
        If ckbDataLeftAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(4) = 1
        End If
        If ckbDataCenterAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(4) = 2
        End If
        If ckbDataRightAlign.CheckState = CheckState.Checked Then
            g_clsExcel.FontAlingment(4) = 3
        End If

        ' Close runs only after every value has been written. An exception above skips it and
        ' leaves the dialog open.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restyles the second heading's bold toggle with the same two looks as the main heading's
    ''' handler. It builds both fonts on every call and assigns only one of them.
    ''' </summary>
    Private Sub ckbSecondHeadBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbSecondHeadBold.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontBold As New Font("Arial", 8.25, FontStyle.Bold)
            If ckbSecondHeadBold.CheckState = CheckState.Checked Then
                ckbSecondHeadBold.Font = FontBold
                ckbSecondHeadBold.BackColor = Me.BackColor
                ckbSecondHeadBold.ForeColor = Color.White
            Else
                ckbSecondHeadBold.Font = FontRegular
                ckbSecondHeadBold.BackColor = Color.White
                ckbSecondHeadBold.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same restyling for the column headings' bold toggle. The TurnOff guard keeps it from acting
    ''' during Load.
    ''' </summary>
    Private Sub ckbColHeadingsBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbColHeadingsBold.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontBold As New Font("Arial", 8.25, FontStyle.Bold)
            If ckbColHeadingsBold.CheckState = CheckState.Checked Then
                ckbColHeadingsBold.Font = FontBold
                ckbColHeadingsBold.BackColor = Me.BackColor
                ckbColHeadingsBold.ForeColor = Color.White
            Else
                ckbColHeadingsBold.Font = FontRegular
                ckbColHeadingsBold.BackColor = Color.White
                ckbColHeadingsBold.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same restyling for the data bold toggle.
    ''' </summary>
    Private Sub ckbDataBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDataBold.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontBold As New Font("Arial", 8.25, FontStyle.Bold)
            If ckbDataBold.CheckState = CheckState.Checked Then
                ckbDataBold.Font = FontBold
                ckbDataBold.BackColor = Me.BackColor
                ckbDataBold.ForeColor = Color.White
            Else
                ckbDataBold.Font = FontRegular
                ckbDataBold.BackColor = Color.White
                ckbDataBold.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Italic toggles use Georgia for both states here, to match the designer font of these
    ''' buttons.
    ''' </summary>
    Private Sub ckbMainHeadItalics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbMainHeadItalics.CheckedChanged
        ' When TurnOff is False, a checked toggle gets the Georgia italic font with the form's
        ' background and white text. An unchecked one gets Georgia regular on white with black
        ' text.
        If TurnOff = False Then
            Dim FontRegular As New Font("Georgia", 8.25, FontStyle.Regular)
            Dim FontItalic As New Font("Georgia", 8.25, FontStyle.Italic)
            If ckbMainHeadItalics.CheckState = CheckState.Checked Then
                ckbMainHeadItalics.Font = FontItalic
                ckbMainHeadItalics.BackColor = Me.BackColor
                ckbMainHeadItalics.ForeColor = Color.White
            Else
                ckbMainHeadItalics.Font = FontRegular
                ckbMainHeadItalics.BackColor = Color.White
                ckbMainHeadItalics.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second heading italic toggle, handled exactly as the main heading's.
    ''' </summary>
    Private Sub ckbSecondHeadItalics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbSecondHeadItalics.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Georgia", 8.25, FontStyle.Regular)
            Dim FontItalic As New Font("Georgia", 8.25, FontStyle.Italic)
            If ckbSecondHeadItalics.CheckState = CheckState.Checked Then
                ckbSecondHeadItalics.Font = FontItalic
                ckbSecondHeadItalics.BackColor = Me.BackColor
                ckbSecondHeadItalics.ForeColor = Color.White
            Else
                ckbSecondHeadItalics.Font = FontRegular
                ckbSecondHeadItalics.BackColor = Color.White
                ckbSecondHeadItalics.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column headings italic toggle, same two Georgia looks.
    ''' </summary>
    Private Sub ckbColHeadingsItalics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbColHeadingsItalics.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Georgia", 8.25, FontStyle.Regular)
            Dim FontItalic As New Font("Georgia", 8.25, FontStyle.Italic)
            If ckbColHeadingsItalics.CheckState = CheckState.Checked Then
                ckbColHeadingsItalics.Font = FontItalic
                ckbColHeadingsItalics.BackColor = Me.BackColor
                ckbColHeadingsItalics.ForeColor = Color.White
            Else
                ckbColHeadingsItalics.Font = FontRegular
                ckbColHeadingsItalics.BackColor = Color.White
                ckbColHeadingsItalics.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Data italic toggle, same two Georgia looks.
    ''' </summary>
    Private Sub ckbDataItalics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDataItalics.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Georgia", 8.25, FontStyle.Regular)
            Dim FontItalic As New Font("Georgia", 8.25, FontStyle.Italic)
            If ckbDataItalics.CheckState = CheckState.Checked Then
                ckbDataItalics.Font = FontItalic
                ckbDataItalics.BackColor = Me.BackColor
                ckbDataItalics.ForeColor = Color.White
            Else
                ckbDataItalics.Font = FontRegular
                ckbDataItalics.BackColor = Color.White
                ckbDataItalics.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' The underline toggle shows an underlined caption when checked. The variable name FontBold
    ''' here holds the underline font.
    ''' </summary>
    Private Sub ckbMainHeadUnderline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbMainHeadUnderline.CheckedChanged
        ' Both fonts are Arial at 8.25, so only the underline and the colours change between the
        ' checked and unchecked looks.
        If TurnOff = False Then
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontUnderline As New Font("Arial", 8.25, FontStyle.Underline)
            If ckbMainHeadUnderline.CheckState = CheckState.Checked Then
                ckbMainHeadUnderline.Font = FontUnderline
                ckbMainHeadUnderline.BackColor = Me.BackColor
                ckbMainHeadUnderline.ForeColor = Color.White
            Else
                ckbMainHeadUnderline.Font = FontRegular
                ckbMainHeadUnderline.BackColor = Color.White
                ckbMainHeadUnderline.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second heading underline toggle, handled as the main heading's.
    ''' </summary>
    Private Sub ckbSecondHeadUnderline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbSecondHeadUnderline.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontUnderline As New Font("Arial", 8.25, FontStyle.Underline)
            If ckbSecondHeadUnderline.CheckState = CheckState.Checked Then
                ckbSecondHeadUnderline.Font = FontUnderline
                ckbSecondHeadUnderline.BackColor = Me.BackColor
                ckbSecondHeadUnderline.ForeColor = Color.White
            Else
                ckbSecondHeadUnderline.Font = FontRegular
                ckbSecondHeadUnderline.BackColor = Color.White
                ckbSecondHeadUnderline.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column headings underline toggle, same two looks.
    ''' </summary>
    Private Sub ckbColHeadingsUnderline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbColHeadingsUnderline.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontUnderline As New Font("Arial", 8.25, FontStyle.Underline)
            If ckbColHeadingsUnderline.CheckState = CheckState.Checked Then
                ckbColHeadingsUnderline.Font = FontUnderline
                ckbColHeadingsUnderline.BackColor = Me.BackColor
                ckbColHeadingsUnderline.ForeColor = Color.White
            Else
                ckbColHeadingsUnderline.Font = FontRegular
                ckbColHeadingsUnderline.BackColor = Color.White
                ckbColHeadingsUnderline.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Data underline toggle, same two looks.
    ''' </summary>
    Private Sub ckbDataUnderline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDataUnderline.CheckedChanged
        If TurnOff = False Then
            Dim FontRegular As New Font("Arial", 8.25, FontStyle.Regular)
            Dim FontUnderline As New Font("Arial", 8.25, FontStyle.Underline)
            If ckbDataUnderline.CheckState = CheckState.Checked Then
                ckbDataUnderline.Font = FontUnderline
                ckbDataUnderline.BackColor = Me.BackColor
                ckbDataUnderline.ForeColor = Color.White
            Else
                ckbDataUnderline.Font = FontRegular
                ckbDataUnderline.BackColor = Color.White
                ckbDataUnderline.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three alignment buttons of a part act as one choice. Checking one unchecks the other
    ''' two. Unchecking the checked one by clicking it again leaves none selected, and Accept then
    ''' keeps the previously stored alignment for that part.
    ''' </summary>
    Private Sub ckbMainHeadLeftAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbMainHeadLeftAlign.CheckedChanged
        ' Worked case: Center is checked and the user clicks Left. Left gets its Negative image,
        ' then Center.Checked = False runs Center's handler, whose Else gives Center its plain
        ' image. Right is already unchecked, so setting it False raises nothing. The two explicit
        ' lines then set both plain images again.
        If TurnOff = False Then
            ' Clicking an already checked Left takes the Else branch. Only its own image returns
            ' to plain, and the siblings stay unchecked.
            If ckbMainHeadLeftAlign.CheckState = CheckState.Checked Then
                ckbMainHeadLeftAlign.BackgroundImage = NegativeLeftDrawing
                ' Unchecking a sibling raises that sibling's own CheckedChanged, which resets its
                ' image too. The explicit image lines that follow give the same end state whether
                ' or not that handler ran.
                ckbMainHeadCenterAlign.Checked = False
                ckbMainHeadRightAlign.Checked = False
                ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
                ckbMainHeadRightAlign.BackgroundImage = RightDrawing
            Else
                ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Center's handler works like Left's. It clears Right first, then Left, and gives both their
    ''' plain images.
    ''' </summary>
    Private Sub ckbMainHeadCenterAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbMainHeadCenterAlign.CheckedChanged
        If TurnOff = False Then
            If ckbMainHeadCenterAlign.CheckState = CheckState.Checked Then
                ckbMainHeadCenterAlign.BackgroundImage = NegativeCenterDrawing
                ckbMainHeadRightAlign.Checked = False
                ckbMainHeadLeftAlign.Checked = False
                ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
                ckbMainHeadRightAlign.BackgroundImage = RightDrawing
            Else
                ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Right's handler clears Center, then Left, and sets both their plain images.
    ''' </summary>
    Private Sub ckbMainHeadRightAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbMainHeadRightAlign.CheckedChanged
        If TurnOff = False Then
            If ckbMainHeadRightAlign.CheckState = CheckState.Checked Then
                ckbMainHeadRightAlign.BackgroundImage = NegativeRightDrawing
                ckbMainHeadCenterAlign.Checked = False
                ckbMainHeadLeftAlign.Checked = False
                ckbMainHeadLeftAlign.BackgroundImage = LeftDrawing
                ckbMainHeadCenterAlign.BackgroundImage = CenterDrawing
            Else
                ckbMainHeadRightAlign.BackgroundImage = RightDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second heading's three handlers repeat the main heading's logic on their own buttons, so
    ''' choices never cross between parts.
    ''' </summary>
    Private Sub ckbSecondHeadLeftAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbSecondHeadLeftAlign.CheckedChanged
        If TurnOff = False Then
            If ckbSecondHeadLeftAlign.CheckState = CheckState.Checked Then
                ckbSecondHeadLeftAlign.BackgroundImage = NegativeLeftDrawing
                ckbSecondHeadCenterAlign.Checked = False
                ckbSecondHeadRightAlign.Checked = False
                ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
                ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
            Else
                ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecking Right or Left here raises only that sibling's handler, which resets that
    ''' sibling's image and leaves the other buttons alone.
    ''' </summary>
    Private Sub ckbSecondHeadCenterAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbSecondHeadCenterAlign.CheckedChanged
        If TurnOff = False Then
            If ckbSecondHeadCenterAlign.CheckState = CheckState.Checked Then
                ckbSecondHeadCenterAlign.BackgroundImage = NegativeCenterDrawing
                ckbSecondHeadRightAlign.Checked = False
                ckbSecondHeadLeftAlign.Checked = False
                ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
                ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
            Else
                ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second heading Right, same one-of-three rule.
    ''' </summary>
    Private Sub ckbSecondHeadRightAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbSecondHeadRightAlign.CheckedChanged
        If TurnOff = False Then
            If ckbSecondHeadRightAlign.CheckState = CheckState.Checked Then
                ckbSecondHeadRightAlign.BackgroundImage = NegativeRightDrawing
                ckbSecondHeadCenterAlign.Checked = False
                ckbSecondHeadLeftAlign.Checked = False
                ckbSecondHeadLeftAlign.BackgroundImage = LeftDrawing
                ckbSecondHeadCenterAlign.BackgroundImage = CenterDrawing
            Else
                ckbSecondHeadRightAlign.BackgroundImage = RightDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column headings' three handlers follow the same pattern.
    ''' </summary>
    Private Sub ckbColHeadingsLeftAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbColHeadingsLeftAlign.CheckedChanged
        If TurnOff = False Then
            If ckbColHeadingsLeftAlign.CheckState = CheckState.Checked Then
                ckbColHeadingsLeftAlign.BackgroundImage = NegativeLeftDrawing
                ckbColHeadingsCenterAlign.Checked = False
                ckbColHeadingsRightAlign.Checked = False
                ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
                ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
            Else
                ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column headings Center clears Right and Left.
    ''' </summary>
    Private Sub ckbColHeadingsCenterAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbColHeadingsCenterAlign.CheckedChanged
        If TurnOff = False Then
            If ckbColHeadingsCenterAlign.CheckState = CheckState.Checked Then
                ckbColHeadingsCenterAlign.BackgroundImage = NegativeCenterDrawing
                ckbColHeadingsRightAlign.Checked = False
                ckbColHeadingsLeftAlign.Checked = False
                ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
                ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
            Else
                ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column headings Right clears Center and Left.
    ''' </summary>
    Private Sub ckbColHeadingsRightAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbColHeadingsRightAlign.CheckedChanged
        If TurnOff = False Then
            If ckbColHeadingsRightAlign.CheckState = CheckState.Checked Then
                ckbColHeadingsRightAlign.BackgroundImage = NegativeRightDrawing
                ckbColHeadingsCenterAlign.Checked = False
                ckbColHeadingsLeftAlign.Checked = False
                ckbColHeadingsLeftAlign.BackgroundImage = LeftDrawing
                ckbColHeadingsCenterAlign.BackgroundImage = CenterDrawing
            Else
                ckbColHeadingsRightAlign.BackgroundImage = RightDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Data's three handlers follow the same pattern.
    ''' </summary>
    Private Sub ckbDataLeftAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDataLeftAlign.CheckedChanged
        If TurnOff = False Then
            If ckbDataLeftAlign.CheckState = CheckState.Checked Then
                ckbDataLeftAlign.BackgroundImage = NegativeLeftDrawing
                ckbDataCenterAlign.Checked = False
                ckbDataRightAlign.Checked = False
                ckbDataCenterAlign.BackgroundImage = CenterDrawing
                ckbDataRightAlign.BackgroundImage = RightDrawing
            Else
                ckbDataLeftAlign.BackgroundImage = LeftDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Data Center clears Right and Left.
    ''' </summary>
    Private Sub ckbDataCenterAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDataCenterAlign.CheckedChanged
        If TurnOff = False Then
            If ckbDataCenterAlign.CheckState = CheckState.Checked Then
                ckbDataCenterAlign.BackgroundImage = NegativeCenterDrawing
                ckbDataRightAlign.Checked = False
                ckbDataLeftAlign.Checked = False
                ckbDataLeftAlign.BackgroundImage = LeftDrawing
                ckbDataRightAlign.BackgroundImage = RightDrawing
            Else
                ckbDataCenterAlign.BackgroundImage = CenterDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Data Right clears Center and Left and gives both their plain images.
    ''' </summary>
    Private Sub ckbDataRightAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDataRightAlign.CheckedChanged
        If TurnOff = False Then
            If ckbDataRightAlign.CheckState = CheckState.Checked Then
                ckbDataRightAlign.BackgroundImage = NegativeRightDrawing
                ckbDataCenterAlign.Checked = False
                ckbDataLeftAlign.Checked = False
                ckbDataLeftAlign.BackgroundImage = LeftDrawing
                ckbDataCenterAlign.BackgroundImage = CenterDrawing
            Else
                ckbDataRightAlign.BackgroundImage = RightDrawing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so changes made on the form, including Reset, are dropped.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No code in this class runs while the form closes, so g_clsExcel keeps whatever values it
        ' held before Cancel was clicked.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the controls to the designer defaults only. The shared settings change only if
    ''' Accept is pressed afterwards.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' If Accept follows Reset, these strings are stored as the real heading texts, because
        ' btnAccept_Click copies the text boxes without comparing them to anything.
        txtMainHeading.Text = "Type your Main Heading Here"
        txtSecondHeading.Text = "Type your Second Heading Here"

        ' Arial is typed into each combo as text and is not checked against the installed list.
        cboMain.Text = "Arial"
        cboSecondMain.Text = "Arial"
        cboColHeadings.Text = "Arial"
        cboData.Text = "Arial"

        ' These plain "8" strings match the list items exactly, unlike the Str output used in
        ' Load.
        cboMainSize.Text = "8"
        ' Each of these becomes 8 when Accept runs CInt on it.
        cboColHeadingsSize.Text = "8"
        cboSecondMainSize.Text = "8"
        cboDataSize.Text = "8"

        ' The form is loaded by now, so each change of check state runs its handler and restores
        ' the unchecked white look. Buttons already unchecked raise no event and need none.
        ckbMainHeadBold.CheckState = CheckState.Unchecked
        ckbMainHeadItalics.CheckState = CheckState.Unchecked
        ckbMainHeadUnderline.CheckState = CheckState.Unchecked
        ckbSecondHeadBold.CheckState = CheckState.Unchecked
        ckbSecondHeadItalics.CheckState = CheckState.Unchecked
        ckbSecondHeadUnderline.CheckState = CheckState.Unchecked
        ckbColHeadingsBold.CheckState = CheckState.Unchecked
        ckbColHeadingsItalics.CheckState = CheckState.Unchecked
        ckbColHeadingsUnderline.CheckState = CheckState.Unchecked
        ckbDataBold.CheckState = CheckState.Unchecked
        ckbDataItalics.CheckState = CheckState.Unchecked
        ckbDataUnderline.CheckState = CheckState.Unchecked

        ' Checking Left runs its handler, which unchecks Center and Right for that part. A Left
        ' button that is already checked raises no event, so its siblings must already be
        ' unchecked for the reset to end with Left alone.
        ckbMainHeadLeftAlign.CheckState = CheckState.Checked
        ckbSecondHeadLeftAlign.CheckState = CheckState.Checked
        ' Data is reset before column headings. The parts share no buttons, so this order gives
        ' the same result as any other.
        ckbDataLeftAlign.CheckState = CheckState.Checked
        ckbColHeadingsLeftAlign.CheckState = CheckState.Checked
    End Sub
End Class
