Imports WelroLin

Public Class SettingsTests

    <Fact>
    Public Sub SettingsWriteConfigOnlyOnOkAndKeepThemInSavedProject()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Window.MenuSettaggi.PerformClick()
                   Dim Settings As FrmSettaggi = Forms.FrmSettaggi
                   ' While the settings form is open the main window is disabled, and it must be
                   ' enabled again after both OK and Close.
                   Assert.False(Window.Enabled)
                   ' The page checkboxes come in this order, so index 0 below is the Logo box.
                   Assert.Equal({"Logo", "Immagine centrale"}, Settings.FlowPagina.Controls.Cast(Of CheckBox).Select(Function(c) c.Text))
                   Settings.NumericTempo.Value = 45
                   CType(Settings.FlowPagina.Controls(0), CheckBox).Checked = True
                   CType(Settings.FlowBandiere.Controls(1), CheckBox).Checked = False
                   Settings.ButtonOK.PerformClick()
                   ' 45 is the NumericTempo value set above, and the same five lines are expected
                   ' after the discarded edit and after reopening the saved project.
                   Dim Expected As String() = {"45", "1", "True;False", "False", "True;False"}
                   Assert.Equal(Expected, ConfigLines("Config.ini"))
                   Assert.True(Window.Enabled)
                   Assert.True(ChangeProject)

                   Window.MenuSettaggi.PerformClick()
                   Settings = Forms.FrmSettaggi
                   Settings.NumericTempo.Value = 60
                   ' Closing without OK drops the 60, so the config file keeps the lines OK wrote.
                   Settings.Close()
                   Assert.Equal(Expected, ConfigLines("Config.ini"))
                   Assert.True(Window.Enabled)

                   Dim Tpt As String = Path.Combine(TempFolder(), "Settings.tpt")
                   SaveAs(Window, Tpt)
                   ' The main window is closed and shown anew, so the last check rests on what
                   ' opening the saved Tpt file brings back.
                   CloseMain()
                   Window = ShowMain()
                   ' Answering's timer gives Tpt to the file dialog this click opens, and answers
                   ' any message box with OK.
                   Answering(Sub() Window.MenuApriProgetto.PerformClick(), {Tpt})
                   Assert.Equal(Expected, ConfigLines("Config.ini"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersion()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = ShowMain()
                   Window.AboutToolStripMenuItem.PerformClick()
                   Dim About As FrmInfo = Forms.FrmInfo
                   Try
                       Dim Info = Global.WelroLin.My.MyProject.Application.Info
                       Assert.True(About.Visible)
                       Assert.Contains(Info.ProductName, About.LabelInfo.Text)
                       Assert.Contains(Info.Version.ToString(), About.LabelInfo.Text)
                   Finally
                       ' Closing in Finally keeps a failed assert from leaving the About form open
                       ' on the shared UI thread for later tests.
                       About.Close()
                   End Try
               End Sub)
    End Sub

End Class
