' Reports two facts about the host: a readable Windows name derived from Environment.OSVersion,
' and the volume serial number of the drive holding a given path. The two functions share no
' state. Option Strict Off is what allows the late-bound Scripting.FileSystemObject members to be
' called without casts.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Management

Public Class clsAplikacjaSystem
#Region "Windows OS"
    ''' <summary>
    ''' Maps the platform and version numbers to a name, and falls back to "brak danych ..." when no
    ''' case matches. For example, Win32Windows 4.10 build 2222 gives "Windows 98 Second Edition".
    ''' Win32NT 6.1 or 10.0 match no case and return the fallback.
    ''' </summary>
    Friend Function aafGetOsVersion() As String
        Dim strWersjaOS As String = "brak danych ..."
        Dim strWersjaOSKlienta As String = ""
        Dim objOSVersion As OperatingSystem
        objOSVersion = System.Environment.OSVersion
        Select Case objOSVersion.Platform
            Case PlatformID.Win32Windows
                Select Case objOSVersion.Version.Minor
                    Case 0
                        strWersjaOSKlienta = "Windows 95"
                    Case 10
                        If objOSVersion.Version.Build = 2222 Then
                            strWersjaOSKlienta = "Windows 98 Second Edition"
                        Else
                            strWersjaOSKlienta = "Windows 98"
                        End If
                    Case 90
                        strWersjaOSKlienta = "Windows Me"
                End Select
            Case PlatformID.Win32NT
                ' On Win32NT the major number picks the family, and for 5 and 6 the minor number
                ' narrows it. Among major 6 only 6.0 is named.
                Select Case objOSVersion.Version.Major
                    Case 3
                        strWersjaOSKlienta = "Windows NT 3.51"
                    Case 4
                        strWersjaOSKlienta = "Windows NT 4.0"
                    Case 5
                        Select Case objOSVersion.Version.Minor
                            Case 0
                                strWersjaOSKlienta = "Windows 2000"
                            Case 1
                                strWersjaOSKlienta = "Windows XP"
                            Case 2
                                strWersjaOSKlienta = "Windows Server 2003"
                        End Select
                    Case 6
                        If objOSVersion.Version.Minor = 0 Then
                            strWersjaOSKlienta = "Windows Vista"
                        End If
                End Select
        End Select
        ' An empty name means no case matched, so the default text is kept.
        If strWersjaOSKlienta.Trim.Length > 0 Then
            strWersjaOS = strWersjaOSKlienta
        End If
        Return strWersjaOS
    End Function
#End Region
#Region "Disc"
    ''' <summary>
    ''' The selector is the constant 2, so only the FileSystemObject branch runs. Case 1 would
    ''' return directly rather than through strResult.
    ''' </summary>
    Friend Function aafGetDiscVolumeSerialNumber(ByVal strPath As String) As String

        Dim strResult As String = ""

        Select Case 2

            Case 0 'Ver 1.0
                ' This branch expects strPath to be a bare drive letter, because ":" is appended
                ' to build the WMI key. It shows the serial in a message box instead of returning
                ' it.
                Dim disk As New ManagementObject("win32_logicaldisk.deviceid=""" + strPath + ":""")
                'Fragmemt z msdn.microsoft.com
                disk.Get()
                MessageBox.Show(disk("VolumeSerialNumber").ToString())


            Case 1 'Ver 1.1
                Dim strVolumeSerialNumber As String = String.Empty
                Dim strLogicalDskFullName As String

                ' For "C:\data\a.txt", GetPathRoot yields "C:\" and removing the backslash leaves
                ' "C:", the form held in the Win32_LogicalDisk Name column.
                strLogicalDskFullName = System.IO.Path.GetPathRoot(strPath) 'Get drive lie c:

                strLogicalDskFullName = Replace(strLogicalDskFullName, "\", String.Empty)


                ' Single quotes are escaped so the value cannot close the WQL string literal. Only
                ' the first returned disk is read, and an empty string is returned when none
                ' matches.
                Using moSearchLogicalDisk As ManagementObjectSearcher = _
                    New ManagementObjectSearcher("SELECT VolumeSerialNumber FROM Win32_LogicalDisk Where Name = '" & Replace(strLogicalDskFullName, "'", "\'") & "'")

                    Using moLogicalDiskCollection As ManagementObjectCollection = moSearchLogicalDisk.Get()

                        For Each moLogicalDisk As ManagementObject In moLogicalDiskCollection

                            strVolumeSerialNumber = CType(moLogicalDisk("VolumeSerialNumber"), String)
                            Exit For

                        Next

                    End Using

                End Using
                Return strVolumeSerialNumber 'Ver 1.1


            Case 2  'Ver 1.3

                Dim objFile As Object
                Dim strRetVal As String
                Dim objFS As Object = CreateObject("Scripting.FileSystemObject")

                ' GetAbsolutePathName resolves a relative path against the current directory,
                ' GetDriveName cuts it to the drive part such as "C:", and GetDrive returns the
                ' drive object read below.
                objFile = objFS.GetDrive(objFS.GetDriveName(objFS.GetAbsolutePathName(strPath)))

                ' Czytaj/zapisuj typ dysku
                strRetVal = ""
                Select Case objFile.DriveType
                    Case 0 : strRetVal = "Unknown"
                    Case 1 : strRetVal = "Removable"
                    Case 2 : strRetVal = "Fixed"
                    Case 3 : strRetVal = "Network"
                    Case 4 : strRetVal = "CD-ROM"
                    Case 5 : strRetVal = "RAM Disk"
                End Select

                ' Czytaj numer seryjny dysku
                strResult = objFile.SerialNumber().ToString.Trim.ToUpper 'Ver 1.3

        End Select

        Return strResult

    End Function
#End Region

End Class
