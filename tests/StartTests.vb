Imports System.Security.Cryptography

''' <summary>
''' The start: the trial's count of tries and the key file encryption.
''' </summary>
Public Class StartTests
    Public Sub New()
        ' StartLikeTheProgram returns at once after its first run, so later tests reuse the same
        ' folders and working directory.
        StartLikeTheProgram()
    End Sub

    Private Sub ClearTrial()
        ' Removes the tries file, the four marker files and the Names registry key (False means no
        ' error when it is absent), then calls RebuildKeys, so the next start counts as a first
        ' start.
        File.Delete(g_clsAppInfo.IPR & "Trys.Dat")
        ' Both marker folders are /Program Files here (DESIGN.md); Mono maps "\" in File.Open but
        ' not in File.Delete of a relative path.
        For Each marker As String In {"LYU345A.sys", "RE3RRZ.dll", "L47.ocx", "WIN32.sys"}
            File.Delete("/Program Files/" & marker)
        Next
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Names", False)
        g_clsAppInfo.RebuildKeys()
    End Sub

    Private Function StartTrial() As frm_Demo
        Dim demo As New frm_Demo
        demo.Show()
        Return demo
    End Function

    Private Sub ContinueTrial(ByVal demo As frm_Demo)
        ' Yes is queued for the confirmation the Continue click raises.
        AnswerNextDialog(DialogResult.Yes)
        demo.btnContinue.PerformClick()
    End Sub

    <Fact>
    Public Sub FirstStartGivesTenTriesAndEachContinuedStartCountsOne()
        ClearTrial()
        Dim demo As frm_Demo = StartTrial()
        Assert.Equal("You have 10 more trys!", demo.lblMainMessage.Text)
        ContinueTrial(demo)
        ' The first continued start leaves the LYU345A.sys marker behind.
        Assert.True(File.Exists("/Program Files/LYU345A.sys"))

        demo = StartTrial()
        Assert.Equal("You have 9 more trys!", demo.lblMainMessage.Text)
        ContinueTrial(demo)
        demo = StartTrial()
        Assert.Equal("You have 8 more trys!", demo.lblMainMessage.Text)
        Assert.True(demo.btnContinue.Visible)
        demo.ContinueIt = True
        demo.Close()
        ClearTrial()
    End Sub

    <Fact>
    Public Sub TriesUsedUpEndTheTrial()
        ClearTrial()
        ' Ten continued starts use up the ten tries, so the eleventh start shows the expiry, hides
        ' Continue and sets ExitIt.
        For start As Integer = 1 To 10
            ContinueTrial(StartTrial())
        Next
        Dim demo As frm_Demo = StartTrial()
        Assert.Equal("Your trial offer has expired", demo.lblMainMessage.Text)
        Assert.False(demo.btnContinue.Visible)
        Assert.True(demo.ExitIt)
        demo.ExitIt = False
        demo.ContinueIt = True
        demo.Close()
        ClearTrial()
    End Sub

    <Fact>
    Public Sub EncryptedFileDecryptsWithItsKeyAndNotWithAnother()
        Dim secret As String = Path.Combine(Path.GetTempPath(), "secret.dat")
        ' Encrypts a fixed text with the password first and its key file; DecryptFile(False)
        ' writes the plain text to temp.Dat in the IPR folder.
        Dim crypo As New cls_Cry("Rijndael")
        crypo.SetPassword("first", Path.Combine(Path.GetTempPath(), "first.key"))
        crypo.Data = "DVFS4TS100PR1"
        crypo.SourceFileName = secret
        crypo.EncryptFile()
        Assert.NotEqual("DVFS4TS100PR1", File.ReadAllText(secret))
        crypo.DecryptFile(False)
        Assert.Equal("DVFS4TS100PR1", G_Valid.ReadFileAsString(g_clsAppInfo.IPR & "temp.Dat"))

        Dim other As New cls_Cry("Rijndael")
        other.SetPassword("second", Path.Combine(Path.GetTempPath(), "second.key"))
        other.SourceFileName = secret
        ' A second object with another password must fail with a CryptographicException or a type
        ' derived from it.
        Assert.ThrowsAny(Of CryptographicException)(Sub() other.DecryptFile(False))
    End Sub
End Class
