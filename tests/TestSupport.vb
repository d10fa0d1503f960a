<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the tests up as the program's start does, and answers its modal windows.
''' </summary>
Public Module TestSupport
    Private m_Ready As Boolean

    ''' <summary>
    ''' As the README's start command: from "/" with "/Program Files" made (before the profile
    ''' paths are read), and the profile folders copied by CheckFolders.
    ''' </summary>
    Public Sub StartLikeTheProgram()
        If m_Ready Then Return
        Directory.CreateDirectory("/Program Files")
        Environment.CurrentDirectory = "/"
        CheckFolders()
        m_Ready = True
    End Sub

    ''' <summary>
    ''' Closes the next modal window that opens with Answer.
    ''' </summary>
    Public Sub AnswerNextDialog(ByVal Answer As DialogResult)
        Dim clock As New Timer With {.Interval = 100}
        AddHandler clock.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If open.Modal Then
                                           clock.Stop()
                                           open.DialogResult = Answer
                                           open.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        clock.Start()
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
End Module
