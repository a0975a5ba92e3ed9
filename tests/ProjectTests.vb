Imports ICSharpCode.SharpZipLib.Zip
Imports WelroLin

''' <summary>
''' Covers a project's life through the File menu. A new project is copied from DEFAULT into the
''' working folder, and Save as and Save write a password-protected .tpt zip. That archive is opened
''' again in a fresh main window, and an archive with another comment is refused. The tests also
''' check the save prompt on closing and sending to a USB pen. The archives are read directly with
''' SharpZipLib to check what each save wrote.
''' </summary>
Public Class ProjectTests

    Private Shared Function Names(ByVal Folder As String) As String()
        ' Only file names are kept, sorted, so the folders are compared whatever order the file
        ' system lists them in.
        Return Directory.GetFiles(Folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    Private Shared Function Entry(ByVal Tpt As String, ByVal Name As String) As String
        Using Archive As New ZipFile(Tpt)
            ' The project's entries are encrypted, so the archive must be given this password
            ' before they can be read.
            Archive.Password = "WSW0269"
            Using Reader As New StreamReader(Archive.GetInputStream(Archive.GetEntry(Name)))
                Return Reader.ReadToEnd()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub NewProjectCopiesTemplateAndWritesConfig()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Dim Template As String = Path.Combine(DirIni, "DEFAULT")
                   ' The working Config folder must hold the template's files plus the Config.ini
                   ' that New project writes, while Image is a plain copy of the template's.
                   Assert.Equal(Names(Path.Combine(Template, "Config")).Concat({"Config.ini"}).OrderBy(Function(f) f), Names(Path.Combine(WorkFolder(), "Config")))
                   Assert.Equal(Names(Path.Combine(Template, "Image")), Names(Path.Combine(WorkFolder(), "Image")))
                   Assert.Equal({"30", "1", "False;False", "False", "True;True"}, ConfigLines("Config.ini"))
                   Dim Root As TreeNode = Window.TreeView1.Nodes(0)
                   Assert.Equal("NuovoProgetto", Root.Text)
                   Assert.Equal({"Sfondo pagina iniziale", "Logo", "Immagine centrale"}, Root.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.True(Window.GroupBox3.Visible And Window.ButtonI.Visible And Window.ButtonM.Visible)
                   Assert.True(Window.MenuSalvaConNome.Enabled And Window.MenuSettaggi.Enabled)
                   ' Save and Send to USB stay disabled while the project has no file.
                   Assert.False(Window.MenuSalva.Enabled Or Window.MenuInviaUSB.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedProjectOpensAgainWithItsEdits()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   SelectNode(Window, 0, 1)
                   Dim Picture As String = NewPicture(200, 100)
                   Answering(Sub() Window.ButtonCM.PerformClick(), {Picture})
                   Window.ButtonM.PerformClick()
                   Window.TastoLINGUA(0).PerformClick()
                   SelectNode(Window, 0, 0)
                   Raise(Window.LabelMessaggi, "OnClick", EventArgs.Empty)
                   Window.TextMessaggi.Text = "Ciao"
                   PressEnter(Window.TextMessaggi)

                   Dim Tpt As String = Path.Combine(TempFolder(), "Demo.tpt")
                   SaveAs(Window, Tpt)
                   ' Save as names the project after the file without its extension and keeps the
                   ' file's folder in DirSave.
                   Assert.Equal("Demo", NomeProgetto)
                   Assert.Equal(Path.GetDirectoryName(Tpt), DirSave)
                   Assert.Equal("Demo", Window.TreeView1.Nodes(0).Text)
                   Assert.True(Window.MenuSalva.Enabled And Window.MenuInviaUSB.Enabled)
                   Using Archive As New ZipFile(Tpt)
                       Assert.Equal("WSW0269", Archive.ZipFileComment)
                       Dim Entries As String() = Archive.Cast(Of ZipEntry).Select(Function(e) e.Name).ToArray()
                       Assert.Contains("Config/Config.ini", Entries)
                       Assert.Contains("Image/" & Path.GetFileName(Picture), Entries)
                       ' The replaced logo is not carried into the archive, only the picture that
                       ' took its place.
                       Assert.DoesNotContain("Image/Logo.png", Entries)
                       Assert.True(Archive.GetEntry("Config/MessWSW0269.csv").IsCrypted)
                   End Using
                   Assert.Contains("1;Ciao;Welcome;", Entry(Tpt, "Config/MessWSW0269.csv"))

                   Window.TextMessaggi.Text = "Salve"
                   PressEnter(Window.TextMessaggi)
                   ' ZipEnd is cleared first, so the wait ends on this save's zip and not on the
                   ' flag left from Save as.
                   ZipEnd = False
                   Window.MenuSalva.PerformClick()
                   PumpUntil(Function() ZipEnd)
                   Assert.Contains("1;Salve;Welcome;", Entry(Tpt, "Config/MessWSW0269.csv"))

                   CloseMain()
                   Window = ShowMain()
                   ' CloseMain has removed the working folder, so everything checked after opening
                   ' must come from the archive.
                   Assert.Empty(Answering(Sub() Window.MenuApriProgetto.PerformClick(), {Tpt}))
                   Assert.Equal("Demo", Window.TreeView1.Nodes(0).Text)
                   Assert.Equal(Path.GetFileName(Picture), ArrImmagini(0))
                   Assert.True(File.Exists(Path.Combine(WorkFolder(), "Image", Path.GetFileName(Picture))))
                   ' The message saved under key 1 comes back at index 0.
                   Assert.Equal("Salve", LanguageT(0).Message(0))
                   Assert.True(Window.MenuSalva.Enabled And Window.MenuInviaUSB.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenRefusesFileOfAnotherProgram()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Dim Foreign As String = Path.Combine(TempFolder(), "Other.tpt")
                   Using Output As New ZipOutputStream(File.Create(Foreign))
                       Output.SetComment("OTHER")
                       Output.PutNextEntry(New ZipEntry("Config/Config.ini"))
                   End Using
                   ' An archive with another comment is refused with a message. The project name
                   ' and the working files stay as they were.
                   Assert.Equal({"Error informations"}, Answering(Sub() Window.MenuApriProgetto.PerformClick(), {Foreign}))
                   Assert.Equal("NuovoProgetto", NomeProgetto)
                   Assert.True(File.Exists(Path.Combine(WorkFolder(), "Config", "Config.ini")))
                   Assert.False(Window.GroupBox3.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAsksToSaveOnlyUnsavedChanges()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   RenameLanguage(Window, "Lingua nuova")
                   Dim Tpt As String = Path.Combine(TempFolder(), "Unsaved.tpt")
                   Assert.Equal({"Save Project"}, Answering(Sub() Window.Close(), {Tpt}))
                   Assert.Contains("0;Lingua nuova;", Entry(Tpt, "Config/MessWSW0269.csv"))
                   ' Save as from the prompt writes the renamed language, and closing still
                   ' removes the working folder.
                   Assert.False(Directory.Exists(WorkFolder()))

                   Window = ShowMain()
                   Window.MenuNuovoProgetto.PerformClick()
                   Assert.True(Directory.Exists(WorkFolder()))
                   ' With nothing changed since New project, closing shows no prompt.
                   Assert.Empty(Answering(Sub() Window.Close()))
                   Assert.False(Directory.Exists(WorkFolder()))

                   ' Cancelling the Save As dialog that the prompt opens drops the edit and goes on.
                   Window = ShowMain()
                   Window.MenuNuovoProgetto.PerformClick()
                   RenameLanguage(Window, "Lingua persa")
                   ' Starting another new project brings the same prompt as closing. After the
                   ' cancel, the new project starts again from the template's language name.
                   Assert.Equal({"Save Project"}, Answering(Sub() Window.MenuNuovoProgetto.PerformClick()))
                   Assert.Equal("Italiano", LanguageT(0).NomeLingua)
                   Assert.True(Window.GroupBox3.Visible)
               End Sub)
    End Sub

    Private Shared Sub RenameLanguage(ByVal Window As MDIParent1, ByVal Name As String)
        ' Switches to message mode, picks the first language, opens the name box by clicking the
        ' language label and confirms the new name with Enter.
        Window.ButtonM.PerformClick()
        Window.TastoLINGUA(0).PerformClick()
        Raise(Window.LabelLingua, "OnClick", EventArgs.Empty)
        Window.TextLingue.Text = Name
        PressEnter(Window.TextLingue)
    End Sub

    <Fact>
    Public Sub SendToUsbWithoutDriveSaysPenNotConnected()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   ' The project is saved first, since Send to USB is enabled only once the
                   ' project has a file.
                   SaveAs(Window, Path.Combine(TempFolder(), "Usb.tpt"))
                   Dim Titles As List(Of String) = Answering(Sub()
                                                                 Window.MenuInviaUSB.PerformClick()
                                                                 ' The send runs on under TimerMain, so messages are
                                                                 ' collected until the timer stops; with no pen
                                                                 ' found, the error is the only one.
                                                                 PumpUntil(Function() Not Window.TimerMain.Enabled)
                                                             End Sub)
                   Assert.Equal({"Error USB Pen"}, Titles)
               End Sub)
    End Sub

End Class
