' Enforces a trial limit on program runs before the main program starts. Load reads a run counter
' and a paired random value from the encrypted Trys.Dat through cls_Cry, checks the random value
' against the registry, and decides whether to offer another run or show the expired state. The
' Continue button or the close dialog writes the counter and a new random value back, then calls
' WriteReg and EncryptFile, always in that order. On first use, FirstTime drops four marker files
' and a registry key; AlreadyPresent checks for those later, so a deleted Trys.Dat can still be
' detected.
Option Compare Text
Imports System
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Text
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms.DialogResult


Public Class frm_Demo
    ''' <summary>
    ''' When True, closing the form ends the process at once without saving anything; the expired
    ''' paths set it.
    ''' </summary>
    Public ExitIt As Boolean
    ''' <summary>
    ''' Remaining run count kept as a string and converted with CType or CInt wherever it is
    ''' compared; the value 10 marks a fresh install that has not yet been continued.
    ''' </summary>
    Public notimes As String
    ''' <summary>
    ''' Text after the first dash in the decrypted counter file, compared with crypo_demo.readregkey
    ''' during Load.
    ''' </summary>
    Public RND_Key As String
    ''' <summary>
    ''' Set once the user chooses to go on; FormClosed then saves the counter without showing the
    ''' close dialog.
    ''' </summary>
    Public ContinueIt As Boolean
    ''' <summary>
    ''' Created in Load, so every save path in this form needs Load to have run first.
    ''' </summary>
    Private crypo_demo As cls_Cry

    ''' <summary>
    ''' Decides on close whether to end the process, save the counter, or mark the trial expired,
    ''' based on ExitIt, ContinueIt and the close dialog.
    ''' </summary>
    Private Sub frm_Demo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If ExitIt = True Then
            End
        End If
        ' The form was closed without Continue, so the user is asked; any answer other than No
        ' ends the process without saving.
        If ContinueIt = False Then
            Dim result As DialogResult = dlg_MsgCloseFormDemo.ShowDialog()
            If result = Windows.Forms.DialogResult.No Then
                ' A count of 9 here means the stored value was 10 (first run never continued); if
                ' the marker files or key already exist, this is treated as a reinstall and the
                ' trial is expired.
                If CType(notimes, Integer) = 9 Then
                    If AlreadyPresent() = True Then
                        MessageBox.Show("The demo program was already installed and the your trial period is over please purchase the software.", "Trial Period Expired", MessageBoxButtons.OK)
                        lblMainMessage.Text = "Your trial offer has expired"
                        lblDescription.Text = "Click on the link above to purchase the software."
                        btnContinue.Visible = False
                        lblreportissue.Visible = True
                        ExitIt = True
                        ' Storing 0 means the next Load decrements it to -1 and shows the expired
                        ' state.
                        notimes = "0"
                        Dim idata As New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                        idata.Write(notimes & "-" & crypo_demo.GetRnno)
                        idata.Close()
                        crypo_demo.WriteReg()
                        crypo_demo.EncryptFile()
                        End
                    Else
                        ContinueIt = True
                        Dim idata As New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                        idata.Write(notimes & "-" & crypo_demo.GetRnno)
                        idata.Close()
                        crypo_demo.WriteReg()
                        crypo_demo.EncryptFile()
                    End If
                Else
                    ' Every save writes "count-random" into Trys.Dat and then calls WriteReg and
                    ' EncryptFile, so the file and the registry are refreshed in the same step.
                    ContinueIt = True
                    Dim idata As New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                    idata.Write(notimes & "-" & crypo_demo.GetRnno)
                    idata.Close()
                    crypo_demo.WriteReg()
                    crypo_demo.EncryptFile()
                End If
            Else
                End
            End If
        Else
            ' Continue already chose to go on, so the counter is saved with no question asked.
            Dim idata As New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
            idata.Write(notimes & "-" & crypo_demo.GetRnno)
            idata.Close()
            crypo_demo.WriteReg()
            crypo_demo.EncryptFile()
        End If
    End Sub

    ''' <summary>
    ''' Picks one of three starting states: an existing counter file to validate, a missing file
    ''' with traces of an earlier install, or a true first run.
    ''' </summary>
    Private Sub frm_Demo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AssemblyInfo As New AssemblyInfo()
        crypo_demo = New cls_Cry("Rijndael")
        ' Later EncryptFile and DecryptFileDemo calls in this form rely on the key file and
        ' SourceFileName set here.
        crypo_demo.SetPassword("PASSWORD_PLACEHOLDER", prog_global_values.g_clsAppInfo.IPR & "Demo_Key.Dat")
        crypo_demo.SourceFileName = prog_global_values.g_clsAppInfo.IPR & "Trys.Dat"
        If File.Exists(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat") = True Then
            crypo_demo.DecryptFileDemo(False)
            lblDescription.Text = AssemblyInfo.Description
            lblreportissue.Visible = False
            Dim idata As StreamWriter
            Dim intIndex As Integer
            Dim FromFile2 As FileStream
            Dim strKey2 As String
            ExitIt = False
            ' FileMode.Open throws if temp2.dat is not there after DecryptFileDemo.
            FromFile2 = New FileStream(prog_global_values.g_clsAppInfo.IPR & "temp2.dat", FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim bytKey2(CInt(FromFile2.Length - 1)) As Byte
            FromFile2.Read(bytKey2, 0, bytKey2.Length)
            FromFile2.Close()
            strKey2 = System.Text.Encoding.UTF8.GetString(bytKey2)
            ' For decrypted text "7-ABC", InStr returns 2, so intIndex is 3, RND_Key becomes "ABC"
            ' and notimes becomes "7"; the text must contain a dash, or Mid gets a negative length
            ' and throws.
            intIndex = InStr(strKey2, "-") + 1
            RND_Key = Mid(strKey2, intIndex)
            notimes = Mid(strKey2, 1, intIndex - 2)
            ' Overwrites the plain text copy with "0" once it has been parsed.
            idata = New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "temp2.dat")
            idata.Write("0")
            idata.Close()
            ' The message shows the count before it is lowered, so a stored 7 reads "7 more trys"
            ' and notimes becomes 6.
            lblMainMessage.Text = "You have " & notimes.ToString & " more trys!"
            notimes = CInt(notimes) - 1
            ' ValdReg is called before readregkey is compared; a random value that differs from
            ' the registry one expires the trial and deletes Trys.Dat, so the next Load falls to
            ' the missing file branch.
            crypo_demo.ValdReg()
            If StrComp(crypo_demo.readregkey, RND_Key, CompareMethod.Text) <> 0 Then
                LnkDemoError.Visible = True
                lblMainMessage.Text = "Your trial offer has expired"
                lblDescription.Text = "Click on the button above named 'To purchase Import to Export click here you have to be connection to the internet' to buy the software."
                btnContinue.Visible = False
                lblreportissue.Visible = True
                ExitIt = True
                If System.IO.File.Exists(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat") Then
                    Kill(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                End If
            End If
            ' A stored 0 becomes -1 here and expires the trial; counts 0 and up go on.
            If CInt(notimes) < 0 Then
                LnkDemoError.Visible = True
                lblMainMessage.Text = "Your trial offer has expired"
                lblDescription.Text = "Click on the button above named 'To purchase Import to Export click here you have to be connection to the internet' to buy the software."
                btnContinue.Visible = False
                lblreportissue.Visible = True
                ExitIt = True
            Else
                ' A new random value for this run is made here and written with the counter when
                ' the form saves.
                crypo_demo.MakeRN()
            End If
        Else
            ' With no counter file, any marker file or the registry key counts as proof of an
            ' earlier install.
            If AlreadyPresent() = True Then
                lblMainMessage.Text = "File " & prog_global_values.g_clsAppInfo.IPR & "Trys.Dat is missing"
                lblDescription.Text = "The program needs this file to continue please restore the orginal file or click on the button above to purchase the software."
                btnContinue.Visible = False
                lblreportissue.Visible = True
                ExitIt = True
            Else
                lblDescription.Text = AssemblyInfo.Description
                Dim idata As StreamWriter
                crypo_demo.MakeRN()
                ' First run: the counter starts at 10 and is saved at once, before the user
                ' chooses anything.
                notimes = "10"
                idata = New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                idata.Write(notimes & "-" & crypo_demo.GetRnno)
                idata.Close()
                crypo_demo.WriteReg()
                crypo_demo.SourceFileName = prog_global_values.g_clsAppInfo.IPR & "Trys.Dat"
                crypo_demo.EncryptFile()
            End If
        End If
        ' Cleared on every Load path, so FormClosed asks the user unless Continue is clicked.
        ContinueIt = False
    End Sub

    ''' <summary>
    ''' End stops the process without raising FormClosed, so nothing is saved for this run.
    ''' </summary>
    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        End
    End Sub

    ''' <summary>
    ''' On Yes, handles the first two counts specially, then closes the form with ContinueIt set so
    ''' FormClosed saves the counter.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        dlg_MsgContinueDemo.TimesCount = notimes
        Dim result As DialogResult = dlg_MsgContinueDemo.ShowDialog()
        If result = Windows.Forms.DialogResult.Yes Then
            ' Same reinstall check as in FormClosed; on expiry the counter is stored as 0 and the
            ' form stays open with ExitIt set.
            If CType(notimes, Integer) = 9 Then
                If AlreadyPresent() = True Then
                    MessageBox.Show("The demo program was already installed and the your trial period is over please purchase the software.", "Trial Period Expired", MessageBoxButtons.OK)
                    lblMainMessage.Text = "Your trial offer has expired"
                    lblDescription.Text = "Click on the link above to purchase the software."
                    btnContinue.Visible = False
                    lblreportissue.Visible = True
                    ExitIt = True
                    notimes = "0"
                    Dim idata As New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                    idata.Write(notimes & "-" & crypo_demo.GetRnno)
                    idata.Close()
                    crypo_demo.WriteReg()
                    crypo_demo.EncryptFile()
                    ' Leaves without closing, so the user sees the expired message; a later close
                    ' ends the process through ExitIt.
                    Exit Sub
                Else
                    ContinueIt = True
                    Dim idata As New StreamWriter(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                    idata.Write(notimes & "-" & crypo_demo.GetRnno)
                    idata.Close()
                    crypo_demo.WriteReg()
                    crypo_demo.EncryptFile()
                    ' Marker files are created only when none exist yet, because FirstTime opens
                    ' them with FileMode.CreateNew.
                    If AlreadyPresent() = False Then
                        Me.Cursor = Cursors.WaitCursor
                        FirstTime()
                        Me.Cursor = Cursors.Default
                    End If
                End If
            ElseIf CType(notimes, Integer) = 10 Then
                ' Count 10 means Continue was clicked in the same session as first install; new
                ' markers are made and the count drops to 9 before the close saves it.
                crypo_demo.MakeRN()
                FirstTime()
                notimes = "9"
            End If
            ' Closing raises FormClosed, which sees ContinueIt and saves the counter.
            ContinueIt = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns True if the "Names" key (CheckForKey not -1) or any of the four marker files exists;
    ''' every check runs and each can only turn the result on.
    ''' </summary>
    Private Function AlreadyPresent() As Boolean
        AlreadyPresent = False
        If prog_global_values.g_clsAppInfo.CheckForKey("Names") <> -1 Then
            AlreadyPresent = True
        End If
        If System.IO.File.Exists(prog_global_values.g_clsAppInfo.CopyValid & "LYU345A.sys") <> False Then
            AlreadyPresent = True
        End If
        If System.IO.File.Exists(prog_global_values.g_clsAppInfo.CopyValid & "RE3RRZ.dll") <> False Then
            AlreadyPresent = True
        End If
        If System.IO.File.Exists(prog_global_values.g_clsAppInfo.CopyValid & "L47.ocx") <> False Then
            AlreadyPresent = True
        End If
        If File.Exists(prog_global_values.g_clsAppInfo.CopyValid2 & "WIN32.sys") <> False Then
            AlreadyPresent = True
        End If
    End Function

    ''' <summary>
    ''' Writes four marker files of random characters, marks the last one hidden, creates the
    ''' registry key and sets default grid colors.
    ''' </summary>
    Private Sub FirstTime()
        Dim OutFile As FileStream
        Dim rndChar As Random = New Random()
        Dim rndLength As Random = New Random()
        Dim rndChars(25) As Integer
        Dim ex As String = ""
        Dim strOutputfile As String = g_clsAppInfo.OS_DRIVE
        Dim intAdd As Integer
        Dim intrnd As Integer
        For i As Integer = 1 To 4
            ' Each file gets a random target length between 17898 and 64999.
            intrnd = rndLength.Next(17898, 65000)
            ' Stepping by 100 from 1, a target of 17898 runs 179 times, and each pass appends 100
            ' characters built from 25 random codes in 1 to 254.
            For intAdd = 1 To intrnd Step 100
                rndChars(1) = rndChar.Next(1, 255)
                rndChars(2) = rndChar.Next(1, 255)
                rndChars(3) = rndChar.Next(1, 255)
                rndChars(4) = rndChar.Next(1, 255)
                rndChars(5) = rndChar.Next(1, 255)
                rndChars(6) = rndChar.Next(1, 255)
                rndChars(7) = rndChar.Next(1, 255)
                rndChars(8) = rndChar.Next(1, 255)
                rndChars(9) = rndChar.Next(1, 255)
                rndChars(10) = rndChar.Next(1, 255)
                rndChars(11) = rndChar.Next(1, 255)
                rndChars(12) = rndChar.Next(1, 255)
                rndChars(13) = rndChar.Next(1, 255)
                rndChars(14) = rndChar.Next(1, 255)
                rndChars(15) = rndChar.Next(1, 255)
                rndChars(16) = rndChar.Next(1, 255)
                rndChars(17) = rndChar.Next(1, 255)
                rndChars(18) = rndChar.Next(1, 255)
                rndChars(19) = rndChar.Next(1, 255)
                rndChars(20) = rndChar.Next(1, 255)
                rndChars(21) = rndChar.Next(1, 255)
                rndChars(22) = rndChar.Next(1, 255)
                rndChars(23) = rndChar.Next(1, 255)
                rndChars(24) = rndChar.Next(1, 255)
                rndChars(25) = rndChar.Next(1, 255)

                ' Ten fixed groups of ten characters reuse the same 25 codes in repeating orders.
                ex = ex & Chr(rndChars(1)) & Chr(rndChars(2)) & Chr(rndChars(3)) & Chr(rndChars(4)) & Chr(rndChars(5)) & Chr(rndChars(6)) & Chr(rndChars(7)) & Chr(rndChars(8)) & Chr(rndChars(9)) & Chr(rndChars(10))
                ex = ex & Chr(rndChars(11)) & Chr(rndChars(6)) & Chr(rndChars(12)) & Chr(rndChars(13)) & Chr(rndChars(14)) & Chr(rndChars(2)) & Chr(rndChars(15)) & Chr(rndChars(16)) & Chr(rndChars(17)) & Chr(rndChars(5))
                ex = ex & Chr(rndChars(18)) & Chr(rndChars(19)) & Chr(rndChars(20)) & Chr(rndChars(12)) & Chr(rndChars(21)) & Chr(rndChars(22)) & Chr(rndChars(23)) & Chr(rndChars(1)) & Chr(rndChars(24)) & Chr(rndChars(25))

                ex = ex & Chr(rndChars(1)) & Chr(rndChars(2)) & Chr(rndChars(3)) & Chr(rndChars(4)) & Chr(rndChars(5)) & Chr(rndChars(6)) & Chr(rndChars(7)) & Chr(rndChars(8)) & Chr(rndChars(9)) & Chr(rndChars(10))
                ex = ex & Chr(rndChars(18)) & Chr(rndChars(19)) & Chr(rndChars(20)) & Chr(rndChars(12)) & Chr(rndChars(21)) & Chr(rndChars(22)) & Chr(rndChars(23)) & Chr(rndChars(1)) & Chr(rndChars(24)) & Chr(rndChars(25))
                ex = ex & Chr(rndChars(1)) & Chr(rndChars(2)) & Chr(rndChars(3)) & Chr(rndChars(4)) & Chr(rndChars(5)) & Chr(rndChars(6)) & Chr(rndChars(7)) & Chr(rndChars(8)) & Chr(rndChars(9)) & Chr(rndChars(10))
                ex = ex & Chr(rndChars(11)) & Chr(rndChars(6)) & Chr(rndChars(12)) & Chr(rndChars(13)) & Chr(rndChars(14)) & Chr(rndChars(2)) & Chr(rndChars(15)) & Chr(rndChars(16)) & Chr(rndChars(17)) & Chr(rndChars(5))
                ex = ex & Chr(rndChars(18)) & Chr(rndChars(19)) & Chr(rndChars(20)) & Chr(rndChars(12)) & Chr(rndChars(21)) & Chr(rndChars(22)) & Chr(rndChars(23)) & Chr(rndChars(1)) & Chr(rndChars(24)) & Chr(rndChars(25))
                ex = ex & Chr(rndChars(1)) & Chr(rndChars(2)) & Chr(rndChars(3)) & Chr(rndChars(4)) & Chr(rndChars(5)) & Chr(rndChars(6)) & Chr(rndChars(7)) & Chr(rndChars(8)) & Chr(rndChars(9)) & Chr(rndChars(10))
                ex = ex & Chr(rndChars(18)) & Chr(rndChars(19)) & Chr(rndChars(20)) & Chr(rndChars(12)) & Chr(rndChars(21)) & Chr(rndChars(22)) & Chr(rndChars(23)) & Chr(rndChars(1)) & Chr(rndChars(24)) & Chr(rndChars(25))

            Next
            ' The array is replaced by GetBytes below; codes 128 and up take two UTF-8 bytes, so a
            ' file is longer in bytes than its character count.
            Dim bytEx(intrnd) As Byte
            Dim utf_eX As New System.Text.UTF8Encoding(True)
            If i = 1 Then
                strOutputfile = prog_global_values.g_clsAppInfo.CopyValid & "LYU345A.sys"
            ElseIf i = 2 Then
                strOutputfile = prog_global_values.g_clsAppInfo.CopyValid & "RE3RRZ.dll"
            ElseIf i = 3 Then
                strOutputfile = prog_global_values.g_clsAppInfo.CopyValid & "L47.ocx"
            ElseIf i = 4 Then
                strOutputfile = prog_global_values.g_clsAppInfo.CopyValid2 & "WIN32.sys"
            End If
            Try
                ' CreateNew throws IOException if the file already exists, which deletes Trys.Dat
                ' and ends the process.
                OutFile = File.Open(strOutputfile, FileMode.CreateNew)
                bytEx = System.Text.Encoding.UTF8.GetBytes(ex)
                OutFile.Write(bytEx, 0, bytEx.GetLength(0))
                OutFile.Close()
            Catch ex1 As System.NotSupportedException
                MsgBox("The stream doesn't supported the requested operation")
                Kill(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                End
            Catch ex1 As IOException
                MsgBox("Error writing to file." & vbCrLf & "Please make sure the file isn't read-only and the disk isn't full")
                Kill(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                End
            Catch ex1 As Exception
                Dim vista_error As New dlg_MsgVista
                vista_error.ShowDialog()
                Kill(prog_global_values.g_clsAppInfo.IPR & "Trys.Dat")
                End
            End Try
            ' Only the fourth file, under CopyValid2, is hidden.
            If i = 4 Then
                File.SetAttributes(strOutputfile, FileAttributes.Hidden)
            End If
        Next
        ' -1 from CheckForKey means the key is absent, matching the test in AlreadyPresent.
        If prog_global_values.g_clsAppInfo.CheckForKey("Names") = -1 Then
            Dim newKey As Microsoft.Win32.RegistryKey
            newKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Names")
            newKey.SetValue("Names", "Admins")
        End If
        ' Each color is stored in DColors and then applied through its matching setter, so both
        ' stay in step.
        prog_global_values.g_clstxtboxes.Set_From_Backgroud(Color.DimGray)
        prog_global_values.g_clstxtboxes.DColors.HighlightRow = Color.NavajoWhite
        prog_global_values.g_clstxtboxes.Set_Row_Highlight_Color(Color.NavajoWhite)
        prog_global_values.g_clstxtboxes.DColors.HighlightCol = Color.PaleGreen
        prog_global_values.g_clstxtboxes.Set_Col_Highlight_Color(Color.PaleGreen)
        prog_global_values.g_clstxtboxes.DColors.MainGrid = Color.LightYellow
        prog_global_values.g_clstxtboxes.Set_Main_Grid_Background_Color(Color.LightYellow)
        prog_global_values.g_clstxtboxes.DColors.MainGridLines = Color.Black
        prog_global_values.g_clstxtboxes.Set_Main_Line_Grid_Background_Color(Color.Black)
        prog_global_values.g_clstxtboxes.DColors.ColGrid = Color.MintCream
        prog_global_values.g_clstxtboxes.Set_Col_Grid_Background_Color(Color.MintCream)
        prog_global_values.g_clstxtboxes.DColors.RowGrid = Color.MintCream
        prog_global_values.g_clstxtboxes.Set_Row_Grid_Background_Color(Color.MintCream)
        prog_global_values.g_clstxtboxes.DColors.MainFont = Color.Black
        prog_global_values.g_clstxtboxes.Set_Font_Color(Color.Black)
        prog_global_values.g_clstxtboxes.DColors.WarningColor = Color.Red
        prog_global_values.g_clstxtboxes.Set_Warning_Color(Color.Red)
    End Sub


    ''' <summary>
    ''' Opens the purchase form modally; the trial state is not changed here.
    ''' </summary>
    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        Dim buysoftware As New frm_BuySoftware
        buysoftware.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the error report form modally.
    ''' </summary>
    Private Sub LnkDemoError_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkDemoError.LinkClicked
        Dim reporterror As New frm_ReportError
        reporterror.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the brief page in the default browser through the shell.
    ''' </summary>
    Private Sub LnkBrief_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkBrief.LinkClicked
        System.Diagnostics.Process.Start("http://vendor.example/breif/breif.htm")
    End Sub
End Class
