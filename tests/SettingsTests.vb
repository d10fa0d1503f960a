''' <summary>
''' Colours and the window's place, kept per form by ProjectInfo.
''' </summary>
Public Class SettingsTests
    Private ReadOnly m_Main As Form1 = MainWindow()

    <Fact>
    Public Sub ChosenColorAndPlaceAreKeptForTheNextStart()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        ' The place set here is expected back for a new form sharing m_Main's Tag, so settings are
        ' kept per form Tag.
        m_Main.SetBounds(40, 30, 900, 700)
        WhenDialogOpens(Sub(dialog)
                            ' The colour is set on the open dialog before OK; comparing ToArgb
                            ' ignores whether a Color is named.
                            m_Main.ColorDialog1.Color = Color.Teal
                            dialog.DialogResult = DialogResult.OK
                        End Sub)
        m_Main.mnuColorRowHeaders.PerformClick()
        Assert.Equal(Color.Teal.ToArgb, g_clstxtboxes.Over_Lay_Row(1).BackColor.ToArgb)

        Dim saved As Color
        g_clsAppInfo.LoadFormRowGridColor(m_Main, saved)
        Assert.Equal(Color.Teal.ToArgb, saved.ToArgb)
        Using nextStart As New Form With {.Tag = m_Main.Tag}
            g_clsAppInfo.LoadFormDisplaySettings(nextStart)
            Assert.Equal(New Rectangle(40, 30, 900, 700), nextStart.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub FirstStartHasTheDefaultColors()
        ' A Tag with nothing stored gives the defaults, NavajoWhite for the highlight and Red for
        ' warnings.
        Using firstStart As New Form With {.Tag = "Never Saved"}
            Dim loaded As Color
            g_clsAppInfo.LoadFormRowHighlightColor(firstStart, loaded)
            Assert.Equal(Color.NavajoWhite, loaded)
            g_clsAppInfo.LoadFormWarningColor(firstStart, loaded)
            Assert.Equal(Color.Red, loaded)
        End Using
    End Sub
End Class
