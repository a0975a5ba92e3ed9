' Holds the shared state for the program's key and authentication check: ANSI kernel32
' declarations, the check form's group boxes and text boxes, key, level and date values, and file
' names built from prog_name.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Module CostantiCheck
    Public Declare Function GetWindowsDirectory Lib "kernel32" Alias _
 "GetWindowsDirectoryA" (ByVal lpBuffer As String, _
 ByVal nSize As Integer) As Integer
    Public Declare Function CreateMutex Lib "kernel32" _
Alias "CreateMutexA" (ByVal lpMutexAttributes As Integer, _
ByVal bInitialOwner As Integer, _
ByVal lpName As String) As Integer

    ''' <summary>
    ''' The key and data file names follow from this value, giving "WSW0270.key" and "WSW0270.dat".
    ''' </summary>
    Public Const prog_name As String = "WSW0270"
    'Legge l'indice usato quando viene premuto il bottone "Cerca"
    Public Indice As String

    '-----------------PER Autenticazione----------------------

    Public MyBox1 As GroupBox
    Public MyBox2 As GroupBox
    Public MyBox3 As GroupBox
    Public TextBox1_Check(4) As TextBox
    Public TextBox2_Check(4) As TextBox
    Public TextBox3_Check(10) As TextBox
    Public change_select As Boolean
    Public AppDir
    Public DirSize
    Public keypc As String
    Public keylevel As String
    Public Livello As Integer
    Public levelchange As Boolean
    Public HDnumber As String
    Public Hnumber As String
    Public Lnumber As String
    Public FileData As String
    Public FileSdate As String
    Public DataScade As String
    Public Fdate1 As String
    Public Fdate2 As String
    Public Fdate3 As String
    Public Demo As Boolean
    Public CodeCLIENT
    Public codcliT As String
    Public Const DemoCodici As Boolean = False
    Public Const keyfix As String = ""
    Public Const file_chiavi As String = prog_name & ".key"
    Public Const fileN As String = prog_name & ".dat"
    Public Const max_tentativi As Integer = 10
    ''' <summary>
    ''' Counts attempts against max_tentativi; as a Byte it holds 0 to 255.
    ''' </summary>
    Public cont_tentativi As Byte
    Public file_copy(22) As String
    Public Immagine(500) As Integer

    'Definiscono un buffer interno
    Public BufferSize = 250
    ''' <summary>
    ''' Fixed 250-character string, the same length as BufferSize.
    ''' </summary>
    Public lpBuffer As New VB6.FixedLengthString(250)
    Public code(200)
    Public insert(20), insertR(20), insertT(20)
    Public level(10)
End Module
