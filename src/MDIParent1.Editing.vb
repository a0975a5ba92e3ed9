' Edits translated message texts, language names and image assignments on the main MDI form. A row
' of language buttons picks the reference language (LanguageRif), which is shown beside the
' language being edited (LanguageTouch). Clicking the message label opens an edit box, and its
' Enter key writes into LanguageS for "Manutenzione" messages or into LanguageT for "Generali"
' ones; each info text is stored 50 slots after its message. Edits only set ChangeProject, and
' SaveFileMessage writes both tables back to their CSV files. The image buttons copy a chosen
' picture into the Image folder and record its name in ArrImmagini and in a CSV list, or clear
' that record.
Imports System
Imports System.Drawing
Imports System.Diagnostics
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.IO.File
Imports System.Windows.Forms
Imports System.Convert
Imports ICSharpCode.SharpZipLib
Imports System.Text


Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reference-language buttons; position i in the collection is language index i, and each
    ''' button's caption is the 1-based number that TastoLINGUAR_Click parses.
    ''' </summary>
    Public TastoLINGUAR As System.Collections.ObjectModel.Collection(Of Button)
    ''' <summary>
    ''' Point size used by the message edit box; while it is 0, ChangeLanguageTouch does nothing.
    ''' </summary>
    Private SizeFont As Integer
    ''' <summary>
    ''' Point size applied to LabelMessaggi each time ChangeLanguageTouch refreshes it.
    ''' </summary>
    Private LMFont As Double
    ''' <summary>
    ''' Divisor applied to the label width and height for "Generali" messages, so a "Generali"
    ''' message is drawn smaller than its stored area.
    ''' </summary>
    Private ScaleFont As Double

    Friend WithEvents PanelLingue As System.Windows.Forms.Panel
    Friend WithEvents LabelLingua As System.Windows.Forms.Label
    Friend WithEvents LabelL As System.Windows.Forms.Label
    Friend WithEvents ButtonI As System.Windows.Forms.Button
    Friend WithEvents ButtonM As System.Windows.Forms.Button
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelW As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupLEGEND As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox


    ''' <summary>
    ''' Shared click handler for every reference-language button.
    ''' </summary>
    Public Sub TastoLINGUAR_Click(sender As Object, e As EventArgs)

        Dim i As Byte


        TreeView1.Focus()
        ' Every button is first reset to the popup, regular-weight look, so only the clicked one
        ' ends up highlighted.
        For i = 0 To TastoLINGUAR.Count - 1
            TastoLINGUAR(i).FlatStyle = System.Windows.Forms.FlatStyle.Popup
            TastoLINGUAR(i).ForeColor = SystemColors.ControlText
            TastoLINGUAR(i).Font = New Font(TastoLINGUAR(i).Font.Name, TastoLINGUAR(i).Font.Size, FontStyle.Regular, _
                                            TastoLINGUAR(i).Font.Unit)
        Next
        ' The caption is 1-based, so the button captioned "3" selects language index 2.
        LanguageRif = CInt(CType(sender, Button).Text) - 1
        TastoLINGUAR(LanguageRif).FlatStyle = System.Windows.Forms.FlatStyle.Standard
        TastoLINGUAR(LanguageRif).ForeColor = SystemColors.MenuHighlight
        TastoLINGUAR(LanguageRif).Font = New Font(TastoLINGUAR(LanguageRif).Font.Name, TastoLINGUAR(LanguageRif).Font.Size, FontStyle.Bold, _
                                                  TastoLINGUAR(LanguageRif).Font.Unit)

        TextLingue.Visible = False
        LabelLingua.Visible = True
        LabelLinguaR.Visible = True

        LabelLinguaR.Text = LanguageT(LanguageRif).NomeLingua
        ' Maintenance messages come from LanguageS and general ones from LanguageT; any other
        ' TypeMessage leaves the reference label unchanged.
        Select Case TypeMessage
            Case "Manutenzione"
                LabelRiferimento.Text = LanguageS(LanguageRif).Message(NRif - 1)
            Case "Generali"
                LabelRiferimento.Text = LanguageT(LanguageRif).Message(NRif - 1)
        End Select
        ' Info texts live in LanguageT at message index plus 50, so message 4 (index 3) has its
        ' info at index 53.
        TextInfoR.Text = LanguageT(LanguageRif).Message(NRif - 1 + 50)

    End Sub



    ''' <summary>
    ''' Swaps the language-name label for a text box so the name can be typed; TextLingue_KeyPress
    ''' swaps them back.
    ''' </summary>
    Private Sub LabelLingua_Click(sender As Object, e As EventArgs)

        LabelL.Text = Language(LanguageSel).Message(695)
        LabelLingua.Visible = False
        TextLingue.Visible = True
        TextLingue.Text = LabelLingua.Text


    End Sub

    Private Sub TextLingue_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles TextLingue.KeyPress
        Dim SW As Stopwatch

        ' A Ctrl+Enter in a text box arrives as a line feed; it is swallowed so that only a plain
        ' Enter commits.
        If e.KeyChar = ControlChars.Lf Then
            e.Handled = True
            Exit Sub
        End If
        If e.KeyChar = ControlChars.Cr Then
            TextLingue.BackColor = Color.LightGreen
            LabelLingua.Text = TextLingue.Text
            ChangeProject = True
            e.Handled = True
            SW = New Stopwatch
            SW.Start()

            ' Busy-waits about 100 ms while pumping messages, so the green confirmation colour is
            ' actually painted before it is reset.
            Do
                Application.DoEvents()
            Loop Until SW.ElapsedMilliseconds >= 100

            TextLingue.BackColor = Color.White
            TextLingue.Visible = False
            LabelLingua.Visible = True

            LabelL.Text = Language(LanguageSel).Message(681)
            TreeView1.Focus()
            ' The name is written into both tables, because the maintenance and general texts of
            ' one language share a single name.
            LanguageS(LanguageTouch).NomeLingua = LabelLingua.Text
            LanguageT(LanguageTouch).NomeLingua = LabelLingua.Text
            If LanguageTouch = LanguageRif Then LabelLinguaR.Text = LabelLingua.Text
        End If

    End Sub

    ''' <summary>
    ''' Redraws the message label for the current field in the language being edited, and refreshes
    ''' the reference text alongside it.
    ''' </summary>
    Private Sub ChangeLanguageTouch()
        TreeView1.Focus()
        ' Nothing is drawn until a font size has been set and a message type chosen; ButtonI_Click
        ' clears TypeMessage, which turns this off.
        If SizeFont = 0 Then Exit Sub
        If TypeMessage = "" Then Exit Sub

        LabelMessaggi.Visible = True
        LabelMessaggi.Font = New Font(LabelMessaggi.Font.Name, LMFont, LabelMessaggi.Font.Style, LabelMessaggi.Font.Unit)
        Select Case TypeMessage

            Case "Manutenzione"

                LabelMessaggi.Width = ValueW + Offset + 25
                LabelMessaggi.Height = ValueH + Offset

                LabelMessaggi.Text = LanguageS(LanguageTouch).Message(NRif - 1)
                LabelRiferimento.Text = LanguageS(LanguageRif).Message(NRif - 1)
            Case "Generali"

                ' General messages are scaled down: with ValueW 300, Offset 10 and ScaleFont 2,
                ' the width becomes (300 + 10) / 2 = 155, and the Double result is rounded when it
                ' is assigned to the Integer property.
                LabelMessaggi.Width = (ValueW + Offset) / ScaleFont
                LabelMessaggi.Height = ValueH / ScaleFont

                LabelMessaggi.Text = LanguageT(LanguageTouch).Message(NRif - 1)
                LabelRiferimento.Text = LanguageT(LanguageRif).Message(NRif - 1)
        End Select
        LabelMessaggi.Left = (GroupBox1.Width - LabelMessaggi.Width) / 2
        ' The label is centred in GroupBox1 and then raised 65 pixels above the centre.
        LabelMessaggi.Top = (GroupBox1.Height - LabelMessaggi.Height) / 2 - 65
        TextMessaggi.Text = LabelMessaggi.Text
        ' Only fields whose Info contains "Selezione" show an info text; for every other field the
        ' box is emptied.
        If Pagina(IdxPagina).DatiPage(IdxCampo).Info.Contains("Selezione") Then
            TextInfo.Text = LanguageT(LanguageTouch).Message(NRif - 1 + 50)
        Else
            TextInfo.Text = ""
        End If

    End Sub


    ''' <summary>
    ''' Opens the edit panel (GroupBox4) for the message shown, with a taller layout that includes
    ''' the info box for "Selezione" fields.
    ''' </summary>
    Private Sub LabelMessaggi_Click(sender As Object, e As EventArgs) _
        Handles LabelMessaggi.Click

        If Pagina(IdxPagina).DatiPage(IdxCampo).Info.Contains("Selezione") Then
            TextInfo.Visible = True
            LabelB.Visible = True
            LabelMessaggi.BackColor = Color.LightGreen
            GroupBox4.Visible = True
            GroupBox4.Height = 295

            PanelLingueR.Height = 155


            ' In the tall layout the edit box uses SizeFont unchanged, and it is centred with
            ' integer division.
            TextMessaggi.Font = New Font(LabelMessaggi.Font.Name, SizeFont, LabelMessaggi.Font.Style, LabelMessaggi.Font.Unit)
            TextMessaggi.Left = (GroupBox4.Width - TextMessaggi.Width) \ 2
            TextMessaggi.Text = LabelMessaggi.Text
            LabelC.Left = (GroupBox4.Width - LabelC.Width) / 2
            ' Only a form of exactly 1024 by 700 gets the narrower info box and the smaller font;
            ' every other size gets 418 pixels and 14.25 points.
            If Me.Bounds.Width = 1024 And Me.Bounds.Height = 700 Then


                TextInfo.Width = 305
                TextInfo.Font = New Font(LabelMessaggi.Font.Name, 10.25, FontStyle.Regular, LabelMessaggi.Font.Unit)


            Else

                TextInfo.Width = 418
                TextInfo.Font = New Font(LabelMessaggi.Font.Name, 14.25, FontStyle.Regular, LabelMessaggi.Font.Unit)
            End If
        Else

            TextInfo.Visible = False
            LabelB.Visible = False
            LabelMessaggi.BackColor = Color.LightGreen
            GroupBox4.Visible = True
            GroupBox4.Height = 130

            PanelLingueR.Height = 102

            ' In the short layout the edit-box font is capped at 14.25 points once SizeFont
            ' reaches 26.
            If SizeFont >= 26 Then
                TextMessaggi.Font = New Font(LabelMessaggi.Font.Name, 14.25, LabelMessaggi.Font.Style, LabelMessaggi.Font.Unit)

            Else
                TextMessaggi.Font = New Font(LabelMessaggi.Font.Name, SizeFont, LabelMessaggi.Font.Style, LabelMessaggi.Font.Unit)
            End If
            TextMessaggi.Left = (GroupBox4.Width - TextMessaggi.Width) \ 2
            TextMessaggi.Text = LabelMessaggi.Text
            LabelC.Left = (GroupBox4.Width - LabelC.Width) / 2
        End If
        ' Any pending edit of a language name is abandoned and the name label is restored.
        LabelL.Text = Language(LanguageSel).Message(681)
        TextLingue.Visible = False
        LabelLingua.Visible = True
        PanelLingueR.Visible = True
    End Sub

    Private Sub TextMessaggi_Enter(sender As Object, e As EventArgs) _
        Handles TextMessaggi.Enter
        LabelL.Text = Language(LanguageSel).Message(681)
        LabelLingua.Visible = True
        TextLingue.Visible = False
        ' Scrolls the tree so the node being edited stays in view while the text box has focus.
        TreeView1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Commits the edited message text into the table of the current message type when Enter is
    ''' pressed.
    ''' </summary>
    Private Sub TextMessaggi_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles TextMessaggi.KeyPress
        Dim NRif1 As Double
        Dim SW As Stopwatch

        LabelL.Text = Language(LanguageSel).Message(681)
        LabelLingua.Visible = True
        TextLingue.Visible = False

        If e.KeyChar = ControlChars.Lf Then
            e.Handled = True
            Exit Sub
        End If
        If e.KeyChar = ControlChars.Cr Then
            TextMessaggi.BackColor = Color.LightGreen
            ChangeProject = True
            e.Handled = True
            ' The index comes from the current field's own NRif string, read with Val; Val gives 0
            ' for text that does not start with a number.
            NRif1 = Val(Pagina(IdxPagina).DatiPage(IdxCampo).NRif)
            Select Case TypeMessage
                Case "Manutenzione"

                    LanguageS(LanguageTouch).Message(NRif1 - 1) = TextMessaggi.Text
                Case "Generali"
                    LanguageT(LanguageTouch).Message(NRif1 - 1) = TextMessaggi.Text


            End Select
            SW = New Stopwatch
            SW.Start()

            Do
                Application.DoEvents()
            Loop Until SW.ElapsedMilliseconds >= 100

            TextMessaggi.BackColor = Color.White

            TreeView1.Focus()
            ' If the edited language is also the reference language, the reference label shows the
            ' new text at once.
            If LanguageRif = LanguageTouch Then LabelRiferimento.Text = TextMessaggi.Text
        End If


    End Sub

    Private Sub TextInfo_Enter(sender As Object, e As EventArgs) _
    Handles TextInfo.Enter
        LabelL.Text = Language(LanguageSel).Message(681)
        LabelLingua.Visible = True
        TextLingue.Visible = False
        TreeView1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Commits the info text; it always goes into LanguageT, 50 slots after the field's message
    ''' index.
    ''' </summary>
    Private Sub TextInfo_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles TextInfo.KeyPress
        Dim NRif1 As Double
        Dim SW As Stopwatch

        LabelL.Text = Language(LanguageSel).Message(681)
        LabelLingua.Visible = True
        TextLingue.Visible = False

        If e.KeyChar = ControlChars.Lf Then
            e.Handled = True
            Exit Sub
        End If
        If e.KeyChar = ControlChars.Cr Then
            TextInfo.BackColor = Color.LightGreen
            ChangeProject = True
            e.Handled = True
            NRif1 = Val(Pagina(IdxPagina).DatiPage(IdxCampo).NRif)
            LanguageT(LanguageTouch).Message(NRif1 - 1 + 50) = TextInfo.Text
            SW = New Stopwatch
            SW.Start()
            Do
                Application.DoEvents()
            Loop Until SW.ElapsedMilliseconds >= 100
            TextInfo.BackColor = Color.White

        End If

    End Sub

    ''' <summary>
    ''' Mirrors every keystroke into the preview label; the tables change only on Enter.
    ''' </summary>
    Private Sub TextMessaggi_TextChanged(sender As Object, e As EventArgs) _
        Handles TextMessaggi.TextChanged
        TextLingue.Visible = False
        LabelLingua.Visible = True
        LabelL.Text = Language(LanguageSel).Message(681)
        LabelMessaggi.Text = CType(sender, TextBox).Text

    End Sub

    ''' <summary>
    ''' Closes the edit panel and redraws the label from the tables, so any text typed without
    ''' pressing Enter disappears from the preview.
    ''' </summary>
    Private Sub Close_EditMessaggi_Click(sender As Object, e As EventArgs) _
        Handles Close_EditMessaggi.Click

        TreeView1.Focus()

        TextLingue.Visible = False
        LabelLingua.Visible = True
        LabelL.Text = Language(LanguageSel).Message(681)
        GroupBox4.Visible = False
        ' Black is the label's normal background; green marks it while the edit panel is open.
        LabelMessaggi.BackColor = Color.Black

        PanelLingueR.Visible = False


        Select Case TypeMessage
            Case "Manutenzione"

                LabelMessaggi.Width = ValueW + Offset + 25
                ' Here the maintenance height adds a fixed 25, whereas ChangeLanguageTouch adds
                ' Offset.
                LabelMessaggi.Height = ValueH + 25

                LabelMessaggi.Text = LanguageS(LanguageTouch).Message(NRif - 1)
                LabelRiferimento.Text = LanguageS(LanguageRif).Message(NRif - 1)
            Case "Generali"

                LabelMessaggi.Width = (ValueW + Offset) / ScaleFont
                LabelMessaggi.Height = ValueH / ScaleFont

                LabelMessaggi.Text = LanguageT(LanguageTouch).Message(NRif - 1)
                LabelRiferimento.Text = LanguageT(LanguageRif).Message(NRif - 1)
        End Select

    End Sub

    ''' <summary>
    ''' Rewrites both message CSV files from the in-memory tables; each existing file is read only
    ''' to keep its line count, so rows are never added or removed.
    ''' </summary>
    Private Sub SaveFileMessage()
        Dim PathMessage As String = ""
        Dim Nline() As String = Nothing
        Dim Riga As String = ""
        Dim Ch As String = Nothing
        Dim i As Int32
        Dim j As Int32
        Dim k As Int32
        Dim l As Int32
        Dim n As Int32
        Dim m As Int32

        PathMessage = AppPath_CONFIG & "\Config" & "\MessWSW0269.csv"
        Nline = IO.File.ReadAllLines(PathMessage, System.Text.Encoding.Default)
        ' Header row: "0" followed by each language name; in this file every field ends with a
        ' semicolon, so two languages A and B give "0;A;B;".
        Riga = "0" & ";"

        For i = 0 To LanguageT.Count - 1
            Riga = Riga & LanguageT(i).NomeLingua & ";"
        Next

        Nline(0) = Riga

        For j = 1 To Nline.Count - 1
            ' Row j holds message j - 1 of every language, so row 1 carries index 0.
            Riga = j & ";"
            For k = 0 To LanguageT.Count - 1
                Riga = Riga & LanguageT(k).Message(j - 1) & ";"
            Next
            Nline(j) = Riga
        Next
        IO.File.WriteAllLines(PathMessage, Nline, System.Text.Encoding.Default)

        PathMessage = AppPath_CONFIG & "\Config" & "\ServWSW0269.csv"
        Nline = IO.File.ReadAllLines(PathMessage, System.Text.Encoding.Default)
        Riga = "0" & ";"
        ' The service file has no trailing semicolon, so the last column gets an empty separator
        ' and the same two languages give "0;A;B".
        For l = 0 To LanguageS.Count - 1

            If l = LanguageS.Count - 1 Then
                Ch = ""
            Else
                Ch = ";"
            End If
            Riga = Riga & LanguageS(l).NomeLingua & Ch

        Next

        Nline(0) = Riga

        For n = 1 To Nline.Count - 1
            Riga = n & ";"
            For m = 0 To LanguageS.Count - 1
                If m = LanguageS.Count - 1 Then
                    Ch = ""
                Else
                    Ch = ";"
                End If
                Riga = Riga & LanguageS(m).Message(n - 1) & Ch
            Next
            Nline(n) = Riga
        Next
        IO.File.WriteAllLines(PathMessage, Nline, System.Text.Encoding.Default)

    End Sub

    ''' <summary>
    ''' Switches the tree to image mode, highlighting ButtonI, dimming ButtonM and hiding all
    ''' message-editing controls.
    ''' </summary>
    Private Sub ButtonI_Click(sender As Object, e As EventArgs)
        ButtonI.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        ButtonI.ForeColor = SystemColors.MenuHighlight
        ButtonI.Font = New Font(ButtonI.Font.Name, ButtonI.Font.Size, FontStyle.Bold, _
                                ButtonI.Font.Unit)
        ButtonM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        ButtonM.ForeColor = SystemColors.ControlText
        ButtonM.Font = New Font(ButtonM.Font.Name, ButtonM.Font.Size, FontStyle.Regular, _
                                ButtonM.Font.Unit)
        TypeFunction = "Image"
        PopolaTreeview(TypeFunction)
        LabelMessaggi.Visible = False
        LabelMessaggi.BackColor = Color.Black
        PanelLingue.Visible = False
        PanelLingueR.Visible = False
        GroupBox4.Visible = False
        TextLingue.Visible = False
        LabelL.Text = Language(LanguageSel).Message(681)
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        ButtonA.Visible = False
        GroupLEGEND.Visible = False
        MenuSettaggi.Enabled = True
        ' Clearing the message type stops ChangeLanguageTouch from redrawing the message label.
        TypeMessage = ""
        GroupBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Lets the user pick an image for the current field, checks its size against the field's area,
    ''' then copies and records it; on any outcome it finishes by showing whatever image is
    ''' currently saved for the field.
    ''' </summary>
    Private Sub ButtonCM_Click(sender As Object, e As EventArgs)
        Dim FileLista As String
        Dim PathImage As String
        Dim myStream As System.IO.FileStream
        Dim ImageMapPath As String
        Dim MyFolder As System.Environment.SpecialFolder
        Dim Colonne() As String
        Dim result As DialogResult
        Dim MyInfoPage As StructInfoPage
        Dim AreaW As String
        Dim AreaH As String
        Dim IndexRow As Integer
        Dim ArrInfoImage() As String
        Dim Arr() As String
        Dim RigaTrovata As Boolean = False

        TreeView1.Focus()
        MyFolder = System.Environment.SpecialFolder.Personal
        ' Starts browsing in a "LibreriaImmagini" folder under the user's Documents folder, or in
        ' Documents itself when that folder does not exist.
        ImageMapPath = System.Environment.GetFolderPath(MyFolder) & "\LibreriaImmagini"
        If Not IO.Directory.Exists(ImageMapPath) Then
            ImageMapPath = System.Environment.GetFolderPath(MyFolder)
        End If

        OpenFileDialog1.InitialDirectory = ImageMapPath

        result = OpenFileDialog1.ShowDialog
        If result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        myStream = CType(OpenFileDialog1.OpenFile(), IO.FileStream)
        ' Only the stream's file name is used below.
        myStream.Close()

        MyInfoPage = Pagina(IdxPagina).DatiPage(IdxCampo)

        Using imageFile1 As New IO.FileStream(myStream.Name, IO.FileMode.Open, IO.FileAccess.Read), Scelta As Image = Image.FromStream(imageFile1)

            ' The area is a comma-separated string whose third and fourth items are the width and
            ' height.
            ArrInfoImage = MyInfoPage.Area.Split(",")
            AreaW = ArrInfoImage(2)
            AreaH = ArrInfoImage(3)

            ' A "Base" image must match the area exactly; any other image may be up to four times
            ' each side, so an area "0,0,100,50" accepts at most 400 by 200.
            If MyInfoPage.Tipo = "Base" Then
                If Not (Scelta.Width = AreaW) Or Not (Scelta.Height = AreaH) Then
                    LabelW.Text = Scelta.Width
                    LabelH.Text = Scelta.Height
                    MsgBox("Error Size Background Image ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, _
                           "Error Background Image")
                    ' A rejected image skips the copy and the list update and jumps to
                    ' redisplaying the image already saved.
                    GoTo MostraSalvata
                End If
            Else
                If Scelta.Width > Val(AreaW) * 4 Or _
                    Scelta.Height > Val(AreaH) * 4 Then
                    LabelW.Text = Scelta.Width
                    LabelH.Text = Scelta.Height
                    MsgBox("Error Size Image", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, _
                           "Error Image")
                    GoTo MostraSalvata
                End If

            End If
        End Using
        ChangeProject = True
        PathImage = AppPath_CONFIG & "\Image\"

        ' Overwrites any file with the same name already in the Image folder.
        System.IO.File.Copy(myStream.Name, PathImage & Mid(myStream.Name, myStream.Name.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1), True)
        ' LastIndexOf is 0-based and Mid is 1-based, so adding 2 starts just after the last
        ' separator: "C:\a\b.png" yields "b.png".
        ArrImmagini(MyInfoPage.NRif - 1) = Mid(myStream.Name, myStream.Name.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2)

        GroupBox1.Text = Mid(myStream.Name, myStream.Name.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2)

        ' Reference numbers from 201 up are background images and use a separate list file.
        If MyInfoPage.NRif - 1 >= 200 Then
            FileLista = AppPath_CONFIG & "\Config\BackWSW0269.csv"
        Else
            FileLista = AppPath_CONFIG & "\Config\ImmWSW0269.csv"
        End If

        Arr = IO.File.ReadAllLines(FileLista, System.Text.Encoding.Default)

        For IndexRow = 1 To Arr.Count - 1
            Colonne = Arr(IndexRow).Split(";")
            ' The first column is compared as a number with the form-level NRif; on a match only
            ' the name column changes, the third column is kept and any further columns are
            ' dropped.
            If Colonne(0) = Val(NRif) Then
                RigaTrovata = True
                Colonne(1) = Mid(myStream.Name, myStream.Name.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2)
                Arr(IndexRow) = Colonne(0) & ";" & Colonne(1) & ";" & Colonne(2)
                Exit For
            End If

        Next
        ' When no row matches, one line "NRif;name;" is appended to the list.
        If RigaTrovata = False Then
            ReDim Preserve Arr(Arr.Count)
            Arr(Arr.Count - 1) = NRif & ";" & Mid(myStream.Name, myStream.Name.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2) & ";"
        End If
        IO.File.WriteAllLines(FileLista, Arr, System.Text.Encoding.Default)

MostraSalvata:
        ' If the saved name is empty or the file cannot be opened or decoded, the size labels show
        ' 0 and no image is loaded.
        Try
            Using imageFile As New IO.FileStream(AppPath_CONFIG & "\Image\" _
                                                 & ArrImmagini(NRif - 1), IO.FileMode.Open, IO.FileAccess.Read), Salvata As Image = Image.FromStream(imageFile)
                ' Images larger than the box are zoomed to fit, and smaller ones are shown centred
                ' at their real size.
                If Salvata.Width > PictureBox1.Width Or _
                    Salvata.Height > PictureBox1.Height Then
                    PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                Else
                    PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
                End If
                ' The box gets a copy: the decoded image needs its stream, which closes here.
                If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                PictureBox1.Image = New Bitmap(Salvata)
                PictureBox1.Refresh()
                LabelW.Text = Salvata.Width
                LabelH.Text = Salvata.Height
            End Using
        Catch ex As Exception
            LabelW.Text = 0
            LabelH.Text = 0
        End Try
        PictureBox2.Refresh()


    End Sub

    ''' <summary>
    ''' Removes the image assignment of the current field; the copied file stays in the Image folder
    ''' and only its references are cleared.
    ''' </summary>
    Private Sub ButtonDM_Click(sender As Object, e As EventArgs)
        Dim FileLista As String
        Dim Arr() As String
        Dim ImageName As String
        Dim MyInfoPage As StructInfoPage
        Dim Colonne() As String
        Dim IndexFile As Integer

        MyInfoPage = Pagina(IdxPagina).DatiPage(IdxCampo)
        ImageName = ArrImmagini(MyInfoPage.NRif - 1)
        ' A field with no image is left untouched, and ChangeProject is not set.
        If ImageName = "" Then Exit Sub
        ArrImmagini(MyInfoPage.NRif - 1) = ""
        ChangeProject = True
        If MyInfoPage.NRif - 1 >= 200 Then
            FileLista = AppPath_CONFIG & "\Config\BackWSW0269.csv"
        Else
            FileLista = AppPath_CONFIG & "\Config\ImmWSW0269.csv"
        End If
        Arr = IO.File.ReadAllLines(FileLista, System.Text.Encoding.Default)
        For IndexFile = 1 To Arr.Count - 1
            Colonne = Arr(IndexFile).Split(";")
            ' The matching row keeps its first and third columns and loses its name; when no row
            ' matches, the file is written back unchanged.
            If Colonne(0) = Val(NRif) Then
                Arr(IndexFile) = Colonne(0) & ";" & ";" & Colonne(2)
                Exit For
            End If
        Next
        IO.File.WriteAllLines(FileLista, Arr, System.Text.Encoding.Default)


        PictureBox1.Image = Nothing
        LabelW.Text = 0
        LabelH.Text = 0
        PictureBox2.Refresh()

    End Sub


End Class
