' Shows a fixed-position preview of a page. On load the form copies MDIParent1's position, size
' and maximized state and loads the background image chosen by RifAnteprima. PictureBox1's Paint
' handler then draws the image and text elements of Pagina(IdxAnteprima).DatiPage over it, scaling
' their coordinates from a 768 by 1280 layout to the box's size. Elements that fail to load or
' draw are skipped without error.
Imports System.IO
Public Class Anteprima
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Message 274 with wParam 61456 is the system Move command, and &HA1 with wParam 2 is a
        ' left click on the title bar; dropping both stops the preview being dragged, while every
        ' other message reaches the base handler.
        If m.Msg = 274 Then
            If m.WParam.ToInt32() = 61456 Then
                Exit Sub
            End If
        End If

        If m.Msg = &HA1 Then
            If m.WParam.ToInt32() = 2 Then
                Exit Sub
            End If
        End If

        MyBase.WndProc(m)
    End Sub
    Private Sub Anteprima_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Repaints the parent's picture box once the preview closes.
        MDIParent1.PictureBox2.Refresh()
    End Sub
    Private Sub Anteprima_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim IdxBitmap As Bitmap
        Me.Text = Language(LanguageSel).Message(693) & " - " & UCase(NodoBaseSel)

        Me.Width = MDIParent1.Width
        Me.Height = MDIParent1.Height
        Me.Top = MDIParent1.Top
        Me.Left = MDIParent1.Left

        If MDIParent1.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        Try
            ' RifAnteprima is a one-based reference, so one is subtracted to index ArrImmagini;
            ' Using disposes the stream and source image, while the scaled bitmap stays in
            ' PictureBox1.
            Using FStreamIdx As New System.IO.FileStream(AppPath_CONFIG & "\Image\" & ArrImmagini(Val(RifAnteprima) - 1), FileMode.Open, FileAccess.Read), Sorgente As Image = Image.FromStream(FStreamIdx)
                Me.PictureBox1.Visible = True
                IdxBitmap = ScaleImage(Sorgente, PictureBox1.Width, PictureBox1.Height)
                PictureBox1.Image = IdxBitmap
                Me.PictureBox1.Left = ((Me.Width - PictureBox1.Width) / 2)
            End Using
        Catch
            ' A missing or unreadable file leaves the box empty instead of failing the load.
            Me.PictureBox1.Image = Nothing
        End Try
    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim BmpIdx As Bitmap = Nothing
        Dim RectIdx As Rectangle
        Dim Col() As String
        Dim H, W As Integer
        Dim XBMP As Long = 0
        Dim YBMP As Long = 0
        Dim Rif As String
        Dim Testo As String
        Dim ArrCaption As New ArrayList
        Dim IdxFont As Font = Nothing
        Dim drawFormat As New StringFormat
        Dim Extra As Integer = 0

        ' Index 0 of DatiPage is never drawn, and elements paint in list order, so later ones
        ' cover earlier ones.
        For i As Integer = 1 To Pagina(IdxAnteprima).DatiPage.Count - 1

            If Pagina(IdxAnteprima).DatiPage(i).Tipo = "Image" Then

                ' An image is drawn when its Disegna1 flag is not "True", or when it is and its
                ' reference equals NRif.
                Rif = Pagina(IdxAnteprima).DatiPage(i).NRif

                Col = Pagina(IdxAnteprima).DatiPage(i).Area.Split(",")
                'Immagine In LINGUA
                If (NRif = Rif And Pagina(IdxAnteprima).DatiPage(i).Disegna1 = "True") _
                    Or Pagina(IdxAnteprima).DatiPage(i).Disegna1 <> "True" Then
                    Try
                        Using FStreamIdx As New System.IO.FileStream(AppPath_CONFIG & "\Image\" & ArrImmagini(Rif - 1), FileMode.Open, FileAccess.Read), Sorgente As Image = Image.FromStream(FStreamIdx)
                            H = Me.PictureBox1.Height * Col(2) / 1280
                            W = Me.PictureBox1.Width * Col(3) / 768

                            BmpIdx = ScaleImage(Sorgente, H, W)
                            ' Example: with a 384-pixel-wide box and Col(0) = 100, X starts at 100
                            ' * 384 / 768 = 50, plus half the room left beside the scaled bitmap.
                            XBMP = ((Col(0) * Me.PictureBox1.Width / 768) + ((H - BmpIdx.Width) / 2))
                            YBMP = ((Col(1) * Me.PictureBox1.Height / 1280) + ((W - BmpIdx.Height) / 2))
                            e.Graphics.DrawImage(BmpIdx, XBMP, YBMP)
                            BmpIdx.Dispose()
                        End Using
                    Catch
                    End Try
                End If
            ElseIf Pagina(IdxAnteprima).DatiPage(i).Tipo = "Text" Then

                Try
                    drawFormat.Alignment = StringAlignment.Center
                    drawFormat.LineAlignment = StringAlignment.Center
                    Rif = Pagina(IdxAnteprima).DatiPage(i).NRifMes

                    ' With no message reference, NRif is drawn as literal text; an Info containing
                    ' "Manutenzione" takes text from LanguageS with 5 extra pixels of height;
                    ' others come from LanguageT, and references are one-based, hence Rif - 1.
                    If Rif = Nothing Then
                        Extra = 0
                        IdxFont = New Font("DIN Medium", 8, System.Drawing.FontStyle.Bold)
                        Testo = Pagina(IdxAnteprima).DatiPage(i).NRif
                    ElseIf Pagina(IdxAnteprima).DatiPage(i).Info.Contains("Manutenzione") Then
                        Extra = 5
                        If Me.WindowState = FormWindowState.Maximized Then
                            IdxFont = New Font("DIN Medium", 8, System.Drawing.FontStyle.Regular)
                        Else
                            IdxFont = New Font("DIN Medium", 6.5, System.Drawing.FontStyle.Regular)
                        End If

                        Testo = LanguageS(LanguageTouch).Message(Rif - 1)
                    Else
                        Extra = 0
                        If Me.WindowState = FormWindowState.Maximized Then
                            IdxFont = New Font("DIN Medium", 8.25, System.Drawing.FontStyle.Bold)
                        Else
                            IdxFont = New Font("DIN Medium", 7, System.Drawing.FontStyle.Bold)
                        End If
                        Dim ColArea() As String
                        ColArea = Pagina(IdxAnteprima).DatiPage(i).Area.Split(",")
                        ' Areas starting at Y = 785 get a smaller regular font, and the bold one
                        ' made above is disposed first.
                        If ColArea(1) = 785 And Me.WindowState = FormWindowState.Maximized Then
                            IdxFont.Dispose()
                            IdxFont = New Font("DIN Medium", 7, System.Drawing.FontStyle.Regular)
                        ElseIf ColArea(1) = 785 And Me.WindowState = FormWindowState.Normal Then
                            IdxFont.Dispose()
                            IdxFont = New Font("DIN Medium", 5, System.Drawing.FontStyle.Regular)
                        End If
                        Testo = LanguageT(LanguageTouch).Message(Rif - 1)
                    End If

                    ' Only the first text element for each exact Area string is drawn; later
                    ' duplicates are skipped, but their font is still disposed.
                    If ArrCaption.Contains(Pagina(IdxAnteprima).DatiPage(i).Area) = False Then
                        ArrCaption.Add(Pagina(IdxAnteprima).DatiPage(i).Area)

                        Col = Pagina(IdxAnteprima).DatiPage(i).Area.Split(",")

                        RectIdx = New Rectangle
                        RectIdx.X = (Col(0) * Me.PictureBox1.Width / 768)
                        RectIdx.Y = (Col(1) * Me.PictureBox1.Height / 1280)
                        RectIdx.Width = (Col(2) * Me.PictureBox1.Width / 768)
                        ' Height uses the width ratio, then adds Extra.
                        RectIdx.Height = (Col(3) * Me.PictureBox1.Width / 768) + Extra
                        e.Graphics.DrawString(Testo, IdxFont, Brushes.White, RectIdx, drawFormat)
                    End If
                    IdxFont.Dispose()

                Catch
                End Try
            End If
        Next
    End Sub

End Class
