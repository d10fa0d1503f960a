' Shows an About box whose caption, icon and picture come from the owning form. Its labels are
' filled from assembly details and from shared application globals, and its three links each open
' another form modally. The load handler runs all of this inside one Try, so the first failure
' stops the filling of labels at that point and shows the error text instead.
Partial Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The form needs an Owner when it is shown; without one this line throws, the catch
            ' reports the error, and every label below keeps its designer text.
            Me.Text = "About " & Me.Owner.Text
            Me.Icon = Me.Owner.Icon
            Me.picIcon.Image = Me.Owner.Icon.ToBitmap
            Dim appAsm As AssemblyInfo = New AssemblyInfo
            Me.lblTitle.Text = appAsm.Title
            Me.lblVersion.Text = String.Format("Version {0}", appAsm.Version)
            Me.lblCopyright.Text = appAsm.Copyright
            Me.lblDescription.Text = appAsm.Description
            Me.lblCodebase.Text = "Warning: This computer program is protected by copyright law and international treaties. " & _
                "Unauthorized reproduction or distribution of this program, or any portion of it, may result in severe civil and criminal penalties, " & _
                "and will be prosecuted to the maximum extent possible under law."
            lblplat.Text = "OS Platform: " & g_clsAppInfo.UserOSPlat
            lblver.Text = "OS ver Number: " & g_clsAppInfo.UserOSVer
            lblFileLoc.Text = g_clstxtboxes.LoadPathandFilename
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub LnkError_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkError.LinkClicked
        'Open the Report Error Form
        Dim frm_reporterror As New frm_ReportError
        ' Each click makes a fresh instance, and ShowDialog blocks this form until that dialog
        ' closes.
        frm_reporterror.ShowDialog()
    End Sub

    Private Sub LnkProgEnch_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkProgEnch.LinkClicked
        'Account for future updates or Program Enchancements
        Dim frm_ProgramEnchancement As New Frm_Request
        frm_ProgramEnchancement.ShowDialog()
    End Sub

    Private Sub LnkUpdateUserInfo_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkUpdateUserInfo.LinkClicked
        'Open the Pre-Registration Form
        Dim frm_prereg As New frm_PreReg
        frm_prereg.ShowDialog()
    End Sub
End Class
