' Loads the setup program's data from CSV files into module-wide arrays and turns it into the
' language menu and the project tree. ImpostaSTRUCTURE must run first. It fills Pagina from
' Tema.csv and Language from Language.csv, builds the Lingua menu and passes one of its items to
' MDIParent1.Lingua_Click. OpenFileCONFIG then reads image paths and the menu and service message
' tables from the project folder. For a new project it copies the default files, and it writes
' Config.ini from the Image elements held in Pagina. PopolaTreeview builds MDIParent1.TreeView1
' from Pagina and the Language entry chosen by Variabili.LanguageSel, and ScaleImage is a
' standalone fit-to-size helper.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports Microsoft.VisualBasic.Strings
Imports System.Text

Module Routine
    ''' <summary>
    ''' Pages read from Tema.csv by ImpostaSTRUCTURE; the index is the page number minus 1, and each
    ''' page keeps its rows in DatiPage.
    ''' </summary>
    Public Pagina() As StructPagine
    ''' <summary>
    ''' One entry per language column of Language.csv. Message(0) is the column header and
    ''' Message(n) the text of row n, which PopolaTreeview looks up with the NRif and NRifMes values
    ''' from Tema.csv.
    ''' </summary>
    Public Language() As StructLanguage
    ''' <summary>
    ''' Menu messages from MessWSW0269.csv, one entry per language; Message(i) holds data row i+1.
    ''' </summary>
    Public LanguageT() As StructMessaggiT
    Public LanguageS() As StructMessaggiS
    ''' <summary>
    ''' Slot is the numeric id in the CSV minus 1, so ids run from 1 to 1001. The image and
    ''' background files both write here, so an id present in both keeps the background path.
    ''' </summary>
    Public ArrImmagini(1000) As String
    ''' <summary>
    ''' Root node of the tree, set by PopolaTreeview; NodP below is the page node currently
    ''' receiving children.
    ''' </summary>
    Public NodX As TreeNode
    Public NodP As TreeNode
    Public FileConfig As String = "Config.ini"
    ''' <summary>
    ''' Initialized once with the module, so it follows the DirIni value of that moment;
    ''' OpenFileCONFIG declares a local PathFile that shadows it.
    ''' </summary>
    Public PathFile As Object = Variabili.DirIni & "\ProgettoTMP\Config\" & FileConfig

    ''' <summary>
    ''' One row of Tema.csv, that is one element of a page. Info, Tipo, Area, NRif and NRifMes are
    ''' always set. Image rows also set SView, Deleting and Disegna1, Text rows set SView, SizeFont
    ''' and Disegna1, and Base rows set only Deleting.
    ''' </summary>
    Public Structure StructInfoPage
        Dim Tipo As String
        Dim Info As String
        Dim Area As String
        Dim NRif As String
        Dim SView As Object
        Dim SizeFont As String
        Dim NRifMes As String
        Dim Deleting As Object
        Dim Disegna1 As Object
    End Structure

    ''' <summary>
    ''' One page: Info, StatoView and ImageBase come from its first row, NDati counts its rows and
    ''' DatiPage holds them in file order.
    ''' </summary>
    Public Structure StructPagine
        Dim Info As String
        Dim StatoView As Boolean
        Dim ImageBase As Boolean
        Dim NDati As Byte
        Dim DatiPage() As StructInfoPage

    End Structure

    Public Structure StructLanguage
        Dim Message() As String
    End Structure

    Public Structure StructMessaggiS
        Dim NomeLingua As String
        Dim Message() As String
    End Structure
    Public Structure StructMessaggiT
        Dim NomeLingua As String
        Dim Message() As String
    End Structure

    ''' <summary>
    ''' With Project_New True it reads from DEFAULT, copies DEFAULT's Config and Image files into
    ''' ProgettoTMP and always rewrites Config.ini. Otherwise it reads ProgettoTMP and writes
    ''' Config.ini only when it is missing. Both paths need Pagina already filled by
    ''' ImpostaSTRUCTURE.
    ''' </summary>
    Sub OpenFileCONFIG(ByVal Project_New As Object, Optional ByVal NewPath As Object = "")
        If Project_New = True Then
            Variabili.AppPath_CONFIG = Variabili.DirIni & "\DEFAULT"
            Variabili.NomeProgetto = "NuovoProgetto"
        Else
            Variabili.AppPath_CONFIG = Variabili.DirIni & "\ProgettoTMP"
        End If

        Dim Param() As String = Nothing
        Dim PathFile As String = Nothing
        Dim Split() As String = Nothing
        Dim strLine As String = Nothing
        Dim FileName As String = Nothing
        Try
            Dim a, b As Integer
            Dim c As Byte
            'Imposta ARRAY IMMAGINI
            PathFile = Variabili.AppPath_CONFIG & "\Config\ImmWSW0269.csv"
            Param = System.IO.File.ReadAllLines(PathFile, System.Text.Encoding.Default)
            ' Row 0 is a header and is skipped; every later row is "id;path".
            For a = 1 To Param.Count - 1
                Split = Param(a).Split(";")
                ArrImmagini(Split(0) - 1) = Split(1)
            Next
            'Imposta ARRAY Background
            PathFile = Variabili.AppPath_CONFIG & "\Config\BackWSW0269.csv"
            Param = System.IO.File.ReadAllLines(PathFile, System.Text.Encoding.Default)
            For a = 1 To Param.Count - 1
                Split = Param(a).Split(";")
                ArrImmagini(Split(0) - 1) = Split(1)
            Next
            'Imposta MESSAGGI MENU
            PathFile = Variabili.AppPath_CONFIG & "\Config\MessWSW0269.csv"
            Param = System.IO.File.ReadAllLines(PathFile, System.Text.Encoding.Default)
            ' The header row names the languages; column 0 is not a language.
            Split = Param(0).Split(";")
            ' The last header item is never read as a language. For example, "Key;IT;EN;" splits
            ' into four items, so c runs 1 to 2 and LanguageT gets IT and EN. The service file
            ' below reads up to Length-1 instead. c is a Byte.
            For c = 1 To Split.Length - 2
                ReDim Preserve LanguageT(c - 1)
                LanguageT(c - 1).NomeLingua = Split(c)
                ' Every language gets one slot per data row: a file of a header plus 4 rows gives
                ' Message(0..3).
                ReDim Preserve LanguageT(c - 1).Message(Param.Length - 2)
            Next
            For a = 1 To Param.Count - 1
                Split = Param(a).Split(";")
                ' Row a goes into slot a-1 of each language. A row must not have more language
                ' columns than the header, or LanguageT is indexed past its end.
                For b = 1 To Split.Count - 2
                    LanguageT(b - 1).Message(a - 1) = Split(b)
                Next
            Next
            'Imposta MESSAGGI SERVICE
            PathFile = Variabili.AppPath_CONFIG & "\Config\ServWSW0269.csv"
            Param = System.IO.File.ReadAllLines(PathFile, System.Text.Encoding.Default)
            Split = Param(0).Split(";")
            ' Here every header item after the first is a language; for example, "Key;IT;EN" gives
            ' IT and EN.
            For c = 1 To Split.Length - 1
                ReDim Preserve LanguageS(c - 1)
                LanguageS(c - 1).NomeLingua = Split(c)
                ReDim Preserve LanguageS(c - 1).Message(Param.Length - 2)
            Next
            For a = 1 To Param.Count - 1
                Split = Param(a).Split(";")
                For b = 1 To Split.Count - 1
                    LanguageS(b - 1).Message(a - 1) = Split(b)
                Next
            Next
        Catch ex As FileNotFoundException
            ' Only a missing file is handled: its name after the last backslash is shown, and End
            ' then stops the whole application. Other exceptions, such as a short row, go to the
            ' caller.
            FileName = ex.FileName.Substring(ex.FileName.LastIndexOf("\") + 1)
            MsgBox("File missing : " & FileName & vbNewLine & "Please reload SetUp program", MsgBoxStyle.Critical, "Error program SetUp")
            End
        End Try

        If Project_New = True Then
            'apro e copio file da Default
            Directory.CreateDirectory(Variabili.DirIni & "\ProgettoTMP\Config")
            Directory.CreateDirectory(Variabili.DirIni & "\ProgettoTMP\Image")

            For Each strLine In System.IO.Directory.GetFiles(Variabili.AppPath_CONFIG & "\Config")
                ' LastIndexOf is zero-based and Mid is one-based, so the kept part starts with the
                ' separator. For example, "C:\D\a.csv" gives 4, and Mid from 5 yields "\a.csv",
                ' which completes the target path below.
                FileName = Mid(strLine, strLine.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                File.Copy(strLine, Variabili.DirIni & "\ProgettoTMP\Config" & FileName, True)
            Next
            For Each strLine In System.IO.Directory.GetFiles(Variabili.AppPath_CONFIG & "\Image")
                FileName = Mid(strLine, strLine.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                File.Copy(strLine, Variabili.DirIni & "\ProgettoTMP\Image" & FileName, True)
            Next

            ' From here on, the configuration path points at the freshly copied ProgettoTMP
            ' folder.
            Variabili.AppPath_CONFIG = Variabili.DirIni & "\ProgettoTMP"

            'quando creo un nuovo progetto devo creare il file config.ini
            ' predisposto ad accogliere tutte le path di default del prdotto (immagini)
            ' perchè nel CONFIG.ini salvo solo quelle variate dalle path di default

            Dim ciclo, num As Byte
            Dim DatoPage(4) As String
            Dim NewPag As String = Nothing
            Dim NewImg As String = Nothing

            ' Requires ImpostaSTRUCTURE to have filled Pagina. One "False" is added per Image
            ' element of page 1; with none, NewPag stays Nothing and reading its Length throws.
            For ciclo = 0 To Pagina(0).DatiPage.Count - 1
                If Pagina(0).DatiPage(ciclo).Tipo = "Image" Then
                    NewPag = NewPag & "False" & ";"
                End If
            Next
            ' The trailing separator is dropped; for three Image elements, "False;False;False;"
            ' becomes "False;False;False".
            NewPag = Mid(NewPag, 1, NewPag.Length - 1)

            For num = 0 To Pagina.Count - 1
                ' Only the first page whose Info equals "Bandiere" counts; Exit For ends the
                ' search there.
                If Pagina(num).Info = "Bandiere" Then
                    For ciclo = 0 To Pagina(num).DatiPage.Count - 1
                        If Pagina(num).DatiPage(ciclo).Tipo = "Image" Then
                            NewImg = NewImg & "True" & ";"
                        End If
                    Next
                    NewImg = Mid(NewImg, 1, NewImg.Length - 1)
                    Exit For
                End If
            Next
            ' Config.ini gets five lines: two fixed values, one False per Image element of page 1,
            ' a fixed False, and one True per Image element of the Bandiere page.
            DatoPage(0) = "30"
            DatoPage(1) = "1"
            DatoPage(2) = NewPag
            DatoPage(3) = "False"
            DatoPage(4) = NewImg
            System.IO.File.WriteAllLines(Variabili.DirIni & "\ProgettoTMP\Config\Config.ini", DatoPage)
        Else
            'file _config.ini
            Try
                ' Routine.PathFile names the module field, because the local PathFile shadows
                ' it. The lines read are not used; the read only tests whether Config.ini exists.
                Dim Config() As String = System.IO.File.ReadAllLines(Routine.PathFile)
            Catch ex As FileNotFoundException
                ' Builds the same five lines as for a new project, from the same parts of Pagina.
                Dim DatoPage(4) As String
                Dim num As Byte
                Dim Ciclo As Byte
                Dim StringPag As String = Nothing
                Dim StringBand As String = Nothing

                For Ciclo = 0 To Pagina(0).DatiPage.Count - 1
                    If Pagina(0).DatiPage(Ciclo).Tipo = "Image" Then
                        StringPag = StringPag & "False" & ";"
                    End If
                Next
                StringPag = Mid(StringPag, 1, StringPag.Length - 1)

                For num = 0 To Pagina.Count - 1
                    If Pagina(num).Info = "Bandiere" Then
                        For Ciclo = 0 To Pagina(num).DatiPage.Count - 1
                            If Pagina(num).DatiPage(Ciclo).Tipo = "Image" Then
                                StringBand = StringBand & "True" & ";"
                            End If
                        Next
                        StringBand = Mid(StringBand, 1, StringBand.Length - 1)
                        Exit For
                    End If
                Next
                DatoPage(0) = "30"
                DatoPage(1) = "1"
                DatoPage(2) = StringPag
                DatoPage(3) = "False"
                DatoPage(4) = StringBand
                System.IO.File.WriteAllLines(Variabili.DirIni & "\ProgettoTMP\Config\Config.ini", DatoPage)
            End Try
        End If
    End Sub

    '--------------------- Pre-impostazioni ------------------------------------------------------------------------------------
    Sub ImpostaSTRUCTURE()
        ' Fills Pagina from Tema.csv and Language from Language.csv, both read from the program
        ' folder. It then builds the Lingua menu and picks the starting language from a per-user
        ' ini file. A missing file ends the application the same way as in OpenFileCONFIG.
        Dim PathFile As String = Application.StartupPath & "\Tema.csv"
        Dim Param() As String = Nothing
        Dim Split() As String = Nothing
        Dim intPage As Integer = 0
        Dim CurrentPage As String = Nothing
        Dim NumPage As String = Nothing
        Try
            Dim b As Integer
            Dim Num As Integer
            Dim SplitLingue() As String
            'definizione struttura dati e lettura file WIZARD

            Param = System.IO.File.ReadAllLines(PathFile, System.Text.Encoding.Default)
            ' Rows of one page must be consecutive; each run of equal values in column 0 becomes
            ' one page, and rows go into DatiPage in file order.
            For b = 1 To Param.Count - 1
                Split = Param(b).Split(";")
                NumPage = Split(0)
                ' For a String, "= Nothing" is also true for "", so the first data row always
                ' starts a page.
                If CurrentPage = Nothing Or NumPage <> CurrentPage Then
                    CurrentPage = NumPage
                    intPage = 0
                    ' The array is resized to the page number and earlier pages are kept. Rows
                    ' "1;...", "1;...", "2;..." give Pagina(0) with DatiPage(0..1) and NDati 2,
                    ' then Pagina(1) with DatiPage(0).
                    ReDim Preserve Pagina(CInt(CurrentPage) - 1)
                    ReDim Preserve Pagina(CInt(CurrentPage) - 1).DatiPage(intPage)
                    Pagina(CInt(CurrentPage) - 1).Info = Split(1)
                    Pagina(CInt(CurrentPage) - 1).StatoView = Split(5)
                    Pagina(CInt(CurrentPage) - 1).ImageBase = Split(6)
                Else
                    intPage = intPage + 1
                    ReDim Preserve Pagina(CInt(CurrentPage) - 1).DatiPage(intPage)
                End If
                ' Split(0) - 1 converts the text page number to a number, the same index as
                ' CInt(CurrentPage) - 1.
                Pagina(Split(0) - 1).NDati += 1
                Pagina(Split(0) - 1).DatiPage(intPage).Info = Split(1)
                Pagina(Split(0) - 1).DatiPage(intPage).Tipo = Split(2)
                Pagina(Split(0) - 1).DatiPage(intPage).Area = Split(3)
                Pagina(Split(0) - 1).DatiPage(intPage).NRif = Split(4)
                ' Columns 7 to 12 mean different things by element type; types other than Image,
                ' Text and Base keep only the common fields and NRifMes.
                If Split(2) = "Image" Then
                    Pagina(Split(0) - 1).DatiPage(intPage).SView = Split(7)
                    Pagina(Split(0) - 1).DatiPage(intPage).Deleting = Split(8)
                    Pagina(Split(0) - 1).DatiPage(intPage).Disegna1 = Split(12)
                ElseIf Split(2) = "Text" Then
                    Pagina(Split(0) - 1).DatiPage(intPage).SView = Split(9)
                    Pagina(Split(0) - 1).DatiPage(intPage).SizeFont = Split(10)
                    Pagina(Split(0) - 1).DatiPage(intPage).Disegna1 = Split(12)

                ElseIf Split(2) = "Base" Then
                    Pagina(Split(0) - 1).DatiPage(intPage).Deleting = Split(8)
                End If
                Pagina(Split(0) - 1).DatiPage(intPage).NRifMes = Split(11)

            Next
            'lettura delle lingue x il setup
            PathFile = Application.StartupPath & "\Language.csv"

            Param = System.IO.File.ReadAllLines(PathFile, System.Text.Encoding.Default)
            ' The header row is read as well: it becomes Message(0), the language name lingue
            ' shows.
            SplitLingue = Param(0).Split(";")
            For Num = 1 To SplitLingue.Count - 1
                ReDim Preserve Language(Num - 1)
                ' A language with an empty header keeps Message Nothing, which lingue turns into a
                ' disabled menu item.
                If SplitLingue(Num) <> Nothing Then
                    For b = 0 To Param.Count - 1
                        Split = Param(b).Split(";")
                        ReDim Preserve Language(Num - 1).Message(b)
                        Language(Num - 1).Message(b) = Split(Num)
                    Next
                End If
            Next

            ' This must follow the loop above, because lingue reads Language.
            Variabili.tutte_lingue = lingue()
            Dim ItLingua As Integer = 0
            Dim strFilePath As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
            ' Drops the last folder from the per-user application data path; the ini file is
            ' looked for in the folder above it.
            strFilePath = strFilePath.Substring(0, strFilePath.LastIndexOf(IO.Path.DirectorySeparatorChar))

            ' With no ini file, the first language item is used.
            If Not File.Exists(strFilePath & "\" & My.Application.Info.ProductName & ".ini") Then
                MDIParent1.Lingua_Click(Variabili.tutte_lingue.Item(ItLingua), Nothing)
            Else
                Dim arrLanguage() As String

                'file _config.ini
                arrLanguage = File.ReadAllLines(strFilePath & "\" & My.Application.Info.ProductName & ".ini", Encoding.Default)

                Dim Conta As Integer
                For Conta = 0 To Variabili.tutte_lingue.Count - 1
                    ' The ini file's first line must equal the language index stored in Tag. A
                    ' matching but disabled item falls back to item 0, and with no match
                    ' Lingua_Click is not called here.
                    If Variabili.tutte_lingue.Item(Conta).Tag = arrLanguage(0) Then
                        Dim li As ToolStripMenuItem
                        li = Variabili.tutte_lingue.Item(Conta)
                        If li.Enabled Then
                            MDIParent1.Lingua_Click(li, Nothing)
                            Exit For
                        Else
                            MDIParent1.Lingua_Click(Variabili.tutte_lingue.Item(ItLingua), Nothing)
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As FileNotFoundException
            Dim FileName As String
            FileName = ex.FileName.Substring(ex.FileName.LastIndexOf("\") + 1)
            MsgBox("File missing : " & FileName & vbNewLine & "Please reload SetUp program", MsgBoxStyle.Critical, "Error program SetUp")
            End
        End Try

    End Sub

    ''' <summary>
    ''' Fills the Lingua menu with one item per language column of Language.csv: its text the
    ''' column's header, its Tag the language's index, disabled where the header is empty.
    ''' </summary>
    Function lingue() As List(Of ToolStripMenuItem)
        Dim Voci As New List(Of ToolStripMenuItem)
        For Num As Integer = 0 To Language.Count - 1
            Dim Voce As New ToolStripMenuItem
            Voce.Tag = Num
            ' A disabled item is also left without text.
            If Language(Num).Message Is Nothing Then
                Voce.Enabled = False
            Else
                Voce.Text = Language(Num).Message(0)
            End If
            ' Every call adds a fresh set of items to the Lingua menu.
            AddHandler Voce.Click, AddressOf MDIParent1.Lingua_Click
            Voci.Add(Voce)
        Next
        MDIParent1.Lingua.DropDownItems.AddRange(Voci.ToArray())
        Return Voci
    End Function

    ''' <summary>
    ''' TypeFunction "Image" lists each visible page with its Image elements and, where the page
    ''' allows it, its Base elements. "Message" lists each page that has visible Text elements. Any
    ''' other value leaves only the root node. Child node Tags pack "page,element,NRif,Area," plus
    ''' Deleting or SizeFont.
    ''' </summary>
    Sub PopolaTreeview(ByVal TypeFunction As Object)


        '----------------------------------------------------ATTRIBUTI DI NOD E TAG
        'ATTRIBUTI LIVELLO 0
        'FORECOLOR = Color.Red
        '******************************PADRE LIVELLO 1
        'FORECOLOR = Color.Blue "Pagine"-"Bandiere"-"Contenuti"-"Service"-"Background"-"Messaggi"
        '-------------PADRE LIVELLO 2
        'FORECOLOR = Color.Gray "Immagine 0" - "0045_IMM256" - "Pulsante Plc" etc...
        '----------------------FIGLIO LIVELLO 3
        'FORECOLOR = Color.Purple Elenco dei dati associati ... immagine,testo,tasti....
        'TAG = "NºPAGINA","NºELEMENTO","NRif","NRifMes","Deleting Voice" 
        'il nruemro rif mi serve per il controllo dopo la cancellazione di una voce a ricostruire
        With MDIParent1
            'COSTRUISCO IL TREEVIEW
            .TreeView1.Nodes.Clear()
            .TreeView1.ImageList = .ImageList1

            NodX = .TreeView1.Nodes.Add("R", Variabili.NomeProgetto, 0)
            NodX.ForeColor = Color.Red
            Dim strText As String
            Dim ChiaveParent As Boolean
            Dim IndPagin As Integer
            Dim NumRif As String
            Dim rootNodeChild As TreeNode
            Dim IndInfoPage As Integer
            Dim rootNodeChildAnd As TreeNode
            Dim ConH As Integer 'contatore per gestione messaggi
            Dim ConH1 As Integer 'contatore per gestione messaggi

            For IndPagin = 0 To Pagina.Count - 1

                'inserimento del nodo (pagina + immagine)
                ChiaveParent = True
                ' The page's title is the message indexed by the NRifMes of its first element, in
                ' the selected language.
                NumRif = Pagina(IndPagin).DatiPage(0).NRifMes
                strText = Language(Variabili.LanguageSel).Message(NumRif)
                Select Case TypeFunction
                    Case "Image"
                        ' ChiaveParent was just set True, so only StatoView decides here.
                        If Pagina(IndPagin).StatoView And ChiaveParent Then
                            If Not Pagina(IndPagin).Info.Contains("Messaggi") Then
                                NodP = NodX.Nodes.Add("P", strText)
                                NodP.ForeColor = SystemColors.ActiveCaption
                                ChiaveParent = False
                                ' Page node Tag: the first element's NRif, then the page index.
                                NodP.Tag = Pagina(IndPagin).DatiPage(0).NRif & "," & IndPagin
                                'inserimento dat dell'immagine
                                For IndInfoPage = 0 To Pagina(IndPagin).DatiPage.Count - 1
                                    If Pagina(IndPagin).DatiPage(IndInfoPage).SView <> "False" Then
                                        ' Base elements are listed only on pages whose ImageBase
                                        ' is True; Image elements are always listed.
                                        If (Pagina(IndPagin).DatiPage(IndInfoPage).Tipo = "Base" And Pagina(IndPagin).ImageBase) Or Pagina(IndPagin).DatiPage(IndInfoPage).Tipo = "Image" Then
                                            rootNodeChildAnd = New TreeNode
                                            rootNodeChildAnd.Name = Pagina(IndPagin).DatiPage(IndInfoPage).Tipo
                                            rootNodeChildAnd.Tag = IndPagin & "," & IndInfoPage & "," & Pagina(IndPagin).DatiPage(IndInfoPage).NRif & "," & Pagina(IndPagin).DatiPage(IndInfoPage).Area & "," & Pagina(IndPagin).DatiPage(IndInfoPage).Deleting
                                            rootNodeChildAnd.Text = Language(Variabili.LanguageSel).Message(Pagina(IndPagin).DatiPage(IndInfoPage).NRif)
                                            rootNodeChildAnd.ImageIndex = 3
                                            rootNodeChildAnd.SelectedImageIndex = 3
                                            NodP.Nodes.Add(rootNodeChildAnd)
                                        End If
                                    End If
                                Next
                            End If
                        End If


                    ' The page node is created only on the first matching Text element, so pages
                    ' without one get no node.
                    Case "Message"
                        For IndInfoPage = 0 To Pagina(IndPagin).DatiPage.Count - 1
                            ' SView is an Object holding the CSV text, so it is converted for the
                            ' comparison with True.
                            If Pagina(IndPagin).DatiPage(IndInfoPage).Tipo = "Text" And Pagina(IndPagin).DatiPage(IndInfoPage).SView = True Then
                                If ChiaveParent Then
                                    NodP = NodX.Nodes.Add("P", strText)
                                    NodP.ForeColor = SystemColors.ActiveCaption
                                    ChiaveParent = False
                                    NodP.Tag = Pagina(IndPagin).DatiPage(0).NRif & "," & IndPagin
                                End If
                                rootNodeChild = New TreeNode
                                rootNodeChild.Name = Pagina(IndPagin).DatiPage(IndInfoPage).Tipo
                                rootNodeChild.Tag = IndPagin & "," & IndInfoPage & "," & Pagina(IndPagin).DatiPage(IndInfoPage).NRif & "," & Pagina(IndPagin).DatiPage(IndInfoPage).Area & "," & Pagina(IndPagin).DatiPage(IndInfoPage).SizeFont

                                ' The message index is NRif plus a fixed offset. NRif is text and
                                ' "+" with an Integer adds numerically: NRif "12" gives
                                ' Message(575) here and Message(363) in the other branch.
                                If Pagina(IndPagin).DatiPage(IndInfoPage).Info.Contains("Tasto Manutenzione") Then
                                    ConH = 563
                                    rootNodeChild.Text = Language(Variabili.LanguageSel).Message(Pagina(IndPagin).DatiPage(IndInfoPage).NRif + ConH)
                                Else
                                    ConH1 = 351
                                    rootNodeChild.Text = Language(Variabili.LanguageSel).Message(Pagina(IndPagin).DatiPage(IndInfoPage).NRif + ConH1)
                                End If
                                rootNodeChild.ImageIndex = 3
                                rootNodeChild.SelectedImageIndex = 3
                                NodP.Nodes.Add(rootNodeChild)

                            End If
                        Next


                End Select

            Next
            ' Only the root is expanded; page nodes stay collapsed.
            .TreeView1.Nodes.Item(0).Expand()

        End With

    End Sub

    ''' <summary>
    ''' Returns a new Bitmap scaled to fit inside TargetWidth by TargetHeight with the aspect ratio
    ''' kept, so one side can be smaller than the target. It can also enlarge.
    ''' </summary>
    Public Function ScaleImage(ByVal OldImage As Image, ByVal TargetWidth As Integer, _
     ByVal TargetHeight As Integer) As Image
        ' No need to stretch the image
        If (TargetHeight = OldImage.Height And _
         TargetWidth = OldImage.Width) Then
            ' A copy comes back, as in the other case, so callers may dispose the input.
            Return New Bitmap(OldImage)
        End If

        Dim NewWidth As Integer
        Dim NewHeight As Integer

        ' "/" always divides in floating point, so the ratios keep their fractions.
        Dim NewRatio As Single = TargetHeight / OldImage.Height
        Dim WidthRatio As Single = TargetWidth / OldImage.Width

        ' The smaller ratio wins, so neither side exceeds its target. For example, 200x100 into
        ' 100x100 gives ratios 1 and 0.5, and with 0.5 the result is 100x50.
        If NewRatio > WidthRatio Then
            NewHeight = CType(WidthRatio * OldImage.Height, Integer)
            NewWidth = CType(WidthRatio * OldImage.Width, Integer)
        Else
            NewHeight = CType(NewRatio * OldImage.Height, Integer)
            NewWidth = CType(NewRatio * OldImage.Width, Integer)
        End If

        ' The conversions to Integer above round to the nearest whole pixel.
        Return New Bitmap(OldImage, NewWidth, NewHeight)
    End Function

End Module
