Imports WelroLin

Public Class StartTests

    <Fact>
    Public Sub LicenceCheckRefusesWithoutKeyAndOpensNothing()
        Ui.Run(Sub()
                   ' No main window may be open beforehand, so the last check shows that the
                   ' licence form alone opens none.
                   CloseMain()
                   ' The test needs a startup folder without the key file, and it stops here
                   ' rather than deleting one.
                   Assert.False(File.Exists(Path.Combine(Application.StartupPath, "WSW0270.key")))
                   Dim Check As FrmCheck = Forms.FrmCheck
                   Check.Show()
                   Assert.Contains("no valid licence", Check.LabelLicenza.Text)
                   Assert.True(Check.Visible)
                   Assert.Empty(Application.OpenForms.OfType(Of MDIParent1))
                   Check.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StartShowsPictureTitleLanguagesTreeAndResolutionWarning()
        Ui.Run(Sub()
                   CloseMain()
                   TypeFunction = Nothing
                   Dim Titles As List(Of String) = Nothing
                   ' Titles starts as Nothing and is read below, so ShowMain must fill it with the
                   ' titles seen during start.
                   Dim Window As MDIParent1 = ShowMain(Titles)
                   Dim Area As Rectangle = Screen.PrimaryScreen.WorkingArea
                   ' The resolution warning is expected exactly when the working area is under
                   ' 1024 wide or 700 high: an 800 by 600 area expects it, and a 1366 by 768 one
                   ' does not.
                   Assert.Equal(Area.Width < 1024 Or Area.Height < 700, Titles.Contains("Info Resolution"))
                   Assert.NotNull(Window.BackgroundImage)
                   Assert.Equal(Global.WelroLin.My.MyProject.Application.Info.AssemblyName, Window.Text)
                   ' Index 1, English, is the item the language test clicks.
                   Assert.Equal({"Italiano", "English"}, Window.Lingua.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                   Dim Pages As TreeNodeCollection = Window.TreeView1.Nodes(0).Nodes
                   Assert.Equal(4, Pages.Count)
                   ' Message 301 of the current language's table names the first of the four
                   ' pages, so this holds in either language.
                   Assert.Equal(Language(LanguageSel).Message(301), Pages(0).Text)
                   Assert.False(Window.GroupBox3.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub LanguageTurnsCaptionsAndTreeAndIsTakenAtNextStart()
        Ui.Run(Sub()
                   Dim Computer = Global.WelroLin.My.MyProject.Computer
                   ' The language file sits in the parent of the per-user application data folder
                   ' and is named after the product.
                   Dim Ini As String = Path.Combine(Path.GetDirectoryName(Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData),
                                                    Global.WelroLin.My.MyProject.Application.Info.ProductName & ".ini")
                   Dim Window As MDIParent1 = ShowMain()
                   Try
                       Window.Lingua.DropDownItems(1).PerformClick()
                       Assert.Equal("&New project", Window.MenuNuovoProgetto.Text)
                       Assert.Equal("Start page", Window.TreeView1.Nodes(0).Nodes(0).Text)
                       ' The file holds only the chosen item's index, which the next start reads
                       ' back to check English and uncheck Italian.
                       Assert.Equal("1", File.ReadAllText(Ini))
                       CloseMain()
                       Window = ShowMain()
                       Assert.True(CType(Window.Lingua.DropDownItems(1), ToolStripMenuItem).Checked)
                       Assert.False(CType(Window.Lingua.DropDownItems(0), ToolStripMenuItem).Checked)
                       Assert.Equal("&New project", Window.MenuNuovoProgetto.Text)
                   Finally
                       ' Choosing Italian again in Finally, even after a failed assert, leaves the
                       ' file and later tests in Italian.
                       ShowMain().Lingua.DropDownItems(0).PerformClick()
                   End Try
                   Assert.Equal("&Nuovo progetto", Window.MenuNuovoProgetto.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResizeKeepsMessageAndPreviewCentred()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Window.ButtonM.PerformClick()
                   SelectNode(Window, 2, 0)
                   Dim Before As Integer = Window.GroupBox1.Width
                   Window.Size = New Size(Window.Width - 60, Window.Height - 40)
                   ' GroupBox1 follows the window's width one for one.
                   Assert.Equal(Before - 60, Window.GroupBox1.Width)
                   ' Each centring check doubles the offset against the free space, with one pixel
                   ' of slack for odd sizes: a 500 wide box and a 101 wide label leave 399, so
                   ' Left 199 or 200 passes.
                   Assert.InRange(Window.LabelMessaggi.Left * 2, Window.GroupBox1.Width - Window.LabelMessaggi.Width - 1, Window.GroupBox1.Width - Window.LabelMessaggi.Width + 1)
                   ' The label is held 65 pixels above the box's vertical centre.
                   Assert.InRange((Window.LabelMessaggi.Top + 65) * 2, Window.GroupBox1.Height - Window.LabelMessaggi.Height - 1, Window.GroupBox1.Height - Window.LabelMessaggi.Height + 1)
                   Assert.InRange(Window.PictureBox2.Left * 2, Window.GroupBox2.Width - Window.PictureBox2.Width - 1, Window.GroupBox2.Width - Window.PictureBox2.Width + 1)
                   ' The preview is held 5 pixels below its box's vertical centre.
                   Assert.InRange((Window.PictureBox2.Top - 5) * 2, Window.GroupBox2.Height - Window.PictureBox2.Height - 1, Window.GroupBox2.Height - Window.PictureBox2.Height + 1)
               End Sub)
    End Sub

End Class
