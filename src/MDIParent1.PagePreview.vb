' Draws selection frames over a page preview in a picture box and maps clicks on it back to fields
' and tree nodes. The paint handler reads the DatiPage entries of the current page. Each entry has
' an "x,y,w,h" Area in a 768-wide by 1280-high reference space, which is scaled to the picture
' box. Depending on TypeSelect, the handler frames keys, images or text fields and colours the
' field at IdxCampo. In Image and Text modes it also rebuilds RegionTouch with a clickable Region
' per pickable field, indexed like DatiPage. MouseDown hit-tests those regions, stores the hit
' index in IdxCampo, repaints, and has SelezionaCampo select the tree node whose Tag names the
' same page and field.
Imports System.IO

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its grandchild nodes carry "page,field" Tags that SelezionaCampo searches to match a clicked
    ''' field.
    ''' </summary>
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Preview surface whose current Width and Height set the scale for every frame and hit region
    ''' drawn on it.
    ''' </summary>
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelL1 As System.Windows.Forms.Label

#Region "VARIABILI GLOBALI"

    ''' <summary>
    ''' Temporary path used only to turn a rectangle into a Region, created and disposed each time a
    ''' region is built.
    ''' </summary>
    Dim buttonPath As System.Drawing.Drawing2D.GraphicsPath

    ''' <summary>
    ''' These four values give the frame of the drawing area for Base mode, in the 768 by 1280
    ''' reference space, and are scaled to the picture box at paint time.
    ''' </summary>
    Private ValueX As Integer                       'coordinata X(x1000/768)
    Private ValueY As Integer                       'coordinata Y(y1000/1280)
    Private ValueW As Integer                       'coordinata W(w1000/768)
    Private ValueH As Integer                       'coordinata H(h1000/1280)
    ''' <summary>
    ''' Picks the paint branch: "Base", "Image" or "Text"; any other value draws nothing and leaves
    ''' RegionTouch as it was.
    ''' </summary>
    Private TypeSelect As String                    'Tipo Selezione Immagini
    Private Const Offset As Integer = 10            'point
#End Region

#Region "DISEGNO RETTANGOLI DI SELEZIONE"

    ''' <summary>
    ''' Everything is recomputed on each paint, so frames and hit regions follow the current
    ''' IdxPagina, IdxCampo and picture box size; all pens are local and disposed at the end.
    ''' </summary>
    Private Sub PictureBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim strArr1 As Array
        Dim strArr2 As Array
        Dim strArr3 As Array
        Dim rect As New Rectangle
        Dim WidthLine As Integer
        Dim penna1 As New Pen(Color.White, 2)                                'Colore Bianco
        Dim penna2 As New System.Drawing.Pen(Color.LightGreen, 2)               'Colore Verde
        Dim penna3 As New System.Drawing.Pen(Color.Red, 2)
        Dim penna4 As New System.Drawing.Pen(Color.Orange, 2)
        Dim Valore_datocoordinateX As Double
        Dim Valore_datocoordinateY As Double
        Dim Valore_datocoordinateW As Double
        Dim Valore_datocoordinateH As Double
        Dim i As Integer
        Dim NumeroImage As String
        Dim fs As System.IO.FileStream
        Dim Immagine As Image
        Dim RectImmagine As New Rectangle
        Dim y As Byte

        If TypeSelect = "Base" Then
            'SEGNALA UNA LINEA SPESSA DI COLORE ROSSO 

            'Elimina tutti gli elementi selezionati dalla view. E' possibile eliminare un 
            'solo elemento alla volta!
            If RegionTouch IsNot Nothing Then Array.ForEach(RegionTouch, Sub(r) r?.Dispose())
            ' ReDim to -1 leaves an empty array rather than Nothing, so after a Base paint
            ' MouseDown finds no regions and clicks select nothing; the old regions are disposed
            ' first because each wraps a GDI+ object.
            ReDim RegionTouch(-1)

            ' WidthLine is set only in this branch; in the Text branch it keeps its default of 0.
            WidthLine = 2
            penna1.Dispose()
            ' The white pen is swapped for a 5-pixel red one, used below for the drawing area
            ' frame.
            penna1 = New Pen(Color.Red, 5)

            'Loop variabili 
            For i = 0 To Pagina(IdxPagina).DatiPage.Count - 1
                If Pagina(IdxPagina).DatiPage(i).Tipo = "Key" Then
                    ' Area is split on commas and each part is converted to a number by late
                    ' binding, e.g. x=384 on a 400-pixel-wide box gives 384*400/768 = 200 and
                    ' y=640 on a 600-pixel-high box gives 640*600/1280 = 300; assigning the
                    ' Doubles to Rectangle fields rounds them to Integer.
                    strArr2 = Pagina(IdxPagina).DatiPage(i).Area.ToString.Split(",")
                    'Calcolo Coordinate X,Y,W,H
                    Valore_datocoordinateX = (strArr2(0) * Me.PictureBox2.Width) / 768
                    Valore_datocoordinateY = (strArr2(1) * Me.PictureBox2.Height) / 1280
                    Valore_datocoordinateW = (strArr2(2) * Me.PictureBox2.Width) / 768
                    Valore_datocoordinateH = (strArr2(3) * Me.PictureBox2.Height) / 1280
                    'Definisce le coordinate del campo selezionato 
                    rect = New Rectangle
                    rect.X = Valore_datocoordinateX
                    rect.Y = Valore_datocoordinateY
                    rect.Width = Valore_datocoordinateW
                    rect.Height = Valore_datocoordinateH
                    'Disegno delle coordinate selezionate 
                    e.Graphics.DrawRectangle(penna2, rect)
                End If
            Next

            'Disegna contorno palinsesto
            Valore_datocoordinateX = (ValueX * Me.PictureBox2.Width) / 768 + WidthLine
            ' The frame is inset: X moves right by WidthLine, width shrinks by twice it and height
            ' by once, so with WidthLine 2 the left, right and bottom edges move in 2 pixels while
            ' the top stays put.
            Valore_datocoordinateY = (ValueY * Me.PictureBox2.Height) / 1280
            Valore_datocoordinateW = (ValueW * Me.PictureBox2.Width) / 768 - (WidthLine * 2)
            Valore_datocoordinateH = (ValueH * Me.PictureBox2.Height) / 1280 - WidthLine
            'Definisce le coordinate del campo selezionato 
            rect = New Rectangle
            rect.X = Valore_datocoordinateX
            rect.Y = Valore_datocoordinateY
            rect.Width = Valore_datocoordinateW
            rect.Height = Valore_datocoordinateH
            'Disegno delle coordinate selezionate 
            e.Graphics.DrawRectangle(penna1, rect)

            'Disegna contorno palinsesto
            Me.LabelL1.Text = Language(LanguageSel).Message(688)
        ElseIf TypeSelect = "Image" Then
            ' Regions are rebuilt from scratch on each paint, so hit areas from an earlier page or
            ' box size are disposed and dropped.
            If RegionTouch IsNot Nothing Then Array.ForEach(RegionTouch, Sub(r) r?.Dispose())
            ReDim RegionTouch(-1)

            For i = 0 To Pagina(IdxPagina).DatiPage.Count - 1
                ' Growing the array to index i on every entry keeps RegionTouch as long as
                ' DatiPage, so a region's index equals its field index; fields that get no region
                ' stay Nothing and MouseDown skips them.
                ReDim Preserve RegionTouch(i)

                ' Only visible Image fields are drawn; NRif holds the 1-based position of the
                ' picture in ArrImmagini.
                If Pagina(IdxPagina).DatiPage(i).SView = True And Pagina(IdxPagina).DatiPage(i).Tipo = "Image" Then
                    NumeroImage = Pagina(IdxPagina).DatiPage(i).NRif
                    strArr1 = Pagina(IdxPagina).DatiPage(i).Area.ToString.Split(",")

                    'Calcolo Coordinate X,Y,W,H
                    Valore_datocoordinateX = (strArr1(0) * Me.PictureBox2.Width) / 768
                    Valore_datocoordinateY = (strArr1(1) * Me.PictureBox2.Height) / 1280
                    Valore_datocoordinateW = (strArr1(2) * Me.PictureBox2.Width) / 768
                    Valore_datocoordinateH = (strArr1(3) * Me.PictureBox2.Height) / 1280

                    'Definisce le coordinate del campo selezionato 
                    rect = New Rectangle
                    rect.X = Valore_datocoordinateX
                    rect.Y = Valore_datocoordinateY
                    rect.Width = Valore_datocoordinateW
                    rect.Height = Valore_datocoordinateH

                    ' VB's And binds tighter than Or, so this reads (NRif matches and Disegna1 is
                    ' "True") or Disegna1 is not "True": a flagged entry is drawn only when it is
                    ' the image named by NRif. Disegna1 is read from the page at IdxAnteprima,
                    ' while everything else here uses IdxPagina.
                    If NRif = NumeroImage And Pagina(IdxAnteprima).DatiPage(i).Disegna1 = "True" Or Pagina(IdxAnteprima).DatiPage(i).Disegna1 <> "True" Then

                        buttonPath = New System.Drawing.Drawing2D.GraphicsPath
                        buttonPath.AddRectangle(rect)
                        ' Create a region from the graphics path.
                        RegionTouch(i) = New Region(buttonPath)
                        ' The Region is built from the path's shape, so the path can be disposed
                        ' right away.
                        buttonPath.Dispose()

                        Try
                            ' The empty Catch means a missing file, a bad index or an unreadable
                            ' image just leaves the picture out; the region above and the frame
                            ' below are still produced.
                            fs = New FileStream(AppPath_CONFIG & "\Image\" & ArrImmagini(NumeroImage - 1), FileMode.Open, FileAccess.Read)

                            Using fs
                                ' The stream and the decoded source are disposed on leaving these
                                ' blocks; the scaled copy is disposed by hand after drawing.
                                Using Sorgente As Image = Image.FromStream(fs)
                                    '// Imposta la tipologia dell'immagine
                                    'Usa funzione di resize immagine per mostrare anteprima
                                    Immagine = ScaleImage(Sorgente, strArr1(2) * Me.PictureBox2.Width / 768, strArr1(3) * Me.PictureBox2.Height / 1280)

                                    RectImmagine = New Rectangle
                                    RectImmagine.Width = Immagine.Width
                                    RectImmagine.Height = Immagine.Height
                                    ' Centres the scaled picture in the field: a 200-pixel-wide
                                    ' field holding a 150-pixel-wide image starts at X + (200 -
                                    ' 150) / 2 = X + 25, and the same is done vertically.
                                    RectImmagine.X = Valore_datocoordinateX + (Valore_datocoordinateW - RectImmagine.Width) / 2
                                    RectImmagine.Y = Valore_datocoordinateY + (Valore_datocoordinateH - RectImmagine.Height) / 2

                                    e.Graphics.DrawImage(Immagine, RectImmagine)
                                    Immagine.Dispose()
                                End Using
                            End Using
                        Catch
                        End Try

                        If i = IdxCampo Then
                            ' The selected field gets an 8-pixel red frame on a page whose Info
                            ' contains "Pagina Iniziale", plus the page's key frame redrawn in
                            ' green; on other pages it gets a 2-pixel red frame.
                            If Pagina(IdxPagina).Info.Contains("Pagina Iniziale") Then
                                'Immagine aziendale
                                Using penna5 As New Pen(Color.Red, 8)
                                    e.Graphics.DrawRectangle(penna5, rect)
                                End Using

                                'Ridisegno palinsesto della pagina
                                For y = 0 To Pagina(IdxPagina).DatiPage.Count - 1

                                    If Pagina(IdxPagina).DatiPage(y).Tipo = "Key" Then
                                        strArr2 = Pagina(IdxPagina).DatiPage(y).Area.ToString.Split(",")
                                        'Calcolo Coordinate X,Y,W,H
                                        Valore_datocoordinateX = (strArr2(0) * Me.PictureBox2.Width) / 768
                                        Valore_datocoordinateY = (strArr2(1) * Me.PictureBox2.Height) / 1280
                                        Valore_datocoordinateW = (strArr2(2) * Me.PictureBox2.Width) / 768
                                        Valore_datocoordinateH = (strArr2(3) * Me.PictureBox2.Height) / 1280
                                        'Definisce le coordinate del campo selezionato 
                                        rect = New Rectangle
                                        rect.X = Valore_datocoordinateX
                                        rect.Y = Valore_datocoordinateY
                                        rect.Width = Valore_datocoordinateW
                                        rect.Height = Valore_datocoordinateH
                                        'Disegno delle coordinate selezionate 
                                        e.Graphics.DrawRectangle(penna2, rect)
                                        ' Exit For stops at the first Key entry, so only that one
                                        ' frame is redrawn.
                                        Exit For
                                    End If
                                Next
                            Else
                                e.Graphics.DrawRectangle(penna3, rect)
                            End If

                        Else
                            ' Image fields that are not selected keep a thin white frame.
                            e.Graphics.DrawRectangle(penna1, rect)
                        End If
                    End If
                End If
            Next

            'Disegna contorno palinsesto
            Me.LabelL1.Text = Language(LanguageSel).Message(697)
        ElseIf TypeSelect = "Text" Then
            'SEGNALA UNA LINEA SPESSA DI COLORE ROSSO 

            'Elimina tutti gli elementi selezionati dalla view. E' possibile eliminare un 
            'solo elemento alla volta!
            If RegionTouch IsNot Nothing Then Array.ForEach(RegionTouch, Sub(r) r?.Dispose())
            ReDim RegionTouch(-1)

            'Loop variabili 
            For i = 0 To Pagina(IdxPagina).DatiPage.Count - 1
                ' Same index alignment as in Image mode: RegionTouch(i) always belongs to
                ' DatiPage(i).
                ReDim Preserve RegionTouch(i)

                If Pagina(IdxPagina).DatiPage(i).SView = True And Pagina(IdxPagina).DatiPage(i).Tipo = "Text" Then
                    strArr3 = Pagina(IdxPagina).DatiPage(i).Area.ToString.Split(",")
                    'Calcolo Coordinate X,Y,W,H
                    Valore_datocoordinateX = (strArr3(0) * Me.PictureBox2.Width) / 768 + WidthLine
                    Valore_datocoordinateY = (strArr3(1) * Me.PictureBox2.Height) / 1280
                    Valore_datocoordinateW = (strArr3(2) * Me.PictureBox2.Width) / 768 - (WidthLine * 2)
                    Valore_datocoordinateH = (strArr3(3) * Me.PictureBox2.Height) / 1280 - WidthLine
                    'Definisce le coordinate del campo selezionato 
                    rect = New Rectangle
                    rect.X = Valore_datocoordinateX
                    rect.Y = Valore_datocoordinateY
                    rect.Width = Valore_datocoordinateW
                    rect.Height = Valore_datocoordinateH

                    'Elimina rettangolo selezionato evidenziandolo negli altri campi(Diverso da Palinsesto di disegno centrale)
                    If Pagina(IdxPagina).DatiPage(i).Area = "130,160,500,90" Then
                        ' Only the field whose Area is exactly "130,160,500,90" gets a region
                        ' here, and its red frame depends on IdxCampo being 10, 11 or 12 rather
                        ' than on i.
                        buttonPath = New System.Drawing.Drawing2D.GraphicsPath
                        buttonPath.AddRectangle(rect)
                        ' Create a region from the graphics path.
                        RegionTouch(i) = New Region(buttonPath)
                        buttonPath.Dispose()

                        'Salva tutti gli elementi selezionati dalla view. E' possibile eliminare un 
                        'solo elemento alla volta!
                        If IdxCampo = 10 Or IdxCampo = 11 Or IdxCampo = 12 Then
                            'Disegno delle coordinate selezionate 
                            e.Graphics.DrawRectangle(penna3, rect)
                        Else
                            'Disegno delle coordinate selezionate 
                            e.Graphics.DrawRectangle(penna1, rect)
                        End If

                    Else
                        ' Fields flagged Disegna1 on the IdxAnteprima page get no region and
                        ' cannot be clicked. The one at Area "28,785,90,72" is not drawn at all.
                        ' All the others turn orange together whenever IdxCampo is 2 to 8.
                        If Pagina(IdxAnteprima).DatiPage(i).Disegna1 = "True" Then
                            If Pagina(IdxPagina).DatiPage(i).Area <> "28,785,90,72" Then
                                'Salva tutti gli elementi selezionati dalla view. E' possibile eliminare un 
                                'solo elemento alla volta!
                                If IdxCampo = 2 Or IdxCampo = 3 Or IdxCampo = 4 Or IdxCampo = 5 Or IdxCampo = 6 Or IdxCampo = 7 Or IdxCampo = 8 Then
                                    'Disegno delle coordinate selezionate 
                                    e.Graphics.DrawRectangle(penna4, rect)
                                Else
                                    'Disegno delle coordinate selezionate 
                                    e.Graphics.DrawRectangle(penna1, rect)
                                End If

                            End If

                        Else
                            ' Unflagged text fields are clickable and drawn red only when their
                            ' own index equals IdxCampo.
                            buttonPath = New System.Drawing.Drawing2D.GraphicsPath
                            buttonPath.AddRectangle(rect)
                            ' Create a region from the graphics path.
                            RegionTouch(i) = New Region(buttonPath)
                            buttonPath.Dispose()

                            If i = IdxCampo Then
                                'Disegno delle coordinate selezionate 
                                e.Graphics.DrawRectangle(penna3, rect)
                            Else
                                'Disegno delle coordinate selezionate 
                                e.Graphics.DrawRectangle(penna1, rect)
                            End If
                        End If
                    End If
                End If
            Next

            'Disegna contorno palinsesto
            Me.LabelL1.Text = Language(LanguageSel).Message(697)
        End If
        ' penna1 may have been replaced in the Base branch; this disposes whichever pen it holds
        ' now, and the replaced one was already disposed there.
        penna1.Dispose()
        penna2.Dispose()
        penna3.Dispose()
        penna4.Dispose()
    End Sub
#End Region

#Region "MOUSE_DOWN IMMAGINI"

    ''' <summary>
    ''' Selects a field only after an Image or Text paint has filled RegionTouch; after a Base paint
    ''' the array is empty and the loop does nothing.
    ''' </summary>
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Blocco visualizzazione immagini visibili all'interno della pagina
        If RegionTouch Is Nothing = True Then
            Exit Sub
        End If

        ' The upper bound is fixed when the loop starts, and the first region containing the point
        ' wins, so overlapping regions resolve to the lowest field index.
        For iCampo As Integer = 0 To RegionTouch.Count - 1
            If Not RegionTouch(iCampo) Is Nothing AndAlso RegionTouch(iCampo).IsVisible(e.X, e.Y) Then
                IdxCampo = iCampo
                ' Refresh forces an immediate repaint, so the new selection is drawn before the
                ' tree is updated.
                PictureBox2.Refresh()
                'Rimane sempre sul campo immagine scelto in precedenza
                SelezionaCampo()
                ' Only the first hit is handled; afterwards focus moves to the tree view whether
                ' or not a region was hit.
                Exit For
            End If
        Next
        'Sposta il focus sul treeview
        TreeView1.Focus()
    End Sub

    ''' <summary>
    ''' Walks three levels of nodes and tests only the grandchildren; the first match is selected,
    ''' and nothing changes if none matches.
    ''' </summary>
    Private Sub SelezionaCampo()
        Dim arrPath As Array
        Dim e As System.Windows.Forms.TreeViewCancelEventArgs
        For Each nodeCampo As System.Windows.Forms.TreeNode In TreeView1.Nodes
            For Each nodePage As System.Windows.Forms.TreeNode In nodeCampo.Nodes
                For index As Integer = 0 To nodePage.Nodes.Count - 1
                    ' Each grandchild must carry a string Tag with at least two comma-separated
                    ' parts, since Split is called on it by late binding.
                    arrPath = nodePage.Nodes(index).Tag.split(",")

                    ' The string parts are compared to numbers, so a Tag of "3,7" matches
                    ' IdxPagina 3 and IdxCampo 7.
                    If arrPath(0) = IdxPagina And arrPath(1) = IdxCampo Then
                        e = New System.Windows.Forms.TreeViewCancelEventArgs(nodePage.Nodes(index), False, TreeViewAction.ByMouse)
                        ' After setting the selection, the BeforeSelect handler is called directly
                        ' with args reporting a mouse action and Cancel False.
                        nodePage.TreeView.SelectedNode = nodePage.Nodes(index)
                        TreeView1_BeforeSelect(TreeView1, e)
                        Exit Sub
                    End If
                Next
            Next
        Next
    End Sub
#End Region

End Class
