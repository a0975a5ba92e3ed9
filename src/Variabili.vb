''' <summary>
''' The state that Routine and the forms share.
''' </summary>
Module Variabili
    ' The program's folder: Tema.csv, Language.csv, DEFAULT and the working folder ProgettoTMP.
    Public DirIni As String = Application.StartupPath
    Public AppPath_CONFIG As String
    Public NomeProgetto As String
    Public FileProject As String
    Public DirSave As String
    Public tutte_lingue As List(Of ToolStripMenuItem)
    Public LanguageSel As Integer
    Public LanguageTouch As Integer
    Public LanguageRif As Integer
    Public NodoBaseSel As String
    Public RifAnteprima As Integer
    Public IdxAnteprima As Integer
    Public IdxPagina As Integer
    Public IdxCampo As Integer
    Public NRif As Integer
    Public TypeFunction As String
    Public TypeMessage As String
    Public CloseProgram As Boolean
    Public ChangeProject As Boolean
    Public NewProject As Boolean
    Public OpenProject As Boolean
    Public ZipEnd As Boolean
    Public ZipError As Boolean
    Public ConnectUSB As Boolean
    Public PathUnita As String
    Public RegionTouch() As Region
    Public NSizeFont As Single
End Module
