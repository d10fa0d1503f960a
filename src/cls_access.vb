' Exports fixed-width text lines into a new table of an Access database through the Jet OLE DB
' provider. The code needs this order: set DatabaseLocation and call DBconnect, call CreateTable,
' size the field arrays with the default property and fill them from index 1, then call
' AddColumnstoTable, ConnectDataset and buildTable. AddColumnstoTable builds the in-memory
' DataTable columns and the CREATE, DROP and SELECT text from the same arrays, so the two schemas
' match by name. buildTable slices each line of prog_global_values.g_clstxtboxes.LinesData by
' Fielddatapos into typed row values and inserts them with a data adapter. Option Compare Text
' makes plain string comparisons here ignore case.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb

Public Class cls_Access

    ''' <summary>
    ''' Table name kept by DatabaseTableName and set by CreateTable. The SQL and the export use
    ''' dtable.TableName instead, so changing this alone renames nothing.
    ''' </summary>
    Dim tablenamestr As String
    ''' <summary>
    ''' Path of the database file. DBconnect reads it into the connection string, so it must be set
    ''' before DBconnect runs.
    ''' </summary>
    Dim dblocation As String

    ''' <summary>
    ''' Reading this default property resizes the three field arrays to dimlenght + 1 elements (0 to
    ''' dimlenght) and always returns False. ReDim without Preserve clears any earlier headings,
    ''' types and lengths. The other methods use only indexes 1 to dimlenght, so pass the field
    ''' count and fill from 1.
    ''' </summary>
    Default Public ReadOnly Property RedimDataTypes(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim AccessFieldHeadings(dimlenght)
            ReDim AccessFieldDataTypes(dimlenght)
            ReDim AccessFieldDataLenght(dimlenght)
            Return False
        End Get
    End Property

    Public Property DatabaseTableName() As String
        Get
            Return tablenamestr
        End Get
        Set(ByVal Value As String)
            tablenamestr = Value
        End Set
    End Property

    Public Property DatabaseLocation() As String
        Get
            Return dblocation
        End Get
        Set(ByVal Value As String)
            dblocation = Value
        End Set
    End Property

    ''' <summary>
    ''' Flag held for callers through ColumnHeadingsCreated; no method in this class reads or sets
    ''' it.
    ''' </summary>
    Private blnColumnHeadingsCreated As Boolean
    Public Property ColumnHeadingsCreated() As Boolean
        Get
            Return blnColumnHeadingsCreated
        End Get
        Set(ByVal Value As Boolean)
            blnColumnHeadingsCreated = Value
        End Set
    End Property

    ''' <summary>
    ''' Flag held for callers through TableNameCreated; no method in this class reads or sets it.
    ''' </summary>
    Private blnTableNameCreated As Boolean
    Public Property TableNameCreated() As Boolean
        Get
            Return blnTableNameCreated
        End Get
        Set(ByVal Value As Boolean)
            blnTableNameCreated = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaces every apostrophe with a space and then trims, so "O'Neil" becomes "O Neil" and
    ''' "Smith'" becomes "Smith". InStr returns 0 once none is left, which ends the loop. buildTable
    ''' applies it to text fields only.
    ''' </summary>
    Public Function RemoveApostrophe(ByVal DataString As String) As String
        Do While InStr(DataString, "'")
            Mid(DataString, InStr(DataString, "'"), 1) = " "
        Loop
        Return Trim(DataString)
    End Function

    ''' <summary>
    ''' Turns every space into an underscore, so "Unit Price" becomes "Unit_Price"; nothing is
    ''' trimmed. AddColumnstoTable and buildTable both pass headings through it, which keeps
    ''' DataTable column names, SQL column names and row lookups identical.
    ''' </summary>
    Public Function RemoveSpaces(ByVal DataString As String) As String
        Do While InStr(DataString, " ")
            Mid(DataString, InStr(DataString, " "), 1) = "_"
        Loop
        Return DataString
    End Function

    'DBAccess data
    Public blnIdWanted As Boolean
    ''' <summary>
    ''' Field arrays filled from index 1 after RedimDataTypes. Index k in each array describes the
    ''' same field, and AccessFieldDataTypes holds ColumnTypes values.
    ''' </summary>
    Public AccessFieldHeadings() As String
    Public AccessFieldDataTypes() As Integer
    ''' <summary>
    ''' Width for text fields, used both as the DataColumn MaxLength and as the n in TEXT (n);
    ''' ignored for other types.
    ''' </summary>
    Public AccessFieldDataLenght() As Short

    Dim DatarowInput As DataRow
    ''' <summary>
    ''' ConnectDataset puts dtable in here, and the Update in buildTable reads the table of that
    ''' name from it.
    ''' </summary>
    Public dbExportDataSet As New DataSet
    ''' <summary>
    ''' Shared by GetTables and buildTable; DBconnect gives it its connection string.
    ''' </summary>
    Public Oledbconnection As New Data.OleDb.OleDbConnection
    Dim connectString As String
    ''' <summary>
    ''' The working table. CreateTable replaces it, so its columns and rows are dropped with each
    ''' new call.
    ''' </summary>
    Public dtable As DataTable

    Dim SelectCommandText As String
    Dim CreateTableCommandText As String
    Dim DropTableCommandText As String
    ''' <summary>
    ''' Codes stored in AccessFieldDataTypes, numbered from byteType as 0 to stringType as 7, so the
    ''' integers callers store must follow this order.
    ''' </summary>
    Public Enum ColumnTypes
        byteType
        booleanType
        singleType
        integerType
        longType
        doubleType
        dateType
        stringType
    End Enum

    Dim passeddatarow As DataRow

    ''' <summary>
    ''' Fills anyOf with the control characters Chr(0) to Chr(31), which Check_Field_Name rejects in
    ''' names. The array is allocated by its field initializer before this runs.
    ''' </summary>
    Public Sub New()
        Dim i As Int32 = 0

        Do
            anyOf(i) = Chr(i)
            i += 1
        Loop While i <= 31
    End Sub

    ''' <summary>
    ''' Rebuilds the columns of dtable and the three SQL statements from the field arrays. Columns
    ''' are cleared first, so calling it again adds no duplicates. Each field adds a typed
    ''' DataColumn and appends its Jet type, with a separator after every field but the last.
    ''' Example: headings Part No and Qty, types stringType and integerType, length 10 give CREATE
    ''' TABLE [T] ([Part_No] TEXT (10),[Qty] INTEGER).
    ''' </summary>
    Public Sub AddColumnstoTable()
        Dim i As Integer
        Dim dCol As DataColumn = New DataColumn()
        Dim dColLast As DataColumn
        dtable.Columns.Clear()
        ' Names are bracketed so a table name with spaces stays one identifier in the SQL.
        CreateTableCommandText = "CREATE TABLE [" & dtable.TableName & "]"
        DropTableCommandText = "DROP TABLE [" & dtable.TableName & "]"
        SelectCommandText = "SELECT * FROM [" & dtable.TableName & "]"
        Dim MyAccessText As String
        MyAccessText = " ("
        ' The optional ID column comes first, and buildTable fills it from LinesDataSortKey. It is
        ' Integer in the DataTable and SINGLE in the database.
        If blnIdWanted = True Then
            dCol.DataType = GetType(Integer)
            dCol.AllowDBNull = False
            dCol.Caption = "ID"
            dCol.ColumnName = "ID"
            MyAccessText &= "[ID]" & " " & "SINGLE, "
            dtable.Columns.Add(dCol)
        End If

        ' Starts at 1 because element 0 of the field arrays is not used.
        For i = 1 To UBound(AccessFieldDataTypes)
            MyAccessText &= "[" & RemoveSpaces(AccessFieldHeadings(i)) & "]" & " "
            Select Case AccessFieldDataTypes(i)
                Case ColumnTypes.booleanType
                    dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(Boolean))
                    If i = UBound(AccessFieldDataTypes) Then
                        MyAccessText &= "BIT"
                    Else
                        MyAccessText &= "BIT" & ", "
                    End If
                Case ColumnTypes.byteType
                    dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(Byte))
                    If i = UBound(AccessFieldDataTypes) Then
                        MyAccessText &= "BYTE"
                    Else
                        MyAccessText &= "BYTE" & ", "
                    End If
                Case ColumnTypes.singleType
                    dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(Single))
                    If i = UBound(AccessFieldDataTypes) Then
                        MyAccessText &= "SINGLE"
                    Else
                        MyAccessText &= "SINGLE" & ", "
                    End If
                Case ColumnTypes.integerType
                    dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(Integer))
                    If i = UBound(AccessFieldDataTypes) Then
                        MyAccessText &= "INTEGER"
                    Else
                        MyAccessText &= "INTEGER" & ", "
                    End If
                Case ColumnTypes.longType
                    dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(Long))
                    If i = UBound(AccessFieldDataTypes) Then
                        MyAccessText &= "LONG"
                    Else
                        MyAccessText &= "LONG" & ", "
                    End If
                Case ColumnTypes.doubleType
                    dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(Double))
                    If i = UBound(AccessFieldDataTypes) Then
                        MyAccessText &= "DOUBLE"
                    Else
                        MyAccessText &= "DOUBLE" & ", "
                    End If
                Case ColumnTypes.dateType
                    dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(DateTime))
                    If i = UBound(AccessFieldDataTypes) Then
                        MyAccessText &= "DATETIME"
                    Else
                        MyAccessText &= "DATETIME" & ", "
                    End If
                Case ColumnTypes.stringType
                    ' The returned column is kept so its MaxLength can be set. A longer value
                    ' assigned in buildTable makes the DataRow throw.
                    dColLast = dtable.Columns.Add(RemoveSpaces(AccessFieldHeadings(i)), GetType(String))
                    dColLast.MaxLength = AccessFieldDataLenght(i)
                    If i = UBound(AccessFieldDataTypes) Then
                        ' Str puts a leading space before a positive number, so Trim$ makes a
                        ' length of 10 read TEXT (10) and not TEXT ( 10).
                        MyAccessText &= "TEXT (" & Trim$(Str(AccessFieldDataLenght(i))) & ")"
                    Else
                        MyAccessText &= "TEXT (" & Trim$(Str(AccessFieldDataLenght(i))) & ")" & ","
                    End If
            End Select
        Next
        CreateTableCommandText &= MyAccessText & ")"

    End Sub

    ''' <summary>
    ''' Creates the table in the database and fills it from every line in LinesData. If the table
    ''' already exists, the user is asked to drop it. Declining, or a drop that fails, leaves ans as
    ''' No, so nothing is created and no message follows. Any error after the drop step lands in the
    ''' Catch, and Finally closes the connection in every case.
    ''' </summary>
    Public Sub buildTable()
        Dim dt As DataTable
        ' GetTables opens and closes the connection itself, so it runs before Open here; opening a
        ' connection that is already open would throw.
        dt = GetTables(Oledbconnection)
        Oledbconnection.Open()
        Dim myCommand As New Data.OleDb.OleDbCommand(CreateTableCommandText, Oledbconnection)
        Dim droptableCommand As New Data.OleDb.OleDbCommand(DropTableCommandText, Oledbconnection)
        Dim ans As MsgBoxResult
        ' With no user tables in the file there is nothing to clash with, so creation goes ahead.
        If dt.Rows.Count > 0 Then


            Dim i As Integer

            Dim Exists As Boolean
            i = 0
            Exists = False
            Do While i < dt.Rows.Count
                ' Column 2 of an OLE DB tables schema row is TABLE_NAME. Table names match in any
                ' case, as the database's own names do.
                If StrComp(dtable.TableName, CStr(dt.Rows(i).ItemArray(2)), CompareMethod.Text) = 0 Then

                    Exists = True

                End If
                i = i + 1
            Loop
            If Exists = True Then
                ans = MsgBox("The table already exists would you like to delete the whole table?", MsgBoxStyle.YesNo, dtable.TableName & " Already Exists")
                If ans = MsgBoxResult.Yes Then
                    Try
                        droptableCommand.ExecuteNonQuery()
                    Catch
                        MsgBox("The database table " & dtable.TableName & " is locked" & _
                                                   vbNewLine & "For the database of " & Oledbconnection.DataSource, MsgBoxStyle.Exclamation, "Database Table Error")
                        ' A failed drop is treated like No, so the CREATE that would clash is
                        ' skipped.
                        ans = MsgBoxResult.No
                    End Try

                End If
            Else
                ans = MsgBoxResult.Yes
            End If
        Else
            ans = MsgBoxResult.Yes
        End If
        Try
        If ans = MsgBoxResult.Yes Then
        ' CREATE runs before any row is built, so a later row error leaves the new table in the
        ' database with no records.
        myCommand.ExecuteNonQuery()

        Dim da As New Data.OleDb.OleDbDataAdapter(SelectCommandText, Oledbconnection)
        ' The command builder derives the INSERT from the SELECT's columns, which is why the SQL
        ' column names must match those of the DataTable.
        Dim commandBuilder As New Data.OleDb.OleDbCommandBuilder(da)
        Dim rowId As Integer
        Dim k As Integer

        da.InsertCommand = commandBuilder.GetInsertCommand()

        ' Lines and sort keys are read from index 1, one row per line.
        For rowId = 1 To UBound(prog_global_values.g_clstxtboxes.LinesData)
            DatarowInput = dtable.NewRow
            If blnIdWanted Then DatarowInput("Id") = prog_global_values.g_clstxtboxes.LinesDataSortKey(rowId)
            For k = 1 To UBound(AccessFieldDataTypes)

                If AccessFieldDataTypes(k) = ColumnTypes.doubleType Or AccessFieldDataTypes(k) = ColumnTypes.longType Or AccessFieldDataTypes(k) = ColumnTypes.integerType Or AccessFieldDataTypes(k) = ColumnTypes.singleType Then
                    ' Fielddatapos(1, k) is the 1-based start and Fielddatapos(2, k) the position
                    ' just past the field, so start 5 and end 12 take characters 5 to 11. A blank
                    ' numeric field is stored as 0. Text that CDbl cannot read throws before
                    ' Update, so no row of the run is saved, and the export says so below.
                    If Len(Trim$(Mid$(prog_global_values.g_clstxtboxes.LinesData(rowId), prog_global_values.g_clstxtboxes.Fielddatapos(1, k), prog_global_values.g_clstxtboxes.Fielddatapos(2, k) - prog_global_values.g_clstxtboxes.Fielddatapos(1, k)))) = 0 Then
                        DatarowInput(RemoveSpaces(AccessFieldHeadings(k))) = 0
                    Else
                        DatarowInput(RemoveSpaces(AccessFieldHeadings(k))) = CDbl(Trim$(Mid$(prog_global_values.g_clstxtboxes.LinesData(rowId), prog_global_values.g_clstxtboxes.Fielddatapos(1, k), prog_global_values.g_clstxtboxes.Fielddatapos(2, k) - prog_global_values.g_clstxtboxes.Fielddatapos(1, k))))

                    End If
                End If

                ' A slice that IsDate rejects is skipped, so the column keeps its DBNull default
                ' for that row.
                If AccessFieldDataTypes(k) = ColumnTypes.dateType Then
                    If IsDate(Mid$(prog_global_values.g_clstxtboxes.LinesData(rowId), prog_global_values.g_clstxtboxes.Fielddatapos(1, k), prog_global_values.g_clstxtboxes.Fielddatapos(2, k) - prog_global_values.g_clstxtboxes.Fielddatapos(1, k))) = True Then
                        DatarowInput(RemoveSpaces(AccessFieldHeadings(k))) = (Mid$(prog_global_values.g_clstxtboxes.LinesData(rowId), prog_global_values.g_clstxtboxes.Fielddatapos(1, k), prog_global_values.g_clstxtboxes.Fielddatapos(2, k) - prog_global_values.g_clstxtboxes.Fielddatapos(1, k)))
                    End If
                End If

                If AccessFieldDataTypes(k) = ColumnTypes.booleanType Then

                    ' This StrComp follows Option Compare Text, so True in any casing matches. The
                    ' slice is trimmed, so a padded "True " is stored as True.
                    If StrComp(Trim$(Mid$(prog_global_values.g_clstxtboxes.LinesData(rowId), prog_global_values.g_clstxtboxes.Fielddatapos(1, k), prog_global_values.g_clstxtboxes.Fielddatapos(2, k) - prog_global_values.g_clstxtboxes.Fielddatapos(1, k))), "True") = 0 Then
                        DatarowInput(RemoveSpaces(AccessFieldHeadings(k))) = True
                    Else
                        DatarowInput(RemoveSpaces(AccessFieldHeadings(k))) = False
                    End If

                End If

                ' The text slice is assigned as it stands and the Byte column converts it. Text it
                ' cannot convert throws into the Catch.
                If AccessFieldDataTypes(k) = ColumnTypes.byteType Then
                    DatarowInput(RemoveSpaces(AccessFieldHeadings(k))) = (Mid$(prog_global_values.g_clstxtboxes.LinesData(rowId), prog_global_values.g_clstxtboxes.Fielddatapos(1, k), prog_global_values.g_clstxtboxes.Fielddatapos(2, k) - prog_global_values.g_clstxtboxes.Fielddatapos(1, k)))
                End If
                If AccessFieldDataTypes(k) = ColumnTypes.stringType Then
                    ' Text is trimmed and its apostrophes blanked. A result longer than the field
                    ' width throws because of the column's MaxLength.
                    DatarowInput(RemoveSpaces(AccessFieldHeadings(k))) = RemoveApostrophe(Trim$(Mid$(prog_global_values.g_clstxtboxes.LinesData(rowId), prog_global_values.g_clstxtboxes.Fielddatapos(1, k), prog_global_values.g_clstxtboxes.Fielddatapos(2, k) - prog_global_values.g_clstxtboxes.Fielddatapos(1, k))))

                End If

            Next
            ' Rows are only added to dtable here. The single Update below sends them, so any
            ' failure before it saves none of them.
            dtable.Rows.Add(DatarowInput)
        Next

        ' Update runs the InsertCommand for each added row of the table named dtable.TableName in
        ' dbExportDataSet, so ConnectDataset must have put dtable there.
        da.Update(dbExportDataSet, dtable.TableName)
        ' The count shown is the number of input lines, not a count returned by Update.
        MsgBox("The table " & dtable.TableName & " has been created!" & vbNewLine & "For the database of " & Oledbconnection.DataSource & vbNewLine & "Records Added " & Str(UBound(prog_global_values.g_clstxtboxes.LinesData)), MsgBoxStyle.Information, "Export Complete")

        da.Dispose()
        commandBuilder.Dispose()
        End If
        Catch ex As Exception
            MsgBox("The table " & dtable.TableName & " could not be completed:" & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "Export Error")
        Finally
            Oledbconnection.Close()
            myCommand.Dispose()
            droptableCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only sets the connection string for the Jet OLE DB 4.0 provider, with dblocation as the data
    ''' source; nothing is opened here.
    ''' </summary>
    Public Sub DBconnect()
        connectString = "Provider=Microsoft.Jet.OleDb.4.0;Data Source=" & dblocation
        Oledbconnection.ConnectionString = connectString

    End Sub


    ''' <summary>
    ''' Returns schema rows for user tables only, because the fourth restriction limits TABLE_TYPE
    ''' to TABLE while the first three leave catalog, schema and name open. conn must be closed on
    ''' entry, and it is closed again before returning.
    ''' </summary>
    Public Function GetTables(ByVal conn As OleDbConnection) As DataTable
        conn.Open()
        Dim dt As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New [Object]() {Nothing, Nothing, Nothing, "TABLE"})
        conn.Close()
        Return dt
    End Function

    Public Sub ConnectDataset()

        ' A DataSet throws on a second table of the same name, so any earlier table under this
        ' name is removed first.
        If dbExportDataSet.Tables.Contains(dtable.TableName) = True Then
            dbExportDataSet.Tables.Remove(dtable.TableName)
        End If
        dbExportDataSet.Tables.Add(dtable)

    End Sub

    ''' <summary>
    ''' Starts a new empty DataTable under TableName, and AddColumnstoTable must follow before the
    ''' table is usable. MinimumCapacity only presizes storage. CaseSensitive False makes string
    ''' comparisons within the table ignore case.
    ''' </summary>
    Public Sub CreateTable(ByVal TableName As String)
        DatabaseTableName = TableName
        dtable = New DataTable(TableName)
        dtable.MinimumCapacity = 100
        dtable.CaseSensitive = False

    End Sub


    Public Sub AddDataRow()

        dtable.Rows.Add(passeddatarow)

    End Sub

    ''' <summary>
    ''' The constructor fills this with the 32 control characters.
    ''' </summary>
    Private anyOf() As Char = New Char(0 To 31) {}

    ''' <summary>
    ''' Tests a proposed field name against reserved type and SQL words, a 30-character limit,
    ''' punctuation and control characters. Every test runs with no early exit, so Reason ends as
    ''' the message of the last failing test. For example, Qty-On.Hand fails the period and
    ''' arithmetic tests and returns False with the arithmetic message. When all tests pass it
    ''' returns True and leaves Reason unchanged, so a value set before the call survives.
    ''' </summary>
    Public Function Check_Field_Name(ByVal string_in As String, ByRef Reason As String) As Boolean
        '------------------------------------------------------------------------------
        'Function to Check names of fields for odd characters
        '------------------------------------------------------------------------------
        Dim blnGoodName As Boolean
        blnGoodName = True
        ' Only whole-name matches count, in any case, so from is rejected but FromDate passes.
        ' Spaces are allowed, and RemoveSpaces later turns them into underscores.
        If StrComp(string_in, "From", CompareMethod.Text) = 0 Or StrComp(string_in, "To", CompareMethod.Text) = 0 Or StrComp(string_in, "Select", CompareMethod.Text) = 0 Or StrComp(string_in, "On", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "No SQL Reserved Words can be used as a data field!"
        End If
        If StrComp(string_in, "Date", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Date Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "Time", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Time Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "Single", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Single Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "Double", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Double Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "Integer", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Integer Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "String", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "String Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "Long", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Long Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "Text", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Text Field Name you entered is not valid!"
        End If
        If StrComp(string_in, "Char", CompareMethod.Text) = 0 Then
            blnGoodName = False
            Reason = "Char Field Name you entered is not valid!"
        End If

        ' A name of 31 characters or more fails; exactly 30 passes.
        If Len(string_in) > 30 Then
            blnGoodName = False
            Reason = "The Length of this field can only be 30 characters long!"
        End If
        If InStr(string_in, ".") <> 0 Then
            blnGoodName = False
            Reason = "No periods are allowed in a Field Name!"
        End If
        If InStr(string_in, "!") <> 0 Then
            blnGoodName = False
            Reason = "No exclamation points are allowed in a Field Name!"
        End If
        If InStr(string_in, "#") <> 0 Then
            blnGoodName = False
            Reason = "No pound signs are allowed in a Field Name!"
        End If
        If InStr(string_in, "@") <> 0 Then
            blnGoodName = False
            Reason = "No at signs are allowed in a Field Name!"
        End If
        If InStr(string_in, "$") <> 0 Then
            blnGoodName = False
            Reason = "No dollar signs are allowed in a Field Name!"
        End If
        If InStr(string_in, "%") <> 0 Then
            blnGoodName = False
            Reason = "No percent signs are allowed in a Field Name!"
        End If
        If InStr(string_in, "^") <> 0 Then
            blnGoodName = False
            Reason = "This special charater ^ is not allowed in a Field Name!"
        End If
        If InStr(string_in, "&") <> 0 Then
            blnGoodName = False
            Reason = "No ampersands signs are allowed in a Field Name!"
        End If
        If InStr(string_in, ")") <> 0 Or InStr(string_in, "(") <> 0 Then
            blnGoodName = False
            Reason = "No prentices are allowed in a Field Name!"
        End If
        If InStr(string_in, "]") <> 0 Or InStr(string_in, "[") <> 0 Or InStr(string_in, "{") <> 0 Or InStr(string_in, "}") <> 0 Then
            blnGoodName = False
            Reason = "No brackets are allowed in a Field Name!"
        End If
        If InStr(string_in, ",") <> 0 Then
            blnGoodName = False
            Reason = "No commas are allowed in a Field Name!"
        End If
        If InStr(string_in, "?") <> 0 Then
            blnGoodName = False
            Reason = "No question marks are allowed in a Field Name!"
        End If
        If InStr(string_in, ":") <> 0 Then
            blnGoodName = False
            Reason = "No colons are allowed in a Field Name!"
        End If
        If InStr(string_in, ";") <> 0 Then
            blnGoodName = False
            Reason = "No semi-colons are allowed in a Field Name!"
        End If
        If InStr(string_in, "~") <> 0 Then
            blnGoodName = False
            Reason = "This ~ Character is not allowed in a Field Name!"
        End If
        If InStr(string_in, "`") <> 0 Then
            blnGoodName = False
            Reason = "This ` Character is not allowed in a Field Name!"
        End If
        If InStr(string_in, "|") <> 0 Then
            blnGoodName = False
            Reason = "This | Character is not allowed in a Field Name!"
        End If
        If InStr(string_in, "/") <> 0 Then
            blnGoodName = False
            Reason = "No back slashes are allowed in a Field Name!"
        End If
        If InStr(string_in, "'") <> 0 Or InStr(string_in, """") <> 0 Then
            blnGoodName = False
            Reason = "No single or double quotes are allowed in a Field Name!"
        End If
        If InStr(string_in, ">") <> 0 Or InStr(string_in, "<") <> 0 Then
            blnGoodName = False
            Reason = "No greater than or less than signs are allowed in a Field Name!"
        End If
        If InStr(string_in, "+") <> 0 Or InStr(string_in, "-") <> 0 Or InStr(string_in, "*") <> 0 Or InStr(string_in, "\") <> 0 Or InStr(string_in, "=") <> 0 Then
            blnGoodName = False
            Reason = "No arithmetic signs are allowed in a Field Name!"
        End If
        ' Catches tabs, line breaks and the other control characters held in anyOf.
        If string_in.IndexOfAny(anyOf) <> -1 Then
            blnGoodName = False
            Reason = "No special characters can be included in a Field Name!"

        End If
        Check_Field_Name = blnGoodName
    End Function

End Class
