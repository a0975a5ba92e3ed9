Imports System.IO

''' <summary>
''' The licence check that starts the program: the key saved in WSW0270.key beside the program
''' must be the one derived from the serial number of disk C:.
''' </summary>
Public Class FrmCheck

    Private Sub FrmCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        AppDir = Application.StartupPath
        HDnumber = ""
        keypc = ""
        Try
            Dim Disco As DriveInformation = DriveSNumber()
            If Disco.DriveOK Then HDnumber = CStr(Disco.SerialNumber)
            keypc = File.ReadAllText(AppDir & "\" & file_chiavi).Trim()
        Catch ex As Exception
            ' No kernel32 (as under Mono) or no key file: the check fails below.
        End Try

        If HDnumber <> "" AndAlso keypc = ChiaveLicenza(HDnumber) Then
            MDIParent1.Show()
            Me.Close()
        Else
            LabelLicenza.Text = "This PC has no valid licence for " & prog_name & "."
        End If
    End Sub

    ''' <summary>
    ''' The key of a disk serial number: the program's name and the serial in hexadecimal.
    ''' </summary>
    Private Function ChiaveLicenza(ByVal Serial As String) As String
        Return prog_name & "-" & Hex(CInt(Serial))
    End Function

End Class
