' The main window of a project editor: a tree of bases and pages, a scaled preview image, a
' message label and rows of language buttons. Load hides the working panels, calls
' ImpostaSTRUCTURE and checks the screen size; each resize refits the preview and message label,
' then arms Timer1 to recenter the form. Selecting a tree node splits a comma-separated Tag into
' RifAnteprima and IdxAnteprima, and ViewAnteprima uses RifAnteprima to pick a file from
' ArrImmagini under AppPath_CONFIG\Image. Unless CloseProgram is set, closing runs the save check
' and then deletes AppPath_CONFIG.
Imports System.IO

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents TextInfo As System.Windows.Forms.TextBox
    Friend WithEvents LabelC As System.Windows.Forms.Label
    Friend WithEvents TextMessaggi As System.Windows.Forms.TextBox
    Friend WithEvents Close_EditMessaggi As System.Windows.Forms.Button
    Friend WithEvents LabelA As System.Windows.Forms.Label
    Friend WithEvents LabelMessaggi As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonA As System.Windows.Forms.Button
    Friend WithEvents PanelLingueR As System.Windows.Forms.Panel
    Friend WithEvents LabelRiferimento As System.Windows.Forms.Label
    Friend WithEvents LabelLR As System.Windows.Forms.Label
    Friend WithEvents LabelLinguaR As System.Windows.Forms.Label
    Friend WithEvents ButtonR10 As System.Windows.Forms.Button
    Friend WithEvents ButtonR9 As System.Windows.Forms.Button
    Friend WithEvents ButtonR8 As System.Windows.Forms.Button
    Friend WithEvents ButtonR7 As System.Windows.Forms.Button
    Friend WithEvents ButtonR6 As System.Windows.Forms.Button
    Friend WithEvents ButtonR5 As System.Windows.Forms.Button
    Friend WithEvents ButtonR1 As System.Windows.Forms.Button
    Friend WithEvents ButtonR4 As System.Windows.Forms.Button
    Friend WithEvents ButtonR2 As System.Windows.Forms.Button
    Friend WithEvents ButtonR3 As System.Windows.Forms.Button
    Friend WithEvents TextLingue As System.Windows.Forms.TextBox
    Friend WithEvents TextInfoR As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LabelL4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' The resize handler arms this timer and its first tick disarms it, so centering happens after
    ''' the resize handler has returned rather than inside it.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuSettaggi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Zip As ZipLib.Zip

    Private Sub MDIParent1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        ' With CloseProgram set, both the save check and the folder deletion are skipped, so
        ' AppPath_CONFIG is left on disk.
        If CloseProgram = True Then
            Exit Sub
        End If


        ' The save check runs while AppPath_CONFIG still exists, because the next step deletes it
        ' recursively along with its Image subfolder.
        CheckSaveProject()

        If Directory.Exists(AppPath_CONFIG) Then
            Directory.Delete(AppPath_CONFIG, True)
        End If


    End Sub

    Private Sub MDIParent1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BackgroundImage = My.Resources.avvio_orizzontale
        Me.Text = My.Application.Info.AssemblyName


        ' The groups stay hidden and Save, Save As, USB send and Settings stay disabled until
        ' ImpostaComponenti shows the groups again.
        DisableComponents()
        ImpostaSTRUCTURE()

        'Controllo il size dello scree
        Dim scwidth, scheight As Integer
        Dim infomode As String

        scwidth = My.Computer.Screen.WorkingArea.Width
        scheight = My.Computer.Screen.WorkingArea.Height

        ' The check uses the working area, which excludes the taskbar, and either dimension alone
        ' triggers it: 1366x728 passes, while 1280x690 warns.
        If scwidth < 1024 Or scheight < 700 Then
            infomode = "Warning...Screen resolution not compatible!" & vbCrLf
            infomode += "Please select a resolution greater 1024x768" & vbCrLf
            infomode += "otherwise the display may be not efficient"
            MsgBox(infomode, MsgBoxStyle.Information, "Info Resolution")
        End If


    End Sub

    'Dimensionamento finestra
    Private Sub MDIParent1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' ViewAnteprima returns at once while PictureBox2 is hidden, so this only refits a preview
        ' that is already shown.
        ViewAnteprima()

        If TypeFunction = "Image" Then
            Try

                ' NRif is 1-based here. A missing file or an out-of-range index lands in the bare
                ' Catch, which clears PictureBox1.
                Using stream As New FileStream(AppPath_CONFIG & "\Image\" & ArrImmagini(NRif - 1), _
                  FileMode.Open, FileAccess.Read)
                    Dim img As Image = Image.FromStream(stream)

                    ' The image is opened only to measure it. Zoom is used if either side is
                    ' larger than the box; otherwise it is shown centered at native size. For
                    ' example, 800x600 in a 640x480 box gives Zoom.
                    If img.Width > PictureBox1.Width Or img.Height > PictureBox1.Height Then
                        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                    Else
                        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
                    End If
                    img.Dispose()

                End Using

            Catch
                PictureBox1.Image = Nothing
            End Try
        End If


        'RESIZE 800x600
        If CType(sender, Form).Bounds.Width <= 1024 Or CType(sender, Form).Bounds.Height <= 700 Then

            ' The font shrinks only at SizeFont 26 or more. With SizeFont 30 and width 1000,
            ' LMFont is 12.75 and ScaleFont is about 2.353, so a ValueW+Offset of 600 gives a
            ' label width of about 255. If the width is over 1024, LMFont equals SizeFont and
            ' ScaleFont is 1.
            If SizeFont >= 26 Then

                If Me.Bounds.Width > 1024 Then
                    LMFont = SizeFont
                Else
                    If SizeFont >= 26 Then
                        LMFont = 12.75
                    Else
                        LMFont = SizeFont
                    End If
                End If

                LabelMessaggi.Font = New Font(LabelMessaggi.Font.Name, CType(LMFont, Single), FontStyle.Bold, LabelMessaggi.Font.Unit)
                ScaleFont = SizeFont / LMFont
                LabelMessaggi.Width = (ValueW + Offset) / ScaleFont
                LabelMessaggi.Height = ValueH / ScaleFont

            End If


            ' The small layout uses a 305-wide info box at 10.25 points; the large one uses 418 at
            ' 14.25.
            TextInfo.Width = 305
            TextInfo.Font = New Font(LabelMessaggi.Font.Name, 10.25, FontStyle.Regular, LabelMessaggi.Font.Unit)

            'RESIZE 1024x768
        Else

            ' A SizeFont of 0 leaves the label's current font in place.
            If SizeFont <> 0 Then
                LabelMessaggi.Font = New Font(LabelMessaggi.Font.Name, SizeFont, FontStyle.Bold, LabelMessaggi.Font.Unit)
            End If


            LabelMessaggi.Width = ValueW + Offset
            LabelMessaggi.Height = ValueH

            TextInfo.Width = 418
            TextInfo.Font = New Font(LabelMessaggi.Font.Name, 14.25, FontStyle.Regular, LabelMessaggi.Font.Unit)

        End If

        ' The label is centered horizontally in GroupBox1 and raised 65 above the vertical center.
        ' With GroupBox1 at 800x600 and the label at 400x200, Left is 200 and Top is 135.
        LabelMessaggi.Left = (GroupBox1.Width - LabelMessaggi.Width) / 2
        LabelMessaggi.Top = ((GroupBox1.Height - LabelMessaggi.Height) / 2) - 65

        GroupBox4.Left = (GroupBox1.Width - GroupBox4.Width) / 2
        LabelC.Left = (GroupBox4.Width - LabelC.Width) / 2
        TextMessaggi.Left = (GroupBox4.Width - TextMessaggi.Width) / 2


        Timer1.Enabled = True

    End Sub


    ' Centro la form al centro primario
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' It is disabled first so the tick acts only once per arming.
        Timer1.Enabled = False
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Menu captions get a leading "&amp;" so their first letter becomes the access key. All text
    ''' comes from fixed message indices 664 to 698 of the chosen language. The method then hides
    ''' every content view, leaving an empty work area after a language switch.
    ''' </summary>
    Private Sub aggiorna_lingua(ByVal LanguageSel As Integer)

        FileProgetti.Text = "&" & Language(LanguageSel).Message(664)
        MenuNuovoProgetto.Text = "&" & Language(LanguageSel).Message(665)
        MenuApriProgetto.Text = "&" & Language(LanguageSel).Message(666)
        MenuSalva.Text = "&" & Language(LanguageSel).Message(667)
        MenuSalvaConNome.Text = "&" & Language(LanguageSel).Message(668)
        MenuSettaggi.Text = "&" & Language(LanguageSel).Message(669)
        Lingua.Text = "&" & Language(LanguageSel).Message(670)
        ' Only Message mode captions GroupBox1; Image mode leaves the caption as it was.
        If TypeFunction = "Message" Then
            GroupBox1.Text = Language(LanguageSel).Message(676)
        ElseIf TypeFunction = "Image" Then
        End If

        LabelA.Text = Language(LanguageSel).Message(678)
        LabelB.Text = Language(LanguageSel).Message(679)
        LabelC.Text = Language(LanguageSel).Message(680)
        ' LabelC is recentered with its current width after its text is replaced.
        LabelC.Left = (GroupBox4.Width - LabelC.Width) / 2
        LabelL.Text = Language(LanguageSel).Message(681)
        ButtonI.Text = Language(LanguageSel).Message(682)
        ButtonM.Text = Language(LanguageSel).Message(683)
        LabelD.Text = Language(LanguageSel).Message(684)
        ButtonCM.Text = Language(LanguageSel).Message(685)
        LabelE.Text = Language(LanguageSel).Message(686)
        LabelF.Text = Language(LanguageSel).Message(687)


        ' Image and Text selections use message 697. Base, Nothing and any other value use 688.
        If TypeSelect = "Base" Then
            LabelL1.Text = Language(LanguageSel).Message(688)

        ElseIf TypeSelect = "Image" Or TypeSelect = "Text" Then
            LabelL1.Text = Language(LanguageSel).Message(697)
        Else
            LabelL1.Text = Language(LanguageSel).Message(688)
        End If


        LabelL2.Text = Language(LanguageSel).Message(689)
        LabelL3.Text = Language(LanguageSel).Message(690)


        GroupBox2.Text = Language(LanguageSel).Message(691)
        ButtonDM.Text = Language(LanguageSel).Message(692)

        ButtonA.Text = Language(LanguageSel).Message(693)
        LabelLR.Text = Language(LanguageSel).Message(696)

        LabelL4.Text = Language(LanguageSel).Message(698)

        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PanelImage.Visible = False
        PanelLingueR.Visible = False
        TextLingue.Visible = False
        LabelLingua.Visible = True
        GroupCM.Visible = False

        ButtonA.Visible = False

        LabelMessaggi.Visible = False
        GroupBox4.Visible = False


    End Sub

    Private Sub TreeView1_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)


        ' A node without a Tag clears the whole work area, including the legend, and stops there.
        If e.Node.Tag = Nothing Then
            PictureBox2.Visible = False
            PictureBox1.Visible = False
            LabelMessaggi.Visible = False
            GroupBox4.Visible = False

            LabelMessaggi.BackColor = Color.Black

            PanelLingueR.Visible = False
            PanelImage.Visible = False
            GroupCM.Visible = False
            ButtonA.Visible = False
            GroupLEGEND.Visible = False
            Exit Sub
        End If

        GroupLEGEND.Visible = True

        Dim Separator As Array


        'se il livello di selezione è 2 si sta selezionando una pagina
        If e.Node.Level = 2 Then


            ' A level-2 node is a page and reads its parent's Tag. A Tag of "3,5" sets
            ' RifAnteprima to 3, which selects ArrImmagini(2), and sets IdxAnteprima and IdxPagina
            ' to 5.
            Separator = e.Node.Parent.Tag.Split(",")
            RifAnteprima = Separator(0)
            IdxAnteprima = Separator(1)
            IdxPagina = IdxAnteprima

            ButtonA.Visible = True
            ' PictureBox2 must be made visible before ViewAnteprima, which exits while it is
            ' hidden.
            PictureBox2.Visible = True

            ViewAnteprima()
            ViewImage(e)

        Else
            ' Levels 0 and 1 read their own Tag.
            NodoBaseSel = e.Node.Text

            e.Node.Expand()

            'Se seleziono una base reimposto le opzioni sulla pagina principale
            Separator = e.Node.Tag.Split(",")
            RifAnteprima = Separator(0)
            IdxAnteprima = Separator(1)
            IdxPagina = IdxAnteprima

            ' Clearing TypeSelect makes aggiorna_lingua fall back to message 688.
            TypeSelect = Nothing


            ' The visibility is set before the preview for the same reason as on the page path.
            PictureBox2.Visible = True
            ButtonA.Visible = True
            ViewAnteprima()


            TextLingue.Visible = False
            LabelLingua.Visible = True
            LabelL.Text = Language(LanguageSel).Message(681)


            GroupBox1.Text = ""
            PictureBox1.Visible = False
            LabelMessaggi.Visible = False
            GroupBox4.Visible = False
            LabelMessaggi.BackColor = Color.Black
            PanelImage.Visible = False
            PanelLingueR.Visible = False
            GroupCM.Visible = False


        End If




    End Sub

    ''' <summary>
    ''' Everything hidden here is the project-dependent part of the window.
    ''' </summary>
    Private Sub DisableComponents()

        GroupBox2.Visible = False
        GroupBox1.Visible = False
        GroupBox3.Visible = False
        GroupBox5.Visible = False
        PanelImage.Visible = False
        GroupCM.Visible = False
        PanelLingue.Visible = False
        PanelLingueR.Visible = False
        GroupLEGEND.Visible = False
        PanelAnimation.Visible = False
        ButtonA.Visible = False
        MenuSalva.Enabled = False
        MenuSalvaConNome.Enabled = False
        MenuInviaUSB.Enabled = False
        MenuSettaggi.Enabled = False

    End Sub

    ''' <summary>
    ''' Shows what a loaded project needs and sets one touch-language and one reference button for
    ''' each language of MessWSW0269.csv, captioned from "1"; the buttons past the last language are
    ''' hidden.
    ''' </summary>
    Private Sub ImpostaComponenti()

        GroupBox1.Visible = True
        GroupBox2.Visible = True
        GroupBox3.Visible = True
        GroupBox5.Visible = True
        ' Both collections list ten buttons in matching order, so index t pairs a touch button
        ' with its reference button. With four languages, buttons 1 to 4 show and 5 to 10 are
        ' hidden; no more than ten languages can get a button.
        TastoLINGUA = New System.Collections.ObjectModel.Collection(Of Button)({ButtonT1, ButtonT2, ButtonT3, ButtonT4, ButtonT5, ButtonT6, ButtonT7, ButtonT8, ButtonT9, ButtonT10})
        TastoLINGUAR = New System.Collections.ObjectModel.Collection(Of Button)({ButtonR1, ButtonR2, ButtonR3, ButtonR4, ButtonR5, ButtonR6, ButtonR7, ButtonR8, ButtonR9, ButtonR10})
        For t As Integer = 0 To TastoLINGUA.Count - 1
            TastoLINGUA(t).Text = t + 1
            TastoLINGUAR(t).Text = t + 1
            TastoLINGUA(t).Visible = t < LanguageT.Count
            TastoLINGUAR(t).Visible = t < LanguageT.Count
        Next

    End Sub

    Private Sub ViewAnteprima()

        ' Callers have to show PictureBox2 first, or nothing is loaded.
        If PictureBox2.Visible = False Then
            Exit Sub
        End If
        GroupLEGEND.Visible = True

        Try
            ' RifAnteprima is 1-based. The stream and the source image are disposed at End Using,
            ' while PictureBox2 keeps the image returned by ScaleImage.
            Using stream As New FileStream(AppPath_CONFIG & "\Image\" & ArrImmagini(RifAnteprima - 1), _
                FileMode.Open, FileAccess.Read), Sorgente As Image = Image.FromStream(stream)


                PictureBox2.Visible = True
                ' The preview is scaled to fit within 330 by 530; the old preview is freed.
                Dim memImage As Image = ScaleImage(Sorgente, 330, 530)
                If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
                PictureBox2.Image = memImage

                PictureBox2.Refresh()

            End Using
        Catch
            ' On any failure the box stays visible but empty, so the centering below still applies
            ' to it.
            PictureBox2.Visible = True
            PictureBox2.Image = Nothing
        End Try

        ' The preview is centered horizontally in GroupBox2 and set 5 below the vertical center.
        ' With a 350x600 group and a 330x530 box, Left is 10 and Top is 40.
        PictureBox2.Left = (GroupBox2.Width - PictureBox2.Width) / 2
        PictureBox2.Top = ((GroupBox2.Height - PictureBox2.Height) / 2) + 5

    End Sub

End Class
