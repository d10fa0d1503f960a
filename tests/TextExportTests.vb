''' <summary>
''' The exports to comma, semicolon and tab separated text and to fixed-width text.
''' </summary>
Public Class TextExportTests
    Private ReadOnly m_Main As Form1 = MainWindow()

    ''' <summary>
    ''' Three lines of name (columns 1 to 12), city (14 to 23) and amount (25 to 32), marked as
    ''' fields from their column headers.
    ''' </summary>
    Public Sub New()
        ' Each line is a 12-character name, a space, a 10-character city, a space and an
        ' 8-character right-aligned amount; the values carry a comma, a semicolon and a tab to
        ' exercise quoting.
        Dim lines() As String = {
            String.Format("{0,-12} {1,-10} {2,8}", "Smith, John", "Boston;MA", "1,234.50"),
            String.Format("{0,-12} {1,-10} {2,8}", "Doe, Jane", "Austin" & vbTab & "TX", "99.00"),
            String.Format("{0,-12} {1,-10} {2,8}", "Lee", "Dallas", "5.00")}
        m_Main.LoadFile(TestFile("people.txt", String.Join(vbLf, lines) & vbLf))
        g_clstxtboxes.Overlay_Col_Pos = 1
        For column As Integer = 1 To 32
            ' Space goes to every column but 13 and 24, the blank gaps, which get Right, giving
            ' three fields.
            Dim key As Keys = If(column = 13 Or column = 24, Keys.Right, Keys.Space)
            g_clstxtboxes.OverlayColKeyDown(g_clstxtboxes.Over_Lay_Columns(g_clstxtboxes.Overlay_Col_Pos), New KeyEventArgs(key))
        Next
    End Sub

    Private Function Export(ByVal Separator As String) As String()
        Dim target As String = Path.Combine(Path.GetTempPath(), "people.out")
        m_Main.ExportToText(target, Separator)
        Return File.ReadAllLines(target)
    End Function

    <Fact>
    Public Sub CommaSeparatedQuotesTheFieldsThatHoldAComma()
        ' Only a field holding the separator is quoted; the tab and semicolon pass through a comma
        ' export unchanged.
        Assert.Equal({"""Smith, John"",Boston;MA,""1,234.50""", """Doe, Jane"",Austin" & vbTab & "TX,99.00", "Lee,Dallas,5.00"}, Export(","))
    End Sub

    <Fact>
    Public Sub SemicolonSeparatedQuotesTheFieldsThatHoldASemicolon()
        Assert.Equal({"Smith, John;""Boston;MA"";1,234.50", "Doe, Jane;Austin" & vbTab & "TX;99.00", "Lee;Dallas;5.00"}, Export(";"))
    End Sub

    <Fact>
    Public Sub TabSeparatedQuotesTheFieldsThatHoldATab()
        Assert.Equal({"Smith, John" & vbTab & "Boston;MA" & vbTab & "1,234.50", "Doe, Jane" & vbTab & """Austin" & vbTab & "TX""" & vbTab & "99.00", "Lee" & vbTab & "Dallas" & vbTab & "5.00"}, Export(vbTab))
    End Sub

    <Fact>
    Public Sub FixedWidthKeepsEachFieldsWidth()
        ' An empty separator gives fixed width: each field keeps 12, 10 and 8 characters and the
        ' gap columns 13 and 24 are dropped, so each line is 30 characters.
        Assert.Equal({"Smith, John Boston;MA 1,234.50", "Doe, Jane   Austin" & vbTab & "TX    99.00", "Lee         Dallas        5.00"}, Export(""))
    End Sub
End Class
