Imports WelroLin

''' <summary>
''' Drives the main window's image mode on a new project and checks what the user would see. It
''' covers the picture box and size labels of the selected element, and the page preview's red
''' outline around the selected element with white around the rest. It also covers clicks in the
''' preview that select elements, changing and removing pictures with the files and config lines
''' they leave, and the full preview window. Each test starts from NewProjectWindow on the UI
''' thread, so the template's pictures and config are in place. Pixel checks paint controls into
''' bitmaps through Painted and map page coordinates (768 x 1280) onto the box sizes.
''' </summary>
Public Class ImageTests

    ''' <summary>
    ''' The centre of an element's area (768 x 1280 page) in the page preview.
    ''' </summary>
    Private Shared Function Centre(ByVal Window As MDIParent1, ByVal Area As String) As Point
        ' Area is read as comma-separated x, y, width, height in page units, and the centre is
        ' scaled to the preview's size. Since \ binds tighter than +, half the width is taken
        ' first: x 184 and width 400 in a 384-pixel-wide box give (184 + 200) * 384 \ 768 = 192.
        Dim a() As Integer = Area.Split(","c).Select(Function(v) CInt(v)).ToArray()
        Return New Point((a(0) + a(2) \ 2) * Window.PictureBox2.Width \ 768, (a(1) + a(3) \ 2) * Window.PictureBox2.Height \ 1280)
    End Function

    ''' <summary>
    ''' The preview's pixel on the left edge of an element's outline.
    ''' </summary>
    Private Shared Function OutlinePixel(ByVal Window As MDIParent1, ByVal Area As String) As Color
        Dim a() As Integer = Area.Split(","c).Select(Function(v) CInt(v)).ToArray()
        ' The left edge is scaled as in Centre and read at the height of the area's centre, where
        ' the outline crosses. The Color returned is a value, so it outlives the disposed bitmap.
        Using Preview As Bitmap = Painted(Window.PictureBox2)
            Return Preview.GetPixel(a(0) * Window.PictureBox2.Width \ 768, Centre(Window, Area).Y)
        End Using
    End Function

    <Fact>
    Public Sub ImageModeShowsPictureAndOutlinedPreviewAndPreviewClickSelects()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   SelectNode(Window, 0, 1)
                   Assert.True(Window.PictureBox1.Visible)
                   Assert.NotNull(Window.PictureBox1.Image)
                   Assert.Equal({"400", "200", "400", "200"}, {Window.LabelW.Text, Window.LabelH.Text, Window.LabelWD.Text, Window.LabelHD.Text})
                   Assert.NotNull(Window.PictureBox2.Image)
                   ' The selected element is outlined in red and the others in white.
                   Assert.Equal(Color.Red.ToArgb(), OutlinePixel(Window, Pagina(0).DatiPage(1).Area).ToArgb())
                   Assert.Equal(Color.White.ToArgb(), OutlinePixel(Window, Pagina(0).DatiPage(2).Area).ToArgb())

                   Dim Other As Point = Centre(Window, Pagina(0).DatiPage(2).Area)
                   ' A left press at the centre of the central image's area must move the tree's
                   ' selection there, and the size labels and the red outline must move with it.
                   Raise(Window.PictureBox2, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, Other.X, Other.Y, 0))
                   Assert.Equal("Immagine centrale", Window.TreeView1.SelectedNode.Text)
                   Assert.Equal({"500", "400"}, {Window.LabelWD.Text, Window.LabelHD.Text})
                   Assert.Equal(Color.Red.ToArgb(), OutlinePixel(Window, Pagina(0).DatiPage(2).Area).ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub ChangePictureCopiesAndRecordsIt()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   SelectNode(Window, 0, 1)
                   Dim Picture As String = NewPicture(1600, 800)
                   ' The file dialog is answered with a 1600 x 800 picture and no message may
                   ' appear; the picture must be copied into the working folder's Image folder.
                   Assert.Empty(Answering(Sub() Window.ButtonCM.PerformClick(), {Picture}))
                   Dim Name As String = Path.GetFileName(Picture)
                   Assert.True(File.Exists(Path.Combine(WorkFolder(), "Image", Name)))
                   ' The logo, element 1 of page 0, is kept at index 0 and written under key 1.
                   ' The background is kept at index 200 and written under key 201: the key is one
                   ' above the index in both cases.
                   Assert.Equal(Name, ArrImmagini(0))
                   Assert.Contains("1;" & Name & ";", ConfigLines("ImmWSW0269.csv"))
                   Assert.Equal({Name, "1600", "800"}, {Window.GroupBox1.Text, Window.LabelW.Text, Window.LabelH.Text})
                   Assert.True(ChangeProject)

                   SelectNode(Window, 0, 0)
                   Dim Background As String = NewPicture(768, 1280)
                   Assert.Empty(Answering(Sub() Window.ButtonCM.PerformClick(), {Background}))
                   Assert.Equal(Path.GetFileName(Background), ArrImmagini(200))
                   Assert.Contains("201;" & Path.GetFileName(Background) & ";", ConfigLines("BackWSW0269.csv"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ChangePictureRefusesWrongBackgroundAndTooLargePicture()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   SelectNode(Window, 0, 0)
                   ' A background one pixel short of 768 x 1280 is refused with a message, and the
                   ' template's background stays both in memory and in the config file.
                   Assert.Equal({"Error Background Image"}, Answering(Sub() Window.ButtonCM.PerformClick(), {NewPicture(768, 1279)}))
                   Assert.Equal("Sfondo1.png", ArrImmagini(200))
                   Assert.Contains("201;Sfondo1.png;", ConfigLines("BackWSW0269.csv"))

                   SelectNode(Window, 0, 1)
                   Dim TooLarge As String = NewPicture(1601, 800)
                   ' At 1601 pixels wide the picture is refused, where the 1600-wide one above was
                   ' taken. Nothing is copied, and ChangeProject stays as CloseMain left it.
                   Assert.Equal({"Error Image"}, Answering(Sub() Window.ButtonCM.PerformClick(), {TooLarge}))
                   Assert.Equal("Logo.png", ArrImmagini(0))
                   Assert.False(File.Exists(Path.Combine(WorkFolder(), "Image", Path.GetFileName(TooLarge))))
                   Assert.False(ChangeProject)
               End Sub)
    End Sub

    <Fact>
    Public Sub RemovePictureClearsItWhereTheElementAllows()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   SelectNode(Window, 0, 2)
                   ' Removal is disabled for the central image, while the logo's picture can be
                   ' cleared, which leaves an empty name under key 1.
                   Assert.False(Window.ButtonDM.Enabled)
                   SelectNode(Window, 0, 1)
                   Window.ButtonDM.PerformClick()
                   Assert.Equal("", ArrImmagini(0))
                   Assert.Contains("1;;", ConfigLines("ImmWSW0269.csv"))
                   Assert.Null(Window.PictureBox1.Image)
                   Assert.True(ChangeProject)
               End Sub)
    End Sub

    <Fact>
    Public Sub FullPreviewDrawsPicturesAndTexts()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Window.TreeView1.SelectedNode = Window.TreeView1.Nodes(0).Nodes(0)
                   SelectNode(Window, 0, 1)
                   ' The full preview opens as a separate Anteprima window, titled with two of the
                   ' selected language's messages, the second upper-cased.
                   Window.ButtonA.PerformClick()
                   Dim Preview As Anteprima = Forms.Anteprima
                   Try
                       Assert.True(Preview.Visible)
                       Assert.Equal(Language(LanguageSel).Message(693) & " - " & UCase(Language(LanguageSel).Message(301)), Preview.Text)
                       Dim Box As PictureBox = Preview.PictureBox1
                       Using Page As Bitmap = Painted(Box)
                           ' The logo's light grey over the page's dark background, and white text in the welcome area.
                           Assert.Equal(200, Page.GetPixel(384 * Box.Width \ 768, 220 * Box.Height \ 1280).R)
                           ' A red channel of 96 at the corner is the page's background.
                           Assert.Equal(96, Page.GetPixel(10, 10).R)
                           ' The welcome text area, 500 x 90 at 134, 1060 in page units, is scaled
                           ' like the element areas. Any white pixel inside it passes, so the
                           ' check does not rest on the font's exact shape.
                           Dim Text As New Rectangle(134 * Box.Width \ 768, 1060 * Box.Height \ 1280, 500 * Box.Width \ 768, 90 * Box.Height \ 1280)
                           Assert.Contains(Enumerable.Range(Text.Left, Text.Width).SelectMany(Function(x) Enumerable.Range(Text.Top, Text.Height).Select(Function(y) Page.GetPixel(x, y).ToArgb())), Function(c) c = Color.White.ToArgb())
                       End Using
                   Finally
                       ' The preview is closed in Finally, so a failed assertion does not leave it
                       ' open.
                       Preview.Close()
                   End Try
               End Sub)
    End Sub

End Class
