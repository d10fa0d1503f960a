''' <summary>
''' The program's start: the profile folders, then the trial or the key check, then the main window.
''' </summary>
Module StartUp
    Sub Main()
        Dim crypo As cls_Cry = Nothing
        CheckFolders()
        save_demover = My.Settings.DemoVersion
        If save_demover Then
            RunDemo()
        Else
            RunMajorProgram(crypo)
        End If
        Application.Run(Form1)
    End Sub
End Module
