' Keeps a most-recently-used list of up to four file paths, each paired with an icon name, in
' five-slot arrays where slot 4 only acts as a blank spill slot for removal shifts. LastIndex
' counts the filled slots and is where the next append goes. LoadMRUList fills the arrays from
' Visual Basic application settings (app "MRU_IMPORT", section "MRU List", keys FileName0-3 and
' IconName0-3). RemoveFromList, RemoveAll and SaveMruList write those same keys back. The menu
' text comes from MenuMRU, which returns only the part after the last backslash.
Option Explicit On

Public Class cls_MRU


    ''' <summary>
    ''' Indices 0 to 4 give five slots, but appends and saves only use 0 to 3, so slot 4 stays
    ''' blank.
    ''' </summary>
    Dim MenuMRUFilenames(4) As String
    Dim MenuIconString(4) As String

    ''' <summary>
    ''' Number of filled slots, 0 to 4, and also the index of the next free slot; the MenuMRU setter
    ''' does not change it.
    ''' </summary>
    Dim LastIndex As Integer


    Default ReadOnly Property AlreadyExists(ByVal filestring As String) As Boolean
        Get

            ' Array.IndexOf uses exact, case-sensitive equality, so paths that differ only in
            ' letter case count as different entries.
            If Array.IndexOf(MenuMRUFilenames, filestring) <> -1 Then
                AlreadyExists = True
            Else
                AlreadyExists = False
            End If

        End Get
    End Property

    ReadOnly Property MRUWholeFileName(ByVal inc As Integer) As String
        Get

            MRUWholeFileName = MenuMRUFilenames(inc)

        End Get

    End Property
    'Whole Filename

    Property MRULastIndex() As Integer
        Get

            MRULastIndex = LastIndex

        End Get
        Set(ByVal Value As Integer)

            LastIndex = Value

        End Set
    End Property

    Property MenuMRUIcon(ByVal inc As Integer) As String
        Get

            Return MenuIconString(inc)

        End Get

        Set(ByVal Value As String)

            MenuIconString(inc) = Value

        End Set
    End Property

    Property MenuMRU(ByVal inc As Integer) As String
        Get

            Return FileTitle(MenuMRUFilenames(inc))

        End Get

        Set(ByVal Value As String)

            MenuMRUFilenames(inc) = Value

        End Set
    End Property

    Private Function FileTitle(ByVal file_name As String) As String
        Dim pos As Integer

        ' Find the last backslash.
        pos = InStrRev(file_name, "\")

        ' Return the title.
        FileTitle = Mid$(file_name, pos + 1)
    End Function

    Public Sub MenuMRUAddEndList(ByVal iconname As String, ByVal fileloc As String)

        Dim inc As Integer

        ' While fewer than four are stored, the new entry takes the next free slot: with LastIndex
        ' 2 it goes in slot 2 and LastIndex becomes 3.
        If LastIndex < 4 Then

            'Add new item at end
            MenuMRUFilenames(LastIndex) = fileloc
            MenuIconString(LastIndex) = iconname
            LastIndex = LastIndex + 1

        Else

            ' When the list is full, slots 1-3 move down to 0-2, which drops the oldest entry in
            ' slot 0, and the new entry goes in slot 3; LastIndex stays at 4.
            For inc = 1 To 3


                MenuMRUFilenames(inc - 1) = MenuMRUFilenames(inc)

                MenuIconString(inc - 1) = MenuIconString(inc)


            Next

            MenuMRUFilenames(3) = fileloc
            MenuIconString(3) = iconname


        End If


    End Sub
    Public Sub RemoveFromList(ByVal incat As Integer)

        Dim inc As Integer

        ' Shifts everything after incat down by one: for incat 1 this copies slots 2, 3 and 4 into
        ' 1, 2 and 3, and the blank slot 4 fills the gap left at the end.
        System.Array.Copy(MenuMRUFilenames, incat + 1, MenuMRUFilenames, incat, 4 - incat)

        System.Array.Copy(MenuIconString, incat + 1, MenuIconString, incat, 4 - incat)
        If incat < LastIndex Then LastIndex = LastIndex - 1


        MenuMRUFilenames(4) = ""

        MenuIconString(4) = ""


        ' Removal is saved straight away; empty or Nothing entries (Len gives 0) are stored as
        ' empty strings so stale keys are overwritten.
        For inc = 0 To 3

            If Len(MenuMRUFilenames(inc)) <> 0 Then
                SaveSetting("MRU_IMPORT", "MRU List", "FileName" & Format(inc), MenuMRUFilenames(inc))
                SaveSetting("MRU_IMPORT", "MRU List", "IconName" & Format(inc), MenuIconString(inc))
            Else
                SaveSetting("MRU_IMPORT", "MRU List", "FileName" & Format(inc), "")
                SaveSetting("MRU_IMPORT", "MRU List", "IconName" & Format(inc), "")

            End If


        Next

    End Sub
    Public Sub RemoveAll()

        Dim inc As Integer

        ' Clears indices 0-3 to Nothing; slot 4 is not touched.
        Array.Clear(MenuMRUFilenames, 0, 4)
        Array.Clear(MenuIconString, 0, 4)
        LastIndex = 0


        For inc = 0 To 3

            SaveSetting("MRU_IMPORT", "MRU List", "FileName" & Format(inc), "")
            SaveSetting("MRU_IMPORT", "MRU List", "IconName" & Format(inc), "")


        Next

    End Sub
    Public Sub LoadMRUList()

        Dim fname As String
        Dim inc As Integer
        Dim filecount As Integer
        Dim fileexists As Boolean


        filecount = 0

        inc = 0

        ' Only paths that still exist on disk are kept, packed to the front: if FileName0 is gone
        ' and FileName1 exists, FileName1 loads into slot 0 with its own icon. Missing keys read
        ' as "", which File.Exists rejects.
        Do
            fname = GetSetting("MRU_IMPORT", "MRU List", "FileName" & Format(inc), "")

            fileexists = System.IO.File.Exists(fname)

            If fileexists = True Then

                MenuMRUFilenames(filecount) = fname
                MenuIconString(filecount) = GetSetting("MRU_IMPORT", "MRU List", "IconName" & Format(inc), "")
                filecount = filecount + 1


            End If

            inc = inc + 1

        Loop Until inc = 4

        ' Blanks every slot from the first unfilled one through 4, so nothing is left over from an
        ' earlier load.
        If filecount <> 4 Then

            For inc = filecount To 4

                MenuIconString(inc) = ""

                MenuMRUFilenames(inc) = ""


            Next

        End If

        ' Makes the next append follow the last surviving entry.
        LastIndex = filecount
    End Sub
    Public Sub SaveMruList()

        Dim inc As Integer

        For inc = 0 To 3

            If Len(MenuMRUFilenames(inc)) <> 0 Then

                SaveSetting("MRU_IMPORT", "MRU List", "FileName" & Format(inc), MenuMRUFilenames(inc))
                SaveSetting("MRU_IMPORT", "MRU List", "IconName" & Format(inc), MenuIconString(inc))

            Else

                SaveSetting("MRU_IMPORT", "MRU List", "FileName" & Format(inc), "")
                SaveSetting("MRU_IMPORT", "MRU List", "IconName" & Format(inc), "")

            End If


        Next

    End Sub

End Class
