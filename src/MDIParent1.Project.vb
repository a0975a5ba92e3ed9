' Runs the main window's project workflow: it shows the details of the selected tree node,
' creates, opens and saves project archives through the Zip component, and copies the saved
' archive to a removable drive. Form-level flags (ChangeProject, NewProject, OpenProject) and the
' current NomeProgetto and DirSave record which project is loaded and whether it needs saving.
' CheckSaveProject reads these before a project is replaced or sent. Archive operations report
' completion only through the ZipEnd and ZipError handlers, which set shared flags; callers reset
' those flags and pump Application.DoEvents until one of them turns True.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports ZipLib
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' e is late bound, since Option Strict is Off, and the node's Tag holds comma-separated
    ''' fields: page index, field index, a 1-based reference number, X, Y, W, H and an eighth value.
    ''' That value is the ButtonDM enable flag for Base/Image nodes and the font size for Text
    ''' nodes. For example, Tag "2,5,3,10,20,100,40,True" gives IdxPagina 2, IdxCampo 5 and NRif 3,
    ''' so the image name comes from ArrImmagini(2).
    ''' </summary>
    Private Sub ViewImage(ByVal e)
        TypeSelect = e.Node.Name
        Dim x = e.Node.Tag.split(",")
        IdxPagina = x(0)
        IdxCampo = x(1)
        ' TypeMessage is only recomputed for Text nodes, and it depends on whether the field's
        ' Info contains "Tasto Manutenzione". For other node types it keeps its previous value.
        If TypeSelect = "Text" Then
            If Pagina(IdxPagina).DatiPage(IdxCampo).Info.Contains("Tasto Manutenzione") = True Then
                TypeMessage = "Manutenzione"
            Else
                TypeMessage = "Generali"
            End If
        End If
        NRif = x(2)
        ValueX = x(3)
        ValueY = x(4)
        ValueW = x(5)
        ValueH = x(6)
        Select Case TypeSelect
            Case "Base", "Image"
                PanelImage.Visible = True
                GroupCM.Visible = True
                ' x(7) is a string such as "True" or "False", and it is converted implicitly for
                ' the comparison because Option Strict is Off.
                If x(7) = True Then
                    ButtonDM.Enabled = True
                Else
                    ButtonDM.Enabled = False
                End If
                GroupBox1.Text = ArrImmagini(NRif - 1)
                LabelWD.Text = ValueW
                LabelHD.Text = ValueH
                Try
                    ' Both the stream and the decoded image are disposed at End Using, which is
                    ' why the box receives a Bitmap copy further down.
                    Using fs As New FileStream(AppPath_CONFIG & "\Image" & "\" & ArrImmagini(NRif - 1), FileMode.Open, FileAccess.Read), Immagine As Image = Image.FromStream(fs)
                        PictureBox1.Visible = True
                        LabelW.Text = Immagine.Width
                        LabelH.Text = Immagine.Height
                        ' Zoom is used only when the image exceeds the box in either dimension.
                        ' Smaller images are centred at their natural size.
                        If Immagine.Width > PictureBox1.Width Or Immagine.Height > PictureBox1.Height Then
                            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                        Else
                            PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
                        End If
                        ' The box gets a copy: the decoded image needs its stream, which closes here.
                        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                        PictureBox1.Image = New Bitmap(Immagine)
                        PictureBox1.Refresh()
                    End Using
                Catch ex As Exception
                    ' A missing or undecodable file leaves the box visible but empty and reports a
                    ' size of 0 x 0.
                    PictureBox1.Visible = True
                    PictureBox1.Image = Nothing
                    LabelW.Text = 0
                    LabelH.Text = 0
                End Try
                PictureBox2.Refresh()
            Case "Text"
                GroupBox1.Text = Language(LanguageSel).Message(676)
                SizeFont = x(7)
                LabelMessaggi.Visible = True
                ' On windows wider than 1024 the label uses the stored size unchanged. Otherwise
                ' sizes of 26 and above are capped at 15.75. ScaleFont is the shrink ratio. For
                ' example, size 30 on a narrow window gives LMFont 15.75 and ScaleFont of about
                ' 1.905, while a wide window gives ScaleFont 1.
                If Me.Bounds.Width > 1024 Then
                    LMFont = SizeFont
                ElseIf SizeFont >= 26 Then
                    LMFont = 15.75
                Else
                    LMFont = SizeFont
                End If
                ScaleFont = SizeFont / LMFont
                LabelMessaggi.Font = New Font(LabelMessaggi.Font.Name, CSng(LMFont), LabelMessaggi.Font.Style, LabelMessaggi.Font.Unit)
                ' The text box uses its own cap of 10.25 for sizes of 26 and above, whatever the
                ' window width.
                SizeFont = x(7)
                If SizeFont >= 26 Then
                    NSizeFont = 10.25
                Else
                    NSizeFont = SizeFont
                End If
                TextMessaggi.Font = New Font(LabelMessaggi.Font.Name, CSng(NSizeFont), LabelMessaggi.Font.Style, LabelMessaggi.Font.Unit)
                Select Case TypeMessage
                    Case "Manutenzione"
                        ' Maintenance messages come from LanguageS and are sized without
                        ' ScaleFont, with 25 extra pixels of width. General messages come from
                        ' LanguageT and their box is divided by ScaleFont so that it matches the
                        ' reduced font.
                        LabelMessaggi.Width = ValueW + Offset + 25
                        LabelMessaggi.Height = ValueH + Offset
                        LabelMessaggi.Text = LanguageS(LanguageTouch).Message(NRif - 1)
                        LabelRiferimento.Text = LanguageS(LanguageRif).Message(NRif - 1)
                        TextMessaggi.Text = LanguageS(LanguageTouch).Message(NRif - 1)
                    Case "Generali"
                        LabelMessaggi.Width = (ValueW + Offset) / ScaleFont
                        LabelMessaggi.Height = ValueH / ScaleFont
                        LabelMessaggi.Text = LanguageT(LanguageTouch).Message(NRif - 1)
                        LabelRiferimento.Text = LanguageT(LanguageRif).Message(NRif - 1)
                        TextMessaggi.Text = LanguageT(LanguageTouch).Message(NRif - 1)
                End Select
                ' Fields whose Info contains "Selezione" show a second text stored 50 entries
                ' after the main one in the same table. For example, NRif 3 reads Message(2) and
                ' Message(52). The group and panel are enlarged to fit that text.
                If Pagina(IdxPagina).DatiPage(IdxCampo).Info.Contains("Selezione") = True Then
                    TextInfo.Visible = True
                    LabelB.Visible = True
                    GroupBox4.Height = 295
                    PanelLingueR.Height = 155
                    TextInfo.Text = LanguageT(LanguageTouch).Message(NRif - 1 + 50)
                    TextInfoR.Text = LanguageT(LanguageRif).Message(NRif - 1 + 50)
                Else
                    TextInfo.Visible = False
                    LabelB.Visible = False
                    GroupBox4.Height = 130
                    PanelLingueR.Height = 102
                    TextInfo.Text = ""
                    TextInfoR.Text = ""
                End If
                ' The label is centred horizontally in GroupBox1, and it is centred vertically and
                ' then raised by 65 pixels.
                LabelMessaggi.Left = (GroupBox1.Width - LabelMessaggi.Width) / 2
                LabelMessaggi.Top = ((GroupBox1.Height - LabelMessaggi.Height) / 2) - 65
                PictureBox2.Refresh()

        End Select


    End Sub

    Private Sub ButtonA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonA.Click
        TreeView1.Focus()
        Anteprima.Show()
    End Sub

    Private Sub MenuSettaggi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSettaggi.Click

        ' Disabling the main form blocks input to it while the settings form is shown non-modally.
        Me.Enabled = False
        FrmSettaggi.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FrmInfo.Show()
    End Sub

    ''' <summary>
    ''' CheckSaveProject runs first so that unsaved changes to the current project can be saved
    ''' before it is replaced.
    ''' </summary>
    Private Sub MenuNuovoProgetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BackgroundImage = Nothing
        CheckSaveProject()
        DisableComponents()
        PanelAnimation.Visible = True
        ' Messages are pumped for about 350 ms so that PanelAnimation can paint before the
        ' blocking configuration load starts.
        Dim SW As New Stopwatch
        SW.Start()
        Do
            Application.DoEvents()
        Loop Until SW.ElapsedMilliseconds >= 350
        Zip.Activate = "TROLL"
        ' NewProject True with an empty name makes OpenFileCONFIG start a new configuration rather
        ' than read an extracted one.
        NewProject = True
        OpenFileCONFIG(NewProject, "")
        ImpostaComponenti()
        ' Calling ButtonI_Click puts the window into image mode for the loaded project.
        ButtonI_Click(ButtonI, System.EventArgs.Empty)
        ' A new project has no file name or archive yet, so only Save As is enabled and the USB
        ' copy stays off.
        MenuSalva.Enabled = False
        MenuSalvaConNome.Enabled = True
        MenuInviaUSB.Enabled = False
        MenuSettaggi.Enabled = True
        OpenProject = True
        PanelAnimation.Visible = False
    End Sub

    Private Sub MenuApriProgetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BackgroundImage = Nothing
        CheckSaveProject()
        ' Cancelling the dialog leaves the current project loaded, although CheckSaveProject may
        ' already have cleared its flags.
        Dim d = OpenFileDialog2.ShowDialog()
        If d = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        FileProject = OpenFileDialog2.FileName
        DisableComponents()
        PanelAnimation.Visible = True
        PictureBox1.Visible = False
        PictureBox1.Image = Nothing
        PictureBox2.Visible = False
        PictureBox2.Image = Nothing
        ' The flags are reset before the unzip so that the wait loop reacts only to this
        ' operation.
        ZipEnd = False
        ZipError = False
        ' The archive's stored comment must equal the value that the save path writes as
        ' Zip.Comment. Any other archive is rejected before anything is extracted.
        Dim z = Zip.ZipInfo(FileProject)
        Zip.Activate = "TROLL"
        Zip.Password = "WSW0269"
        If z = "WSW0269" Then
            ' The temporary folder is deleted first so that files from a previously opened project
            ' cannot mix with the new extraction.
            If Directory.Exists(DirIni & "\ProgettoTMP") Then
                Directory.Delete(DirIni & "\ProgettoTMP", True)
            End If
            Zip.UnZipDir(FileProject, DirIni & "\ProgettoTMP")
            Do
                Application.DoEvents()
            Loop Until ZipEnd = True Or ZipError = True
            If ZipError Then
                MsgBox("Error opening project file", MsgBoxStyle.Critical, "Error project file")
                PanelAnimation.Visible = False
                Exit Sub
            End If
        Else
            MsgBox("Error informations project file", MsgBoxStyle.Critical, "Error informations")
            PanelAnimation.Visible = False
            Exit Sub
        End If
        ' Mid is 1-based and LastIndexOf is 0-based, so adding 2 starts just after the separator.
        ' For "C:\Prog\Demo.tpt", LastIndexOf gives 7, Mid from 9 gives "Demo.tpt", and cutting at
        ' the first dot gives "Demo". DirSave becomes "C:\Prog". A name such as "a.b.tpt" becomes
        ' "a".
        NomeProgetto = (Mid(FileProject, FileProject.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2))
        NomeProgetto = Mid(NomeProgetto, 1, InStr(NomeProgetto, ".", vbTextCompare) - 1)
        DirSave = Mid(FileProject, 1, FileProject.LastIndexOf(IO.Path.DirectorySeparatorChar))
        NewProject = False
        OpenFileCONFIG(NewProject, "")
        ImpostaComponenti()
        ButtonI_Click(ButtonI, System.EventArgs.Empty)
        MenuSalvaConNome.Enabled = True
        MenuSalva.Enabled = True
        MenuInviaUSB.Enabled = True
        MenuSettaggi.Enabled = True
        OpenProject = True
        PanelAnimation.Visible = False
    End Sub

    Private Sub MenuSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A plain save keeps the current path. ChangeProject is cleared here because
        ' SalvaProgetto(False) does not clear it itself.
        SalvaProgetto(False)
        ChangeProject = False
    End Sub

    Private Sub SalvaProgettoConNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' On success, SalvaProgetto(True) updates the name, the folder and the change flags
        ' itself.
        SalvaProgetto(True)
    End Sub

    ''' <summary>
    ''' Each entry in tutte_lingue is unchecked, and the clicked item's Tag becomes LanguageSel, the
    ''' index of the interface language.
    ''' </summary>
    Public Sub Lingua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For x = 0 To tutte_lingue.Count - 1
            tutte_lingue.Item(x).Checked = False
        Next
        sender.checked = True
        LanguageSel = sender.tag
        ' The tree is rebuilt in image mode when no mode has been chosen yet.
        If TypeFunction = Nothing Then
            TypeFunction = "Image"
        End If
        PopolaTreeview(TypeFunction)
        aggiorna_lingua(LanguageSel)
        ' The selection is written, overwriting any earlier value, as the only content of
        ' ProductName.ini in the parent folder of the per-user application data folder.
        Dim strFilePath As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        strFilePath = strFilePath.Substring(0, strFilePath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        My.Computer.FileSystem.WriteAllText(strFilePath + "\" + My.Application.Info.ProductName + ".ini", LanguageSel, False)

    End Sub

    Private Sub MenuInviaUSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The copy itself happens in TimerMain_Tick, so this click handler returns once the save
        ' check is done.
        CheckSaveProject()
        TimerMain.Enabled = True
    End Sub

    Private Sub TimerMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The timer is turned off on its first tick, so each send request runs the copy once.
        TimerMain.Enabled = False
        SearchUSB()
        If ConnectUSB = False Then
            MsgBox("USB Pen not connect", MsgBoxStyle.Critical, "Error USB Pen")
            Exit Sub
        End If
        Dim DirSave_Ini As String = Nothing
        Dim DirSave_End As String = Nothing
        Dim Risposta As Byte
        ' The source is the archive written by the last save, at DirSave\NomeProgetto.tpt. The
        ' target is the root of the drive found by SearchUSB.
        DirSave_Ini = DirSave & "\" & NomeProgetto & ".tpt"
        DirSave_End = PathUnita & "\" & NomeProgetto & ".tpt"
        Try
            If File.Exists(DirSave_End) Then
                ' An existing file on the drive is overwritten only after confirmation. Cancel
                ' leaves it untouched.
                Risposta = MsgBox("File already exist!Overwrite?", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Overwrite file")
                If Risposta = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
            File.Copy(DirSave_Ini, DirSave_End, True)
            MsgBox("Copy file been successful!", MsgBoxStyle.Information, "Info Copy File")
        Catch ex As Exception
            ' Any failure, such as a missing source archive or a removed drive, is reported with
            ' the exception's message.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error copy file")
        End Try
    End Sub

    ''' <summary>
    ''' The first removable drive that is ready is used. ConnectUSB and PathUnita are set as side
    ''' effects, and the return value mirrors ConnectUSB.
    ''' </summary>
    Private Function SearchUSB() As Boolean
        ' Drives are checked in the order returned, and IsReady skips removable slots that hold no
        ' media.
        Dim Dischi = My.Computer.FileSystem.Drives
        Dim tipo As IO.DriveType
        Dim Pronto As Boolean
        ConnectUSB = False
        PathUnita = ""
        For x = 0 To Dischi.Count - 1
            tipo = Dischi(x).DriveType
            Pronto = Dischi(x).IsReady
            If tipo = DriveType.Removable And Pronto = True Then
                PathUnita = Dischi(x).Name
                ConnectUSB = True
                Exit For
            End If
        Next
        If ConnectUSB = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Zips the project; False when the Save As dialog is cancelled and no zip starts.
    ''' </summary>
    Public Function SalvaProgetto(ByVal Nome As Boolean) As Boolean
        ' The comment and password are set before each zip. The open path checks this comment to
        ' accept an archive.
        Zip.Comment = "WSW0269"
        Zip.Password = "WSW0269"
        If Nome = False Then
            ' Image files not listed in ArrImmagini are deleted before zipping, so the archive
            ' holds only the referenced images. Names must match exactly.
            For Each x In Directory.GetFiles(AppPath_CONFIG & "\Image")
                Dim NomeFile = Mid(x, x.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2)
                If Not ArrImmagini.Contains(NomeFile) Then
                    File.Delete(x)
                End If
            Next
            SaveFileMessage()
            ' The plain save depends on DirSave and NomeProgetto having been set by an earlier
            ' open or Save As.
            Zip.ZipDir(DirSave & "\" & NomeProgetto & ".tpt", AppPath_CONFIG)
        Else
            Dim d = SaveFileDialog1.ShowDialog()
            If d = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
            For Each x In Directory.GetFiles(AppPath_CONFIG & "\Image")
                Dim NomeFile = Mid(x, x.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2)
                If Not ArrImmagini.Contains(NomeFile) Then
                    File.Delete(x)
                End If
            Next
            SaveFileMessage()
            Zip.ZipDir(SaveFileDialog1.FileName, AppPath_CONFIG)
            ' The project name and folder are derived from the chosen file in the same way as when
            ' opening, so a later plain save writes to this path.
            NomeProgetto = (Mid(SaveFileDialog1.FileName, SaveFileDialog1.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2))
            NomeProgetto = Mid(NomeProgetto, 1, InStr(NomeProgetto, ".", vbTextCompare) - 1)
            DirSave = (Mid(SaveFileDialog1.FileName, 1, SaveFileDialog1.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar)))
            ChangeProject = False
            NewProject = False
            PopolaTreeview(TypeFunction)
            MenuSalva.Enabled = True
            MenuInviaUSB.Enabled = True
        End If
        ' True only means a zip was started. Callers that need the result wait on ZipEnd or
        ' ZipError.
        Return True
    End Function

    ''' <summary>
    ''' These flags are the only completion signal for zip and unzip calls, and every wait loop in
    ''' this class polls them.
    ''' </summary>
    Private Sub Zip_ZipError(ByVal sender As Object, ByVal e As ZipLib.Zip.ErrorEventArgs) Handles Zip.ZipError
        ZipError = True
    End Sub

    Private Sub Zip_ZipEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zip.ZipEnd
        ZipEnd = True
    End Sub

    'Controllo salvataggio progetto all'uscita..
    Public Sub CheckSaveProject()
        If ChangeProject = True Then
            ' The flags are cleared before the user answers, so Cancel discards the pending
            ' changes and the prompt is not repeated.
            ChangeProject = False
            If NewProject = True Then
                Const Message As String = "... Unsaved Project ..."
                Dim MsgBox1 As String = Message & Space(10) & vbNewLine & Space(2) & " Save new project ? "
                Dim d1 As Byte = MsgBox(MsgBox1, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Save Project")
                NewProject = False
                OpenProject = False
                ChangeProject = False
                If d1 = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
                ' A cancelled Save As dialog starts no zip, so there is nothing to wait for.
                If Not SalvaProgetto(True) Then Exit Sub
                ZipEnd = False
                ZipError = False
                Do
                    Application.DoEvents()
                Loop Until ZipEnd = True Or ZipError = True
            ElseIf OpenProject = True Then
                Const MessageM As String = "... Edited Project ..."
                Dim MsgBox2 As String = MessageM & Space(10) & vbNewLine & Space(4) & " Save Project ? "
                Dim d2 As Byte = MsgBox(MsgBox2, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Save Project")
                NewProject = False
                OpenProject = False
                ChangeProject = False
                If d2 = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
                ' An opened project is saved to its existing path without a dialog.
                SalvaProgetto(False)
                ZipEnd = False
                ZipError = False
                Do
                    Application.DoEvents()
                Loop Until ZipEnd = True Or ZipError = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the window to message mode. ButtonM is highlighted, ButtonI is reset, the image
    ''' controls and the settings menu are turned off, and the tree is rebuilt for messages.
    ''' </summary>
    Private Sub ButtonM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        TreeView1.Focus()
        ButtonM.FlatStyle = FlatStyle.Standard
        ButtonM.ForeColor = SystemColors.MenuHighlight
        ButtonM.Font = New Font(ButtonM.Font.Name, ButtonM.Font.Size, FontStyle.Bold, ButtonM.Font.Unit)
        ButtonI.FlatStyle = FlatStyle.Popup
        ButtonI.ForeColor = SystemColors.ControlText
        ButtonI.Font = New Font(ButtonI.Font.Name, ButtonI.Font.Size, FontStyle.Regular, ButtonI.Font.Unit)
        TypeFunction = "Message"
        PopolaTreeview(TypeFunction)
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        ButtonA.Visible = False
        GroupLEGEND.Visible = False
        TextLingue.Visible = False
        LabelLingua.Visible = True
        PanelLingue.Visible = True
        LabelMessaggi.Visible = False
        LabelMessaggi.BackColor = Color.Black
        GroupBox4.Visible = False
        TypeMessage = ""
        PanelImage.Visible = False
        GroupCM.Visible = False
        GroupBox1.Text = ""
        MenuSettaggi.Enabled = False


        ' Every touch-language button is reset before the current one is highlighted again.
        For t As Byte = 0 To TastoLINGUA.Count - 1
            Me.TastoLINGUA(t).FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.TastoLINGUA(t).ForeColor = SystemColors.ControlText
            Me.TastoLINGUA(t).Font = New Font(TastoLINGUA(t).Font.Name, TastoLINGUA(t).Font.Size, FontStyle.Regular, TastoLINGUA(t).Font.Unit)
        Next

        ' Button captions are 1-based numbers, so the index is recomputed from the caption of the
        ' button at the current index. With captions "1", "2" and so on the index is unchanged.
        ' For example, index 2 with caption "3" stays 2.
        LanguageTouch = CInt(TastoLINGUA(LanguageTouch).Text) - 1
        TastoLINGUA(LanguageTouch).FlatStyle = System.Windows.Forms.FlatStyle.Standard
        TastoLINGUA(LanguageTouch).ForeColor = SystemColors.MenuHighlight
        TastoLINGUA(LanguageTouch).Font = New Font(TastoLINGUA(LanguageTouch).Font.Name, TastoLINGUA(LanguageTouch).Font.Size, FontStyle.Bold, TastoLINGUA(LanguageTouch).Font.Unit)

        LabelLingua.Visible = True
        LabelLingua.Text = LanguageT(LanguageTouch).NomeLingua
        For t As Byte = 0 To TastoLINGUAR.Count - 1
            Me.TastoLINGUAR(t).FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.TastoLINGUAR(t).ForeColor = SystemColors.ControlText
            Me.TastoLINGUAR(t).Font = New Font(TastoLINGUAR(t).Font.Name, TastoLINGUAR(t).Font.Size, FontStyle.Regular, TastoLINGUAR(t).Font.Unit)
        Next
        ' The reference-language buttons follow the same caption rule, and LanguageRif selects the
        ' comparison text that ViewImage shows in LabelRiferimento.
        LanguageRif = CInt(TastoLINGUAR(LanguageRif).Text) - 1
        TastoLINGUAR(LanguageRif).FlatStyle = System.Windows.Forms.FlatStyle.Standard
        TastoLINGUAR(LanguageRif).ForeColor = SystemColors.MenuHighlight
        TastoLINGUAR(LanguageRif).Font = New Font(TastoLINGUAR(LanguageRif).Font.Name, TastoLINGUAR(LanguageRif).Font.Size, FontStyle.Bold, TastoLINGUAR(LanguageRif).Font.Unit)
        LabelLinguaR.Visible = True
        LabelLinguaR.Text = LanguageT(LanguageRif).NomeLingua

    End Sub

    ''' <summary>
    ''' The clicked button's caption, minus one, becomes LanguageTouch. For example, caption "4"
    ''' selects index 3. ChangeLanguageTouch is called last, after the new index has been set.
    ''' </summary>
    Public Sub TastoLINGUA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TreeView1.Focus()
        For t As Byte = 0 To TastoLINGUA.Count - 1
            Me.TastoLINGUA(t).FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.TastoLINGUA(t).ForeColor = SystemColors.ControlText
            Me.TastoLINGUA(t).Font = New Font(TastoLINGUA(t).Font.Name, TastoLINGUA(t).Font.Size, FontStyle.Regular, TastoLINGUA(t).Font.Unit)
        Next
        LanguageTouch = CInt(CType(sender, Button).Text) - 1
        TastoLINGUA(LanguageTouch).FlatStyle = System.Windows.Forms.FlatStyle.Standard
        TastoLINGUA(LanguageTouch).ForeColor = SystemColors.MenuHighlight
        TastoLINGUA(LanguageTouch).Font = New Font(TastoLINGUA(LanguageTouch).Font.Name, TastoLINGUA(LanguageTouch).Font.Size, FontStyle.Bold, TastoLINGUA(LanguageTouch).Font.Unit)
        TextLingue.Visible = False
        LabelLingua.Visible = True
        ' LabelL is taken from the interface language LanguageSel, not from the touch language
        ' that was just chosen.
        LabelL.Text = Language(LanguageSel).Message(681)
        LabelLingua.Visible = True
        LabelLingua.Text = LanguageT(LanguageTouch).NomeLingua
        ChangeLanguageTouch()
    End Sub

End Class
