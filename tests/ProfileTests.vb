''' <summary>
''' Profiles (frm_ListView, LoadIPR_File, files.bin) and the recent files (cls_MRU).
''' </summary>
Public Class ProfileTests
    ''' <summary>
    ''' MainWindow creates and shows this window only once, so a loaded file, layout or recent menu
    ''' left by one test carries into the next.
    ''' </summary>
    Private ReadOnly m_Main As Form1 = MainWindow()

    ''' <summary>
    ''' xUnit builds a new instance per test, so before each one every .IPR profile and the
    ''' files.bin index are deleted and the recent list is emptied.
    ''' </summary>
    Public Sub New()
        For Each profile As String In Directory.GetFiles("/IPR_Profile", "*.IPR")
            File.Delete(profile)
        Next
        File.Delete("/IPR_Profile/files.bin")
        g_Mrus.RemoveAll()
        g_Mrus.LoadMRUList()
    End Sub

    Private Sub SaveProfile(ByVal Name As String)
        ' Queued before the click, which opens the profile window modally and returns only when it
        ' closes; the memo is read back from files.bin in a later test.
        WhenDialogOpens(Sub(dialog)
                            Dim profiles As frm_ListView = CType(dialog, frm_ListView)
                            profiles.txtFilename.Text = Name
                            profiles.txtmemo.Text = "memo of " & Name
                            profiles.btnSave.PerformClick()
                        End Sub)
        m_Main.mnuSaveProfile.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the profile dialog in load mode and runs Choose on it with its row Name focused.
    ''' </summary>
    Private Sub OnProfileList(ByVal Name As String, ByVal Choose As Action(Of frm_ListView))
        WhenDialogOpens(Sub(dialog)
                            Dim profiles As frm_ListView = CType(dialog, frm_ListView)
                            ' FindItemWithText matches a row whose text starts with Name and
                            ' returns Nothing if none does, so an unknown name fails on the next
                            ' line.
                            Dim row As ListViewItem = profiles.ListView1.FindItemWithText(Name)
                            ' Focused as well as selected, since Load leaves the window up when no
                            ' row is focused.
                            row.Selected = True
                            row.Focused = True
                            Choose(profiles)
                        End Sub)
        m_Main.mnuLoadProfile.PerformClick()
    End Sub

    Private Function Layout() As String
        ' Snapshot of the marked layout: each field's two Fielddatapos values joined by a dash,
        ' then the LinesDataSortKey rows, then the overlay marks, with element 0 skipped as the
        ' field loop starts at 1. Fields at 1-10 and 13-28 with rows 5 and 6 give "1-10 13-28 rows
        ' 5,6 marks " followed by the marks.
        Return String.Join(" ", Enumerable.Range(1, UBound(g_clstxtboxes.Fieldnames)).Select(Function(f) g_clstxtboxes.Fielddatapos(1, f) & "-" & g_clstxtboxes.Fielddatapos(2, f))) &
            " rows " & String.Join(",", g_clstxtboxes.LinesDataSortKey.Skip(1)) &
            " marks " & String.Join("", g_clstxtboxes.Over_Lay_Row_Pos.Skip(1)) & String.Join("", g_clstxtboxes.Over_Lay_Columns_Pos.Skip(1))
    End Function

    <Fact>
    Public Sub SavedProfileLoadsBackFromTheListAndTheRecentFiles()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        m_Main.mnuAutoRowsColumns.PerformClick()
        Dim saved As String = Layout()
        SaveProfile("register")
        Assert.True(File.Exists("/IPR_Profile/register.IPR"))

        ' The other file replaces the layout, so a matching snapshot after the load can only come
        ' from the profile; the 90 grid rows are five pages of 18 data lines.
        m_Main.LoadFile(TestFile("other.txt", "Nothing to see here" & vbLf))
        OnProfileList("register.IPR", Sub(profiles) profiles.btnLoad.PerformClick())
        Assert.Equal(saved, Layout())
        Assert.Equal(90, CType(MainGrid.DataSource, DataTable).Rows.Count)

        m_Main.LoadFile(TestFile("other.txt", "Nothing to see here" & vbLf))
        ' Single holds because the constructor emptied the recent list and the load added one
        ' entry.
        Dim recent As MenuItem = m_Main.mnuFile.MenuItems.OfType(Of IconMenuItem).Single
        Assert.EndsWith("register.IPR", recent.Text)
        recent.PerformClick()
        Assert.Equal(saved, Layout())
    End Sub

    <Fact>
    Public Sub ProfileListRefusesSortsAndRemoves()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        SaveProfile("beta")
        SaveProfile("alpha")
        Dim said As New List(Of String)
        ' The empty name and the existing beta are each refused; the inner answer is queued before
        ' Save so it catches the message box over the profile window and records its caption.
        For Each name As String In {"", "beta"}
            WhenDialogOpens(Sub(dialog)
                                Dim profiles As frm_ListView = CType(dialog, frm_ListView)
                                profiles.txtFilename.Text = name
                                WhenDialogOpens(Sub(message) said.Add(message.Text))
                                profiles.btnSave.PerformClick()
                            End Sub)
            m_Main.mnuSaveProfile.PerformClick()
        Next
        Assert.Equal({"File Name Missing", "File Name Exists"}, said)

        Dim order As String = ""
        OnProfileList("beta.IPR", Sub(profiles)
                                      ' Sort choice 0 orders the rows by name, alpha first; beta
                                      ' is focused again so Remove acts on it.
                                      profiles.cboSort.SelectedIndex = 0
                                      profiles.btnSort.PerformClick()
                                      order = String.Join(",", profiles.ListView1.Items.Cast(Of ListViewItem).Select(Function(row) row.Text))
                                      profiles.ListView1.FindItemWithText("beta.IPR").Focused = True
                                      profiles.btnRemove.PerformClick()
                                  End Sub)
        Assert.Equal("alpha.IPR,beta.IPR", order)
        Assert.False(File.Exists("/IPR_Profile/beta.IPR"))
        ' Remove drops both beta.IPR and its record, leaving one record, alpha's, with its memo;
        ' fields are trimmed before comparing.
        Dim index As New cls_ReadRandom With {.randomfilename = "/IPR_Profile/files.bin"}
        Assert.Equal(1, index.GetRecords)
        index.ReadRecordAt(0)
        Assert.Equal("alpha.IPR", Trim(index.record.FileName))
        Assert.Equal("memo of alpha", Trim(index.record.Memo))
    End Sub

    ''' <summary>
    ''' Records whose memo takes two bytes a letter, and a load from a sorted list, keep every
    ''' profile in files.bin.
    ''' </summary>
    <Fact>
    Public Sub ProfileIndexKeepsEachRecord()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        ' Each repeat is 11 characters, three of them é, so 24 repeats make 264 characters or 336
        ' bytes in UTF-8; the last check expects the memo cut to 255 characters.
        Dim memo As String = String.Concat(Enumerable.Repeat("Relevé été ", 24))
        ' zulu is saved before alpha, so files.bin must keep that order even after a load from the
        ' list sorted alpha first.
        For Each name As String In {"zulu", "alpha"}
            WhenDialogOpens(Sub(dialog)
                                Dim profiles As frm_ListView = CType(dialog, frm_ListView)
                                profiles.txtFilename.Text = name
                                profiles.txtmemo.Text = memo
                                profiles.btnSave.PerformClick()
                            End Sub)
            m_Main.mnuSaveProfile.PerformClick()
        Next
        Dim listed As String = ""
        OnProfileList("alpha.IPR", Sub(profiles)
                                       ' Read before sorting: SubItems(3) shows each profile's
                                       ' source file, the register for both.
                                       listed = String.Join(",", profiles.ListView1.Items.Cast(Of ListViewItem).Select(Function(row) row.Text & " " & row.SubItems(3).Text))
                                       profiles.cboSort.SelectedIndex = 0
                                       profiles.btnSort.PerformClick()
                                       profiles.ListView1.FindItemWithText("alpha.IPR").Focused = True
                                       profiles.btnLoad.PerformClick()
                                   End Sub)
        Assert.Equal("zulu.IPR " & g_clstxtboxes.LoadPathandFilename & ",alpha.IPR " & g_clstxtboxes.LoadPathandFilename, listed)
        Dim index As New cls_ReadRandom With {.randomfilename = "/IPR_Profile/files.bin"}
        ' Select is lazy, so ReadRecordAt runs as Assert.Equal walks it, in order, leaving
        ' index.record on alpha for the memo check.
        Assert.Equal({"zulu.IPR", "alpha.IPR"}, Enumerable.Range(0, index.GetRecords).Select(Function(record)
                                                                                               index.ReadRecordAt(record)
                                                                                               Return Trim(index.record.FileName)
                                                                                           End Function))
        Assert.Equal(Left(memo, 255), index.record.Memo)
    End Sub

    <Fact>
    Public Sub ProfileListWithoutAFocusedRowOrWithOnlyLostFilesStaysUp()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        SaveProfile("kept")
        Dim stillOpen As Boolean
        WhenDialogOpens(Sub(dialog)
                            CType(dialog, frm_ListView).btnLoad.PerformClick()
                            stillOpen = dialog.Visible
                        End Sub)
        m_Main.mnuLoadProfile.PerformClick()
        Assert.True(stillOpen)

        m_Main.LoadFile(TestFile("lost.txt", SalesRegister()))
        SaveProfile("lost")
        File.Delete("/IPR_Profile/kept.IPR")
        ' With kept.IPR gone and lost.txt removed, no listed profile can load; TestFile rewrites
        ' lost.txt empty and returns its path for File.Delete.
        File.Delete(TestFile("lost.txt", ""))
        ' Nothing is queued to answer a window, so this click returns on its own; the index is
        ' expected gone and disable_loadprofile set.
        m_Main.mnuLoadProfile.PerformClick()
        Assert.False(File.Exists("/IPR_Profile/files.bin"))
        Assert.True(disable_loadprofile)
        disable_loadprofile = False
    End Sub

    <Fact>
    Public Sub RecentListFillsFromTheTopAfterRemoves()
        g_Mrus.MenuMRUAddEndList("a.ico", "/a")
        g_Mrus.MenuMRUAddEndList("b.ico", "/b")
        ' Removing slot 0 moves b up, so c lands in slot 1 and slot 2 stays empty.
        g_Mrus.RemoveFromList(0)
        g_Mrus.MenuMRUAddEndList("c.ico", "/c")
        Assert.Equal({"/b", "/c", ""}, Enumerable.Range(0, 3).Select(Function(slot) g_Mrus.MRUWholeFileName(slot)))
        For Each name As String In {"/d", "/e"}
            g_Mrus.MenuMRUAddEndList("x.ico", name)
        Next
        g_Mrus.RemoveAll()
        g_Mrus.MenuMRUAddEndList("f.ico", "/f")
        ' After RemoveAll the next entry starts again at slot 0 and MRULastIndex is 1.
        Assert.Equal("/f", g_Mrus.MRUWholeFileName(0))
        Assert.Equal(1, g_Mrus.MRULastIndex)
        g_Mrus.RemoveAll()
    End Sub

    <Fact>
    Public Sub ExtensionGoesOnTheFileNameNotTheFolder()
        ' The folder my.data holds a dot, so the extension must go after the last separator; with
        ' 2 the _ABC form adds _B.
        Assert.Equal("/tmp/my.data/register.IPR", g_clsAppInfo.AddFileExtension("/tmp/my.data/register", "IPR"))
        Assert.Equal("/tmp/my.data/sales_B.xlsx", g_clsAppInfo.AddFileExtensionAdd_ABC("/tmp/my.data/sales.xlsx", "xlsx", 2))
    End Sub

    <Fact>
    Public Sub RecentFileThatIsGoneIsDropped()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        SaveProfile("gone")
        OnProfileList("gone.IPR", Sub(profiles) profiles.btnLoad.PerformClick())
        File.Delete("/IPR_Profile/gone.IPR")
        ' The profile was loaded onto the recent list and then deleted; OK answers the message the
        ' click raises, after which the item is gone and MRULastIndex is 0.
        AnswerNextDialog(DialogResult.OK)
        m_Main.mnuFile.MenuItems.OfType(Of IconMenuItem).Single.PerformClick()
        Assert.Empty(m_Main.mnuFile.MenuItems.OfType(Of IconMenuItem))
        Assert.Equal(0, g_Mrus.MRULastIndex)
    End Sub
End Class
