' Stand-in for the Scripting.FileSystemObject COM class, which needs Windows' script runtime.
' CreateObject("Scripting.FileSystemObject") finds this class by its ProgId. Only the members
' G_Valid calls; the drives come from System.IO.DriveInfo.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Scripting

    <ProgId("Scripting.FileSystemObject")> _
    Public Class FileSystemObject
        Public Function GetAbsolutePathName(ByVal Path As String) As String
            Return IO.Path.GetFullPath(Path)
        End Function

        Public Function GetDriveName(ByVal Path As String) As String
            Return IO.Path.GetPathRoot(Path)
        End Function

        Public Function GetDrive(ByVal DriveSpec As String) As Drive
            Return New Drive(New DriveInfo(DriveSpec))
        End Function
    End Class

    Public Class Drive
        Private m_Info As DriveInfo

        Friend Sub New(ByVal Info As DriveInfo)
            m_Info = Info
        End Sub

        Public ReadOnly Property DriveLetter() As String
            Get
                Return m_Info.Name.TrimEnd(":"c, "\"c, "/"c)
            End Get
        End Property

        Public ReadOnly Property FileSystem() As String
            Get
                Return m_Info.DriveFormat
            End Get
        End Property

        Public ReadOnly Property TotalSize() As Long
            Get
                Return m_Info.TotalSize
            End Get
        End Property

        ''' <summary>The script runtime's numbers: 0 unknown, 1 removable, 2 fixed, 3 network, 4 CD-ROM, 5 RAM disk.</summary>
        Public ReadOnly Property DriveType() As Integer
            Get
                Select Case m_Info.DriveType
                    Case IO.DriveType.Removable : Return 1
                    Case IO.DriveType.Fixed : Return 2
                    Case IO.DriveType.Network : Return 3
                    Case IO.DriveType.CDRom : Return 4
                    Case IO.DriveType.Ram : Return 5
                    Case Else : Return 0
                End Select
            End Get
        End Property
    End Class
End Namespace
