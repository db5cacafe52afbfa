''' <summary>
''' Stand-in for the Windows scripting runtime's Scripting.FileSystemObject, which Mono has no COM
''' for. Compiled into the program, so CreateObject("Scripting.FileSystemObject") finds it by its
''' ProgId. Only the members the program calls, working on this machine's file system: paths
''' without a drive letter have no drive name, and a drive is the volume (mount) that holds it.
''' </summary>
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function GetAbsolutePathName(ByVal strPath As String) As String
        If String.IsNullOrEmpty(strPath) Then Return IO.Directory.GetCurrentDirectory()
        Return IO.Path.GetFullPath(strPath)
    End Function

    ''' <summary>"C:" for "C:\Windows", "\\serwer\udzial" for a UNC path, "" for a path without a drive.</summary>
    Public Function GetDriveName(ByVal strPath As String) As String
        Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(strPath, "^([A-Za-z]:|\\\\[^\\]+\\[^\\]+)")
        Return m.Value
    End Function

    Public Function GetDrive(ByVal strDrive As String) As Drive
        Return New Drive(IIf(strDrive = "", "/", strDrive))
    End Function

    Public Class Drive
        Private ReadOnly _objDrive As IO.DriveInfo

        Friend Sub New(ByVal strDrive As String)
            _objDrive = New IO.DriveInfo(strDrive)
        End Sub

        ''' <summary>0 Unknown, 1 Removable, 2 Fixed, 3 Network, 4 CD-ROM, 5 RAM Disk.</summary>
        Public ReadOnly Property DriveType() As Integer
            Get
                Select Case _objDrive.DriveType
                    Case IO.DriveType.Removable : Return 1
                    Case IO.DriveType.Fixed : Return 2
                    Case IO.DriveType.Network : Return 3
                    Case IO.DriveType.CDRom : Return 4
                    Case IO.DriveType.Ram : Return 5
                    Case Else : Return 0
                End Select
            End Get
        End Property

        ''' <summary>
        ''' The volume's device number (major:minor in /proc/self/mountinfo) of its mount point.
        ''' </summary>
        Public ReadOnly Property SerialNumber() As Integer
            Get
                For Each strLinia As String In IO.File.ReadAllLines("/proc/self/mountinfo")
                    Dim strPola() As String = strLinia.Split(" "c)
                    If strPola(4) = _objDrive.Name Then
                        Dim strUrzadzenie() As String = strPola(2).Split(":"c)
                        Return (CInt(strUrzadzenie(0)) << 20) Or CInt(strUrzadzenie(1))
                    End If
                Next
                Return 0
            End Get
        End Property
    End Class

End Class
