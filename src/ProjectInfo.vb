' Holds folder paths and version data worked out from the machine. It also saves and restores
' per-form settings through the Visual Basic SaveSetting/GetSetting store, under the executing
' assembly's name. The constructor builds every path from the first two characters of the system
' directory and takes a snapshot of the current user's registry subkey names, which stays fixed
' until RebuildKeys reads them again. Each form's settings live in a section named from its Tag
' plus a suffix such as " Main Grid", so a Save and its matching Load must see the same Tag. Forms
' with no Tag are skipped by all but the heading methods, and loaders fall back to fixed defaults
' when a section was never written.
Option Strict On
Option Explicit On 
Imports Microsoft.Win32
Imports System.Reflection
<Serializable()> _
Public Class ProjectInfo
    ''' <summary>
    ''' The path fields are filled once by the constructor and exposed read-only through the IPR_*
    ''' properties; each ends in a separator so file names can be appended directly.
    ''' </summary>
    Private m_PathOfGIFS, m_PathofHelp As String
    Private m_PathofIcon As String
    Private m_PathofIco, m_PathofBUF As String
    Private m_PathofIPR As String
    Private m_PathofVISTA As String
    ''' <summary>
    ''' The OS version and platform strings are captured in the constructor, but the public setters
    ''' let callers overwrite them afterwards.
    ''' </summary>
    Private m_Userapp_osver, m_Userapp_osplat As String
    Public Property UserOSVer() As String
        Get
            Return m_Userapp_osver
        End Get
        Set(ByVal value As String)
            m_Userapp_osver = value
        End Set
    End Property
    Public Property UserOSPlat() As String
        Get
            Return m_Userapp_osplat
        End Get
        Set(ByVal value As String)
            m_Userapp_osplat = value
        End Set
    End Property
    Public ReadOnly Property IPR_HELP() As String
        Get
            Return m_PathofHelp
        End Get
    End Property


    Public ReadOnly Property IPR_ICON() As String
        Get
            Return m_PathofIcon
        End Get
    End Property

    Public ReadOnly Property IPR_ICO() As String
        Get
            Return m_PathofIco
        End Get
    End Property
    Public ReadOnly Property IPR_BUF() As String
        Get
            Return m_PathofBUF
        End Get
    End Property
    Public ReadOnly Property IPR() As String
        Get
            Return m_PathofIPR
        End Get
    End Property

    Public ReadOnly Property IPR_GIFS() As String
        Get
            Return m_PathOfGIFS
        End Get
    End Property
    Public ReadOnly Property IPR_VISTA() As String
        Get
            Return m_PathofVISTA
        End Get
    End Property

    ''' <summary>
    ''' Returns the drive prefix taken in the constructor, for example "C:", with no trailing
    ''' separator.
    ''' </summary>
    Public ReadOnly Property OS_DRIVE() As String
        Get
            Return HardDrive
        End Get
    End Property

    ''' <summary>
    ''' Derives a folder from the running assembly's location: the path is cut just before the first
    ''' "BIN", then one trailing backslash is removed, so "C:\Tool\bin\Debug" becomes "C:\Tool\" and
    ''' then "C:\Tool".
    ''' </summary>
    Public ReadOnly Property AppPathInfonoBin() As String
        Get
            Dim s As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            ' The match ignores case and can fall anywhere in the path, not only on a whole folder
            ' name.
            If InStr(s, "BIN", CompareMethod.Text) <> 0 Then
                s = Mid(s, 1, InStr(s, "BIN", CompareMethod.Text) - 1)
            End If
            If StrComp(Right(s, 1), "\", CompareMethod.Text) = 0 Then
                s = Mid(s, 1, s.Length - 1)
            End If
            Return s
        End Get
    End Property

    Public ReadOnly Property GetAppName() As String
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        End Get
    End Property

    Public ReadOnly Property VersionInfo() As String
        Get
            Dim s As String
            Dim v As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
            s = CStr(v.Major) & "." & CStr(v.Minor) & "." & CStr(v.Build)
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Keys is the registry snapshot searched by CheckForKey. HardDrive is the drive prefix every
    ''' path below is built from.
    ''' </summary>
    Private Keys(), HardDrive As String
    Public Sub New()

        ' With a system directory of "C:\Windows\system32" this gives "C:".
        HardDrive = Mid(System.Environment.SystemDirectory, 1, 2)
        ' Only the GIF path has its backslashes turned into the platform's separator; the other
        ' paths keep "\" as written.
        m_PathOfGIFS = (HardDrive & "\IPR_Profile\GIF\").Replace("\"c, IO.Path.DirectorySeparatorChar)
        m_PathofHelp = HardDrive & "\IPR_Profile\HELPFILES\"
        m_PathofIcon = HardDrive & "\IPR_Profile\ICONDISPLAY\"
        m_PathofIco = HardDrive & "\IPR_Profile\ICO\"
        m_PathofBUF = HardDrive & "\IPR_Profile\BUF\"
        m_PathofVISTA = HardDrive & "\IPR_Profile\VISTA\"
        m_PathofIPR = HardDrive & "\IPR_Profile\"
        UserOSVer = System.Environment.OSVersion.Version.ToString
        UserOSPlat = System.Environment.OSVersion.Platform.ToString
        ' The subkey names are read once here; later changes to the registry are not seen until
        ' RebuildKeys runs.
        Keys = Registry.CurrentUser.GetSubKeyNames()
        CopyValid = System.Environment.SystemDirectory
        ' When the system directory comes back empty, these folders are tried in order and the
        ' first one that exists wins; if none exists, CopyValid stays empty.
        If Len(CopyValid) = 0 Then
            If System.IO.Directory.Exists(HardDrive & "\WINNT\SYSTEM32\") = True Then
                CopyValid = HardDrive & "\WINNT\SYSTEM32\"
            ElseIf System.IO.Directory.Exists(HardDrive & "\WINDOWS\SYSTEM32\") = True Then
                CopyValid = HardDrive & "\WINDOWS\SYSTEM32\"
            ElseIf System.IO.Directory.Exists(HardDrive & "\WINDOWS\SYSTEM\") = True Then
                CopyValid = HardDrive & "\WINDOWS\SYSTEM\"
            ElseIf System.IO.Directory.Exists(HardDrive & "\Program Files\") = True Then
                CopyValid = HardDrive & "\Program Files\"
            ElseIf System.IO.Directory.Exists(HardDrive & "\IPR_Profile") = True Then
                CopyValid = HardDrive & "\IPR_Profile"
            End If
        Else
            ' When the last character is not "/", a backslash is appended, so
            ' "C:\Windows\system32" becomes "C:\Windows\system32\".
            If StrComp(Mid(CopyValid, Len(CopyValid), 1), "/", CompareMethod.Text) <> 0 Then
                CopyValid = CopyValid & "\"
            End If
        End If
        ' Takes the drive root, e.g. "C:\", and appends "Program Files\", giving "C:\Program
        ' Files\".
        CopyValid2 = Mid(System.Environment.SystemDirectory, 1, 3) & "Program Files\"
    End Sub

    ''' <summary>
    ''' The R, G and B values of a colour section, read by key: Mono's registry lists a section's
    ''' values in no fixed order.
    ''' </summary>
    Private Function SavedColor(ByVal Section As String) As System.Drawing.Color
        ' Str wrote each channel with a leading space, e.g. " 200", which CInt still parses to
        ' 200.
        Return System.Drawing.Color.FromArgb(CInt(GetSetting(GetAppName(), Section, "R")), CInt(GetSetting(GetAppName(), Section, "G")), CInt(GetSetting(GetAppName(), Section, "B")))
    End Function

    Public Function CheckForKey(ByVal KeyName As String) As Integer
        ' Array.IndexOf compares with default string equality, so the match is case-sensitive; it
        ' returns the zero-based position in the snapshot, or -1 when the name is absent.
        Return Array.IndexOf(Keys, KeyName)
    End Function
#Region "Form Color Settings"
    ''' <summary>
    ''' Each colour section holds three values named R, G and B, written with Str, so red 255 is
    ''' stored as " 255"; the matching loader reads the same section name back.
    ''' </summary>
    Public Sub SaveFormWarningColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Warning Color", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Warning Color", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Warning Color", "B", Str(c.B))
    End Sub
    ''' <summary>
    ''' A form without a Tag returns without touching c, so the caller's value survives. A section
    ''' that was never saved yields Red. Otherwise the stored channels are read by key.
    ''' </summary>
    Public Sub LoadFormWarningColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        ' GetAllSettings returns Nothing for a missing section; the result is only tested for
        ' presence, and the values themselves are read by SavedColor.
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Warning Color")
        If IsNothing(Params) Then
            c = System.Drawing.Color.Red
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Warning Color")
    End Sub
    ''' <summary>
    ''' Same three-value layout as the warning colour, under "&lt;Tag&gt; Font Color"; its loader
    ''' defaults to Black.
    ''' </summary>
    Public Sub SaveFormFontColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Font Color", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Font Color", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Font Color", "B", Str(c.B))
    End Sub
    Public Sub LoadFormFontColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Font Color")
        If IsNothing(Params) Then
            c = System.Drawing.Color.Black
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Font Color")
    End Sub
    Public Sub SaveFormColumnGridColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Column Grid", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Column Grid", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Column Grid", "B", Str(c.B))
    End Sub
    ''' <summary>
    ''' Column and row grid colours are stored in separate sections, but both default to MintCream
    ''' when never saved.
    ''' </summary>
    Public Sub LoadFormColumnGridColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Column Grid")
        If IsNothing(Params) Then
            c = System.Drawing.Color.MintCream
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Column Grid")
    End Sub
    Public Sub SaveFormRowGridColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Row Grid", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Row Grid", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Row Grid", "B", Str(c.B))
    End Sub
    Public Sub LoadFormRowGridColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Row Grid")
        If IsNothing(Params) Then
            c = System.Drawing.Color.MintCream
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Row Grid")
    End Sub

    ''' <summary>
    ''' The line filler colour defaults to Black, the main grid to LightYellow, the column highlight
    ''' to PaleGreen and the row highlight to NavajoWhite.
    ''' </summary>
    Public Sub SaveFormMainGridLineFillerColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Line Filler", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Line Filler", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Line Filler", "B", Str(c.B))
    End Sub
    Public Sub LoadFormMainGridLineFillerColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Line Filler")
        If IsNothing(Params) Then
            c = System.Drawing.Color.Black
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Line Filler")
    End Sub
    Public Sub SaveFormMainGridColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Main Grid", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Main Grid", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Main Grid", "B", Str(c.B))
    End Sub
    Public Sub LoadFormMainGridColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Main Grid")
        If IsNothing(Params) Then
            c = System.Drawing.Color.LightYellow
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Main Grid")
    End Sub

    Public Sub SaveFormColumnHighlightColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Column Highlight", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Column Highlight", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Column Highlight", "B", Str(c.B))
    End Sub
    Public Sub LoadFormColumnHighlightColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Column Highlight")
        If IsNothing(Params) Then
            c = System.Drawing.Color.PaleGreen
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Column Highlight")
    End Sub
    Public Sub SaveFormRowHighlightColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Row Highlight", "R", Str(c.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Row Highlight", "G", Str(c.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Row Highlight", "B", Str(c.B))
    End Sub
    Public Sub LoadFormRowHighlightColor(ByVal frm As System.Windows.Forms.Form, ByRef c As System.Drawing.Color)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then
            Exit Sub
        End If
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Row Highlight")
        If IsNothing(Params) Then
            c = System.Drawing.Color.NavajoWhite
            Exit Sub
        End If
        c = SavedColor(CStr(frm.Tag) & " Row Highlight")
    End Sub

#End Region


    ''' <summary>
    ''' The colour is read from the form's own BackColor rather than from a parameter, unlike the
    ''' colour savers above.
    ''' </summary>
    Public Sub SaveFormBackGroundColor(ByVal frm As System.Windows.Forms.Form)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " BackGround Color", "R", Str(frm.BackColor.R))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " BackGround Color", "G", Str(frm.BackColor.G))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " BackGround Color", "B", Str(frm.BackColor.B))
    End Sub
    Public Sub LoadFormBackgroundColor(ByVal frm As System.Windows.Forms.Form)
        Dim Params(3, 1) As String
        If IsNothing(frm.Tag) Then Exit Sub
        Params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " BackGround Color")
        If IsNothing(Params) Then Exit Sub
        ' The restored colour is passed to the global g_clstxtboxes member instead of being set on
        ' frm; if no section exists, nothing is passed.
        prog_global_values.g_clstxtboxes.Set_From_Backgroud(SavedColor(CStr(frm.Tag) & " BackGround Color"))
    End Sub

    ''' <summary>
    ''' Writes 26 values to "&lt;Tag&gt; Heading": MH, SH, then six per font slot 1 to 4. Unlike the
    ''' colour methods, it does not check for a missing Tag.
    ''' </summary>
    Public Sub SaveHeading(ByVal frm As System.Windows.Forms.Form, ByVal Heading As cls_Excel)
        Dim lp As Integer
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "MH", Heading.MainTextHeading)
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "SH", Heading.SecondTextHeading)
        For lp = 1 To 4
            ' Trim removes the space Str puts before positive numbers, so the key is "FontN1"
            ' rather than "FontN 1".
            SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontN" & Trim(Str(lp)), Heading.FontNames(lp))
            SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontS" & Trim(Str(lp)), Str(Heading.FontSizes(lp)))
            ' Booleans are stored as the literal text "True" or "False", which LoadHeading
            ' compares against.
            If Heading.FontBold(lp) = True Then
                SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontB" & Trim(Str(lp)), "True")
            Else
                SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontB" & Trim(Str(lp)), "False")
            End If
            If Heading.FontItalics(lp) = True Then
                SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontI" & Trim(Str(lp)), "True")
            Else
                SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontI" & Trim(Str(lp)), "False")
            End If
            If Heading.FontUnderline(lp) = True Then
                SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontU" & Trim(Str(lp)), "True")
            Else
                SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontU" & Trim(Str(lp)), "False")
            End If
            SaveSetting(GetAppName(), CStr(frm.Tag) & " Heading", "FontA" & Trim(Str(lp)), Str(Heading.FontAlingment(lp)))
        Next lp
    End Sub

    Public Sub LoadHeading(ByVal frm As System.Windows.Forms.Form, ByRef Head1 As cls_Excel)
        Dim params(36, 1) As String
        Dim lp, x As Integer
        params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Heading")

        ' With no saved section, every slot gets Arial, size 8, no bold, italics or underline, and
        ' alignment 1, plus prompt texts for both headings.
        If IsNothing(params) Then
            Head1.MainTextHeading = "Enter your Main Heading Here"
            Head1.SecondTextHeading = "Enter your Sub Heading Here"
            For lp = 1 To 4
                Head1.FontNames(lp) = "Arial"
                Head1.FontSizes(lp) = 8
                Head1.FontBold(lp) = False
                Head1.FontItalics(lp) = False
                Head1.FontUnderline(lp) = False
                Head1.FontAlingment(lp) = 1
            Next lp
            Exit Sub
        End If

        ' Mono's registry lists a section's values in no fixed order, so they are read back by
        ' key, in the order SaveHeading writes them.
        Dim keys As New List(Of String) From {"MH", "SH"}
        For lp = 1 To 4
            keys.AddRange({"FontN", "FontS", "FontB", "FontI", "FontU", "FontA"}.Select(Function(key) key & Trim(Str(lp))))
        Next lp
        For x = 0 To keys.Count - 1
            params(x, 1) = GetSetting(GetAppName(), CStr(frm.Tag) & " Heading", keys(x))
        Next x
        ' Index 0 holds MH and 1 holds SH. Each slot then takes six rows starting at 2 + 6 × (slot
        ' − 1), so slot 3 reads rows 14 to 19 in the order N, S, B, I, U, A.
        Head1.MainTextHeading = params(0, 1)
        Head1.SecondTextHeading = params(1, 1)
        x = 2
        For lp = 1 To 4
            Head1.FontNames(lp) = params(x, 1)
            Head1.FontSizes(lp) = CInt(params(x + 1, 1))
            ' Any stored text other than "True", in any letter case, reads back as False.
            If StrComp(params(x + 2, 1), "True", CompareMethod.Text) = 0 Then
                Head1.FontBold(lp) = True
            Else
                Head1.FontBold(lp) = False
            End If
            If StrComp(params(x + 3, 1), "True", CompareMethod.Text) = 0 Then
                Head1.FontItalics(lp) = True
            Else
                Head1.FontItalics(lp) = False
            End If
            If StrComp(params(x + 4, 1), "True", CompareMethod.Text) = 0 Then
                Head1.FontUnderline(lp) = True
            Else
                Head1.FontUnderline(lp) = False
            End If

            ' Alignment was saved with Str, so a value such as " 2" parses back to 2.
            Head1.FontAlingment(lp) = CInt(params(x + 5, 1))
            x = x + 6
        Next lp
    End Sub

#Region "Form Display"
    ''' <summary>
    ''' Position and size are saved with Str under "&lt;Tag&gt; Display Settings"; the loader
    ''' matches them by name, so the order written here does not matter.
    ''' </summary>
    Public Sub SaveFormDisplaySettings(ByVal frm As System.Windows.Forms.Form)
        If IsNothing(frm.Tag) Then Exit Sub
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Display Settings", "Top", Str(frm.Top))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Display Settings", "Left", Str(frm.Left))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Display Settings", "Height", Str(frm.Height))
        SaveSetting(GetAppName(), CStr(frm.Tag) & " Display Settings", "Width", Str(frm.Width))

    End Sub
    Public Sub LoadFormDisplaySettings(ByVal frm As System.Windows.Forms.Form)
        Dim params(4, 1) As String
        Dim i As Integer
        Dim s As String
        If IsNothing(frm.Tag) Then Exit Sub
        params = GetAllSettings(GetAppName(), CStr(frm.Tag) & " Display Settings")
        If IsNothing(params) Then
            Exit Sub
        End If
        ' Each row is matched by its name in column 0, so the order GetAllSettings returns them in
        ' is irrelevant, and unknown names are ignored.
        For i = LBound(params) To UBound(params)
            s = params(i, 0)
            If s = "Left" Then
                frm.Left = CInt(params(i, 1))
            ElseIf s = "Top" Then
                frm.Top = CInt(params(i, 1))
            ElseIf s = "Height" Then
                frm.Height = CInt(params(i, 1))
            ElseIf s = "Width" Then
                frm.Width = CInt(params(i, 1))
            End If
        Next i
        ' The restored bounds are clamped after all four are set: a saved Left of -30 becomes 0,
        ' and a saved Height of 500 becomes the 648 minimum.
        If frm.Left < 0 Then
            frm.Left = 0
        End If

        If frm.Top < 0 Then
            frm.Top = 0
        End If

        If frm.Height < 648 Then
            frm.Height = 648
        End If

        ' The width gets the same treatment against a minimum of 884, so a form can be restored
        ' larger than these values but never smaller.
        If frm.Width < 884 Then
            frm.Width = 884
        End If
    End Sub
#End Region


    Public Function AddFileExtension(ByVal PathFilename As String, ByVal Ext As String) As String
        Dim pdot As Integer
        ' If the path already ends in "." and Ext, case-insensitively, it is returned unchanged.
        If StrComp(Right(PathFilename, Len(Ext) + 1), "." & Ext, CompareMethod.Text) <> 0 Then
            ' This finds the first dot in the file name, after the last folder separator.
            ' Everything after it is replaced, so "report.v1.txt" with "xlsx" becomes
            ' "report.xlsx". Ext is expected without a leading dot.
            pdot = InStr(Math.Max(InStrRev(PathFilename, "\"), InStrRev(PathFilename, "/")) + 1, PathFilename, ".", CompareMethod.Text)
            ' With no dot in the file name part, the extension is appended: "C:\v1.2\report" with
            ' "xlsx" gives "C:\v1.2\report.xlsx", because dots in folder names lie before the
            ' search start.
            If pdot = 0 Then
                PathFilename = PathFilename & "." & Ext
            Else
                ' Mid keeps everything up to and including the dot at pdot, so only the old
                ' extension text is replaced.
                PathFilename = Mid$(PathFilename, 1, pdot) & Ext
            End If
        End If
        Return PathFilename
    End Function


    ' This function appends a letter suffix and the file extension to the supplied file name.
    Public Function AddFileExtensionAdd_ABC(ByVal PathFilename As String, ByVal Ext As String, ByVal inc As Integer) As String
        Dim pdot As Integer
        ' The dot search starts after the last "\" or "/", the same way as in AddFileExtension, so
        ' folder names with dots are left alone.
        pdot = InStr(Math.Max(InStrRev(PathFilename, "\"), InStrRev(PathFilename, "/")) + 1, PathFilename, ".", CompareMethod.Text)
        If pdot = 0 Then
            ' Chr(64 + inc) maps 1 to "A" and 3 to "C", so "C:\out\sheet" with "xls" and 2 gives
            ' "C:\out\sheet_B.xls".
            PathFilename = PathFilename & "_" & Chr(64 + inc) & "." & Ext
        Else
            ' The name is cut at its first dot after the last folder separator, so "a.b.c" with
            ' "xls" and 1 gives "a_A.xls".
            PathFilename = Mid$(PathFilename, 1, pdot - 1) & "_" & Chr(64 + inc) & "." & Ext
        End If
        ' Unlike AddFileExtension, the name is rewritten even when it already has the wanted
        ' extension: "book.xls" with "xls" and 1 gives "book_A.xls".
        Return PathFilename
    End Function

    ''' <summary>
    ''' Re-reads the current user's subkey names so CheckForKey sees keys created or removed since
    ''' construction.
    ''' </summary>
    Public Sub RebuildKeys()
        Keys = Registry.CurrentUser.GetSubKeyNames()
    End Sub
    ''' <summary>
    ''' Set by the constructor to the system directory with a trailing separator, or to the first
    ''' existing fallback folder; callers can overwrite it.
    ''' </summary>
    Public CopyValid As String
    Public CopyValid2 As String

End Class
