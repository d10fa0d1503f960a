''' <summary>
''' Loads a remote request page in the embedded browser. When the page titled Request-Email has
''' finished loading, the code fills the first form's name and email fields from Prereg.txt under
''' the IPR path. Browser progress events drive everything: SentDataPostBack limits the fill to one
''' pass, CompleteIT ends all handling after the Complete page, and any other page title raises an
''' error box.
''' </summary>
Public Class Frm_Request

    Private SentDataPostBack As Boolean
    Private CompleteIT As Boolean

    Private Sub Frm_Request_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Web.Navigate("http://vendor.example/Request-E.aspx")
        SentDataPostBack = False
        CompleteIT = False


    End Sub

    Private Sub Web_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles Web.ProgressChanged
        Dim FirstLen As Integer
        Dim A_Line As String
        Dim LabelChars() As Char
        Dim ValueChars() As Char
        ' After the Complete page has been seen, every later event returns here, so neither the
        ' fill nor the error box can run again.
        If CompleteIT Then Exit Sub
        ' ProgressChanged fires many times per navigation, so only an idle, fully loaded browser
        ' reporting progress 0 counts as a finished page.
        If sender.ReadyState = WebBrowserReadyState.Complete And Web.IsBusy = False And e.CurrentProgress = 0 Then
            If StrComp(Web.DocumentTitle, "Request-Email") = 0 Then
                If SentDataPostBack = False Then
                    If System.IO.File.Exists(g_clsAppInfo.IPR & "Prereg.txt") Then
                        FileOpen(1, g_clsAppInfo.IPR & "Prereg.txt", OpenMode.Input)
                        Try
                            While Not EOF(1)
                                A_Line = LineInput(1)
                                FirstLen = InStr(A_Line, "%^", CompareMethod.Text)
                                If FirstLen <> 0 Then
                                    ' The label is the text between the first character and "%^",
                                    ' and the value is the text after the marker minus the last
                                    ' character. For an 11-character line with InStr giving 8, the
                                    ' label takes 6 characters from index 1 and the value takes 1
                                    ' character from index 9.
                                    ReDim LabelChars(FirstLen - 3)
                                    A_Line.CopyTo(1, LabelChars, 0, FirstLen - 2)
                                    ReDim ValueChars(A_Line.Length - FirstLen - 3)
                                    A_Line.CopyTo(FirstLen + 1, ValueChars, 0, A_Line.Length - FirstLen - 2)
                                    If String.Compare(New String(LabelChars), "First Name:") = 0 Then Web.Document.Forms(0).DomElement("FirstName").value = New String(ValueChars)
                                    If String.Compare(New String(LabelChars), "Last Name:") = 0 Then Web.Document.Forms(0).DomElement("LastName").value = New String(ValueChars)

                                    If String.Compare(New String(LabelChars), "Email:") = 0 Then Web.Document.Forms(0).DomElement("txtFrom").value = New String(ValueChars)


                                End If
                            End While
                        Finally
                            FileClose(1)
                        End Try

                    End If
                    ' This is set even when the file is missing, so later loads of this page are
                    ' not filled again.
                    SentDataPostBack = True
                End If

            ElseIf StrComp(Web.DocumentTitle, "Complete") = 0 Then
                CompleteIT = True
            Else
                Call MsgBox("Web site not found try again. Web site maybe off line." & vbCrLf & _
                    "If you keep getting this message send an email to" & vbCrLf & _
                    "Support@vendor.example", MsgBoxStyle.Critical, "Web Site Not Found")
            End If

        End If
    End Sub
End Class
