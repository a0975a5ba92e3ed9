' Reads the volume serial number of drive C: through the Windows GetVolumeInformation API and
' returns it with a flag saying whether the read succeeded.
Imports System.Runtime.InteropServices

Module Diskinfo
    ''' <summary>
    ''' When the API call fails, DriveOK is False and SerialNumber keeps the structure's default
    ''' value of zero.
    ''' </summary>
    Structure DriveInformation
        Dim DriveOK As Boolean
        Dim SerialNumber As Integer
    End Structure

    ''' <summary>
    ''' The VBByRefStr strings let the API write into the space-filled buffers that DriveSNumber
    ''' passes in.
    ''' </summary>
    Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpRootPathName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer

    Public Function DriveSNumber() As DriveInformation
        Dim result As Integer
        Dim dwVSN As Integer = 0
        Dim sRootPath As String
        Dim sVolName As String
        Dim dwVolLength As Integer
        Dim dwFileSysFlags As Integer = 0
        Dim dwMaxFileNameLength As Integer = 0
        Dim sFileSystemName As String
        Dim dwFileSysNameLength As Integer

        'C: 
        sRootPath = "C:" & "\"

        ' Each buffer is pre-filled with 256 spaces so the API has room to write, and its size
        ' argument matches that length.
        sVolName = Space(256)
        dwVolLength = 256
        sFileSystemName = Space(256)
        dwFileSysNameLength = 256

        ' A zero return means failure. Only the serial number is kept; the volume name, file
        ' system name and flags are discarded.
        result = GetVolumeInformation(sRootPath, sVolName, dwVolLength, dwVSN, dwMaxFileNameLength, dwFileSysFlags, sFileSystemName, dwFileSysNameLength)
        '                             string      volumename volumenamesize       serialnumber   maxfilenamelength   filesystemflags     filesystemname         filesystemnamesize
        If result = 0 Then
            'Error : cant read serialnumber
            DriveSNumber.DriveOK = False
        Else
            DriveSNumber.DriveOK = True
            DriveSNumber.SerialNumber = dwVSN
        End If
    End Function

End Module
