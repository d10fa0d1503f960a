' Loads a remote bug-report page in the embedded browser. When the page titled Bug-Email has
' finished loading, the code fills the first form with the edition, version and operating-system
' details from g_clsAppInfo. It also fills the name, email and phone values read from Prereg.txt.
' The load handler picks the edition text and resets two flags, and progress events do the rest:
' SentDataPostBack limits the fill to one pass, and CompleteIT ends all handling once the Complete
' page appears. Any other finished page title raises an error box.
Imports System.Windows.Forms
Public Class frm_ReportError

    Private ProType As String
    Private ProVer As String
    Private SentDataPostBack As Boolean
    Private CompleteIT As Boolean


    Private Sub frm_ReportError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Web.Navigate("http://vendor.example/Bug-E.aspx")
        ' ProType is written into the form's Ver field when the page is filled.
        If save_demover Then
            ProType = "Demo"
        Else
            ProType = "Full"
        End If

        SentDataPostBack = False
        CompleteIT = False
    End Sub

    Private Sub Web_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles Web.ProgressChanged
        Dim FirstLen As Integer
        Dim A_Line As String
        Dim LabelChars() As Char
        Dim ValueChars() As Char
        ' Once the Complete page is reached, all further progress events are ignored.
        If CompleteIT Then Exit Sub
        ' Only an idle, fully loaded browser reporting progress 0 is taken as a finished page,
        ' which filters out the many intermediate progress events.
        If sender.ReadyState = WebBrowserReadyState.Complete And Web.IsBusy = False And e.CurrentProgress = 0 Then
            If StrComp(Web.DocumentTitle, "Bug-Email") = 0 Then
                If SentDataPostBack = False Then
                    If System.IO.File.Exists(g_clsAppInfo.IPR & "Prereg.txt") Then
                        ' The edition, version and OS fields are written only when Prereg.txt
                        ' exists, so a missing file leaves the whole form empty.
                        Web.Document.Forms(0).DomElement("Ver").value = ProType
                        Web.Document.Forms(0).DomElement("VerNum").value = g_clsAppInfo.VersionInfo
                        Web.Document.Forms(0).DomElement("OSVer").value = g_clsAppInfo.UserOSVer
                        Web.Document.Forms(0).DomElement("OSPlat").value = g_clsAppInfo.UserOSPlat

                        FileOpen(1, g_clsAppInfo.IPR & "Prereg.txt", OpenMode.Input)
                        While Not EOF(1)
                            A_Line = LineInput(1)
                            FirstLen = InStr(A_Line, "%^", CompareMethod.Text)
                            If FirstLen <> 0 Then
                                ' Each line is cut at the first "%^", dropping one character at
                                ' each end. For a 15-character line with InStr giving 8, the label
                                ' is the 6 characters at indices 1 to 6, and the value is the 5
                                ' characters at indices 9 to 13.
                                ReDim LabelChars(FirstLen - 3)
                                A_Line.CopyTo(1, LabelChars, 0, FirstLen - 2)
                                ReDim ValueChars(A_Line.Length - FirstLen - 3)
                                A_Line.CopyTo(FirstLen + 1, ValueChars, 0, A_Line.Length - FirstLen - 2)
                                If String.Compare(New String(LabelChars), "First Name:") = 0 Then Web.Document.Forms(0).DomElement("FirstName").value = New String(ValueChars)
                                If String.Compare(New String(LabelChars), "Last Name:") = 0 Then Web.Document.Forms(0).DomElement("LastName").value = New String(ValueChars)

                                If String.Compare(New String(LabelChars), "Email:") = 0 Then Web.Document.Forms(0).DomElement("txtFrom").value = New String(ValueChars)
                                If String.Compare(New String(LabelChars), "Phone:") = 0 Then Web.Document.Forms(0).DomElement("Phone").value = New String(ValueChars)
                            End If
                        End While
                        FileClose(1)
                    End If

                    ' This is set whether or not the file existed, so the page is filled at most
                    ' once per form.
                    SentDataPostBack = True
                End If
            ElseIf StrComp(Web.DocumentTitle, "Complete") = 0 Then
                CompleteIT = True
            Else
                ' This appears for each finished page whose title is neither Bug-Email nor
                ' Complete.
                Call MsgBox("Web site not found try again. Web site maybe off line." & vbCrLf & _
                    "If you keep getting this message send an email to" & vbCrLf & _
                    "Support@vendor.example", MsgBoxStyle.Critical, "Web Site Not Found")
            End If

        End If
    End Sub

End Class
