<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the tests up as the program's start does, and answers its modal windows.
''' </summary>
Public Module TestSupport
    Private m_Ready As Boolean
    Private m_Main As Form1

    ''' <summary>
    ''' As the README's start command: from "/" with "/Program Files" made (the README's test
    ''' command makes it before the profile paths are read), and the profile folders copied by
    ''' CheckFolders.
    ''' </summary>
    Public Sub StartLikeTheProgram()
        If m_Ready Then Return
        Directory.CreateDirectory("/Program Files")
        Environment.CurrentDirectory = "/"
        CheckFolders()
        m_Ready = True
    End Sub

    ''' <summary>
    ''' The main window, shown once for all the tests, as the program's start shows it.
    ''' </summary>
    Public Function MainWindow() As Form1
        StartLikeTheProgram()
        If m_Main Is Nothing Then
            m_Main = Global.Import.My.MyProject.Forms.Form1
            m_Main.Show()
        End If
        Return m_Main
    End Function

    ''' <summary>
    ''' Runs Answer on the next modal window that opens (the newest), then closes it unless
    ''' Answer did.
    ''' </summary>
    Public Sub WhenDialogOpens(ByVal Answer As Action(Of Form))
        Dim clock As New Timer With {.Interval = 100}
        AddHandler clock.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
                                       If open.Modal Then
                                           clock.Stop()
                                           Answer(open)
                                           ' A second Close would end the next modal loop too.
                                           If open.DialogResult = DialogResult.None Then open.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        clock.Start()
    End Sub

    Public Sub AnswerNextDialog(ByVal Answer As DialogResult)
        WhenDialogOpens(Sub(open) open.DialogResult = Answer)
    End Sub

    Public Function TestFile(ByVal Name As String, ByVal Text As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ImportTests")
        Directory.CreateDirectory(folder)
        For Each old As String In Directory.GetFiles(folder, Path.GetFileNameWithoutExtension(Name) & ".*")
            File.Delete(old)
        Next
        File.WriteAllText(Path.Combine(folder, Name), Text)
        Return Path.Combine(folder, Name)
    End Function

    ''' <summary>
    ''' A sales register of five pages, each with a title line holding its page number, a blank
    ''' line, column headings, a rule, 18 lines of date, customer, invoice and amount, and a blank
    ''' line: 115 lines, 90 of them data.
    ''' </summary>
    Public Function SalesRegister() As String
        Dim names() As String = {"Adams", "Baker", "Clark", "Davis", "Evans", "Foster", "Green", "Harris", "Irving", "Jones", "King", "Lewis", "Moore", "Nolan", "Owens", "Parker", "Quinn", "Reed", "Smith", "Turner"}
        Dim register As New Text.StringBuilder
        Dim sale As Integer = 0
        For page As Integer = 1 To 5
            register.Append("ACME SUPPLY CO.        DAILY SALES REGISTER        Page " & page & vbLf & vbLf)
            register.Append("DATE        CUSTOMER          INVOICE      AMOUNT" & vbLf)
            register.Append("----------  ----------------  -------  ----------" & vbLf)
            For line As Integer = 1 To 18
                sale += 1
                register.AppendFormat(Globalization.CultureInfo.InvariantCulture, "{0:00}/{1:00}/2008  {2,-16}  {3,7}  {4,10:0.00}" & vbLf, sale Mod 12 + 1, sale Mod 27 + 1, names(sale Mod 20), 1000 + sale, (sale * 37.25) Mod 5000)
            Next
            register.Append(vbLf)
        Next
        Return register.ToString
    End Function
End Module
