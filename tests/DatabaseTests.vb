Imports Mono.Data.Sqlite

''' <summary>
''' The export to a database table through cls_Access, with the settings of Frm_FieldsSettings and
''' frm_Tablename.
''' </summary>
Public Class DatabaseTests
    Private ReadOnly m_Main As Form1 = MainWindow()
    Private ReadOnly m_Database As String = Path.Combine(Path.GetTempPath(), "sales.mdb")

    Public Sub New()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        m_Main.mnuAutoRowsColumns.PerformClick()
        g_clsAccess.ColumnHeadingsCreated = False
        File.Delete(m_Database)
    End Sub

    ''' <summary>
    ''' Field settings: date, text, integer and double, the last named Amount.
    ''' </summary>
    Private Sub SetFields()
        ' The handler is registered before the menu click below because the settings dialog opens
        ' during that click; the same order is kept for every dialog in these tests.
        WhenDialogOpens(Sub(dialog)
                            Dim settings As Frm_FieldsSettings = CType(dialog, Frm_FieldsSettings)
                            ' Next is clicked after each type but the last, so the fourth field is
                            ' still the current one when it is named Amount, and the first three
                            ' keep their default names XXX1 to XXX3, as the export test expects.
                            For Each type As Integer In {6, 7, 3, 5}
                                settings.cboDataType.SelectedIndex = type
                                If type <> 5 Then settings.btnNext.PerformClick()
                            Next
                            settings.txtFieldName.Text = "Amount"
                            settings.btnExit.PerformClick()
                        End Sub)
        m_Main.mnuFieldSettings.PerformClick()
    End Sub

    ''' <summary>
    ''' RowNumbers decides whether the export adds an ID column in front of the fields; the export
    ''' test checks both cases.
    ''' </summary>
    Private Sub NameTable(ByVal Name As String, ByVal RowNumbers As Boolean)
        WhenDialogOpens(Sub(dialog)
                            Dim table As frm_Tablename = CType(dialog, frm_Tablename)
                            table.txtTableName.Text = Name
                            table.AutoRowNo.Checked = RowNumbers
                            table.btnExit.PerformClick()
                        End Sub)
        m_Main.mnuTableName.PerformClick()
    End Sub

    ''' <summary>
    ''' Each query opens its own connection, so it reads what the exports and direct commands have
    ''' written. The data adapter opens and closes the connection for Fill, and the filled DataTable
    ''' stays usable after the connection is disposed.
    ''' </summary>
    Private Function Query(ByVal Sql As String) As DataTable
        Using connection As New SqliteConnection("Data Source=" & m_Database)
            Dim result As New DataTable
            Using adapter As New SqliteDataAdapter(Sql, connection)
                adapter.Fill(result)
            End Using
            Return result
        End Using
    End Function

    <Fact>
    Public Sub ExportBuildsTheTableWithOrWithoutRowNumbers()
        SetFields()
        NameTable("Sales", True)
        ' The answer is queued before the export so that it meets the dialog the export raises.
        AnswerNextDialog(DialogResult.OK)
        m_Main.ExportToDatabase(m_Database)
        ' Ordering by ID makes the first row predictable: the test expects its lowest ID to be 5,
        ' with Baker, 1001 and 37.25 in the three named fields.
        Dim sales As DataTable = Query("SELECT * FROM Sales ORDER BY ID")
        Assert.Equal({"ID", "XXX1", "XXX2", "XXX3", "Amount"}, sales.Columns.Cast(Of DataColumn).Select(Function(column) column.ColumnName))
        Assert.Equal(90, sales.Rows.Count)
        Assert.Equal(5L, CLng(sales.Rows(0)("ID")))
        Assert.Equal("Baker", sales.Rows(0)("XXX2"))
        Assert.Equal(1001L, CLng(sales.Rows(0)("XXX3")))
        Assert.Equal(37.25, CDbl(sales.Rows(0)("Amount")))

        ' The field settings from the first export still apply here. Without row numbers the same
        ' 90 rows come out with four columns and no ID.
        NameTable("Plain", False)
        AnswerNextDialog(DialogResult.OK)
        m_Main.ExportToDatabase(m_Database)
        Dim plain As DataTable = Query("SELECT * FROM Plain")
        Assert.Equal({"XXX1", "XXX2", "XXX3", "Amount"}, plain.Columns.Cast(Of DataColumn).Select(Function(column) column.ColumnName))
        Assert.Equal(90, plain.Rows.Count)
    End Sub

    <Fact>
    Public Sub ExistingTableIsReplacedOnlyOnYes()
        SetFields()
        NameTable("Sales", False)
        AnswerNextDialog(DialogResult.OK)
        m_Main.ExportToDatabase(m_Database)
        ' All rows but Baker's are deleted directly, leaving 5. A later count of 90 then shows the
        ' table was rebuilt, and a count of 5 shows it was left alone.
        Using connection As New SqliteConnection("Data Source=" & m_Database)
            connection.Open()
            Using command As New SqliteCommand("DELETE FROM Sales WHERE XXX2 <> 'Baker'", connection)
                command.ExecuteNonQuery()
            End Using
        End Using

        ' Answering No to the existing-table question keeps the 5 remaining rows.
        AnswerNextDialog(DialogResult.No)
        m_Main.ExportToDatabase(m_Database)
        Assert.Equal(5, Query("SELECT * FROM Sales").Rows.Count)

        ' The OK answer is queued from inside the question's handler, so it applies to the dialog
        ' that follows the Yes and not to the question itself.
        WhenDialogOpens(Sub(question)
                            question.DialogResult = DialogResult.Yes
                            AnswerNextDialog(DialogResult.OK)
                        End Sub)
        m_Main.ExportToDatabase(m_Database)
        Assert.Equal(90, Query("SELECT * FROM Sales").Rows.Count)

        ' The same name in other letters is the same table.
        NameTable("SALES", False)
        ' The question's title repeats the name as typed, SALES. Because SQLite table names ignore
        ' case, the query on SALES reads the rebuilt table.
        Dim asked As String = ""
        WhenDialogOpens(Sub(question)
                            asked = question.Text
                            question.DialogResult = DialogResult.Yes
                            AnswerNextDialog(DialogResult.OK)
                        End Sub)
        m_Main.ExportToDatabase(m_Database)
        Assert.Equal("SALES Already Exists", asked)
        Assert.Equal(90, Query("SELECT * FROM SALES").Rows.Count)
    End Sub

    <Fact>
    Public Sub ExportThatFailsSaysSoAndTheNextOneWorks()
        ' Only the first field is given a type here, with no Next or name, and this export is
        ' expected to end in the Export Error message. The full setup that follows then exports
        ' normally, so the failure leaves nothing that blocks the next export.
        WhenDialogOpens(Sub(dialog)
                            Dim settings As Frm_FieldsSettings = CType(dialog, Frm_FieldsSettings)
                            settings.cboDataType.SelectedIndex = 5
                            settings.btnExit.PerformClick()
                        End Sub)
        m_Main.mnuFieldSettings.PerformClick()
        NameTable("Broken", False)
        Dim said As String = ""
        WhenDialogOpens(Sub(message) said = message.Text)
        m_Main.ExportToDatabase(m_Database)
        Assert.Equal("Export Error", said)

        SetFields()
        NameTable("Sales", False)
        AnswerNextDialog(DialogResult.OK)
        m_Main.ExportToDatabase(m_Database)
        Assert.Equal(90, Query("SELECT * FROM Sales").Rows.Count)
    End Sub

    ''' <summary>
    ''' A yes-or-no field wider than its True, padded with spaces.
    ''' </summary>
    <Fact>
    Public Sub PaddedTrueIsStoredAsTrue()
        ' Each line has the yes-or-no value padded with spaces to a fixed width, "True   " and
        ' "False  ".
        m_Main.LoadFile(TestFile("paid.txt", "Adams  True   12" & vbLf & "Baker  False  34" & vbLf))
        ' Thirteen key presses go to whichever overlay column Overlay_Col_Pos names at that
        ' moment. Because the position is re-read on every pass, each press lands where the
        ' previous one left it; the sixth is Right and the others are Space.
        g_clstxtboxes.Overlay_Col_Pos = 1
        For column As Integer = 1 To 13
            g_clstxtboxes.OverlayColKeyDown(g_clstxtboxes.Over_Lay_Columns(g_clstxtboxes.Overlay_Col_Pos), New KeyEventArgs(If(column = 6, Keys.Right, Keys.Space)))
        Next
        ' The flag is cleared again after the columns change, as in the constructor.
        g_clsAccess.ColumnHeadingsCreated = False
        ' Next moves to the second field, XXX2, which gets the yes-or-no type; the query orders by
        ' XXX1 so Adams (True) comes before Baker (False).
        WhenDialogOpens(Sub(dialog)
                            Dim settings As Frm_FieldsSettings = CType(dialog, Frm_FieldsSettings)
                            settings.btnNext.PerformClick()
                            settings.cboDataType.SelectedIndex = 1
                            settings.btnExit.PerformClick()
                        End Sub)
        m_Main.mnuFieldSettings.PerformClick()
        NameTable("Paid", False)
        AnswerNextDialog(DialogResult.OK)
        m_Main.ExportToDatabase(m_Database)
        Assert.Equal({True, False}, Query("SELECT * FROM Paid ORDER BY XXX1").Rows.Cast(Of DataRow).Select(Function(row) CBool(row("XXX2"))))
    End Sub

    <Fact>
    Public Sub RefusedFieldNameIsRevertedWithItsMessage()
        Dim said As String = ""
        ' The message handler is registered inside the settings handler, so it catches the message
        ' that btnExit raises for the refused name "From"; the first heading stays XXX1.
        WhenDialogOpens(Sub(dialog)
                            Dim settings As Frm_FieldsSettings = CType(dialog, Frm_FieldsSettings)
                            settings.txtFieldName.Text = "From"
                            WhenDialogOpens(Sub(message) said = message.Text)
                            settings.btnExit.PerformClick()
                        End Sub)
        m_Main.mnuFieldSettings.PerformClick()
        Assert.Equal("Wrong Field Name Message", said)
        Assert.Equal("XXX1", g_clsAccess.AccessFieldHeadings(1))
    End Sub

    <Fact>
    Public Sub FieldNameRulesRefuseWhatTheTableCannotTake()
        ' The reason starts as "unchanged" so the test can see that an accepted name leaves it
        ' untouched. FromDate passes even though it begins with a refused word, 30 characters pass
        ' and 31 fail. A name holding both a dot and a pound sign gets the pound-sign message.
        Dim reason As String = "unchanged"
        Assert.True(g_clsAccess.Check_Field_Name("FromDate", reason))
        Assert.Equal("unchanged", reason)
        Assert.True(g_clsAccess.Check_Field_Name(New String("a"c, 30), reason))
        Assert.False(g_clsAccess.Check_Field_Name(New String("a"c, 31), reason))
        Assert.Equal("The Length of this field can only be 30 characters long!", reason)
        Assert.False(g_clsAccess.Check_Field_Name("select", reason))
        Assert.Equal("No SQL Reserved Words can be used as a data field!", reason)
        Assert.False(g_clsAccess.Check_Field_Name("A.B#", reason))
        Assert.Equal("No pound signs are allowed in a Field Name!", reason)
        Assert.False(g_clsAccess.Check_Field_Name("Tab" & vbTab, reason))
        Assert.Equal("No special characters can be included in a Field Name!", reason)
        Assert.False(g_clsAccess.Check_Field_Name("[Name]", reason))
        Assert.Equal("No brackets are allowed in a Field Name!", reason)
    End Sub
End Class
