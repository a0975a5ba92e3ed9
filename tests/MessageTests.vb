Imports WelroLin

''' <summary>
''' Drives the main window's message mode. The tree lists each element's texts. One row of buttons
''' chooses the language being edited, and another row chooses the reference shown beside it. Edits
''' confirmed with Enter reach the config files when the project is saved.
''' </summary>
Public Class MessageTests

    <Fact>
    Public Sub MessageModeListsTextsAndLanguageButtonsChooseLanguages()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Window.ButtonM.PerformClick()
                   Assert.Equal({"Benvenuto"}, Window.TreeView1.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   ' Only the first two language buttons show, which fits a template with two
                   ' languages; the reference buttons are numbered from 1.
                   Assert.Equal({True, True, False}, Window.TastoLINGUA.Take(3).Select(Function(b) b.Visible))
                   Assert.Equal({"1", "2"}, Window.TastoLINGUAR.Take(2).Select(Function(b) b.Text))
                   Window.TastoLINGUA(0).PerformClick()
                   SelectNode(Window, 2, 0)
                   Raise(Window.LabelMessaggi, "OnClick", EventArgs.Empty)
                   Window.TastoLINGUAR(0).PerformClick()
                   Assert.Equal({"Caffe", "Caffe"}, {Window.LabelMessaggi.Text, Window.LabelRiferimento.Text})
                   ' The edited language and the reference are chosen apart: switching the edited
                   ' text to English leaves the reference in Italian until its own button is
                   ' pressed.
                   Window.TastoLINGUA(1).PerformClick()
                   Assert.Equal({"Coffee", "English", "Caffe"}, {Window.LabelMessaggi.Text, Window.LabelLingua.Text, Window.LabelRiferimento.Text})
                   Window.TastoLINGUAR(1).PerformClick()
                   Assert.Equal({"Coffee", "Espresso coffee"}, {Window.LabelRiferimento.Text, Window.TextInfoR.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub EditedMessagesAndInfoAreSaved()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Window.ButtonM.PerformClick()
                   Window.TastoLINGUA(0).PerformClick()
                   SelectNode(Window, 2, 0)
                   Raise(Window.LabelMessaggi, "OnClick", EventArgs.Empty)
                   ' For element 0 of page 2, opening the text shows an info box beside the
                   ' message box.
                   Assert.True(Window.GroupBox4.Visible And Window.TextInfo.Visible)
                   Window.TextMessaggi.Text = "Cappuccino"
                   PressEnter(Window.TextMessaggi)
                   Window.TextInfo.Text = "Con schiuma"
                   PressEnter(Window.TextInfo)
                   Window.Close_EditMessaggi.PerformClick()
                   Assert.False(Window.GroupBox4.Visible)

                   SelectNode(Window, 3, 0)
                   Raise(Window.LabelMessaggi, "OnClick", EventArgs.Empty)
                   ' Element 0 of page 3 gets no info box.
                   Assert.False(Window.TextInfo.Visible)
                   Window.TextMessaggi.Text = "Assistenza"
                   PressEnter(Window.TextMessaggi)

                   SaveAs(Window, Path.Combine(TempFolder(), "Messages.tpt"))
                   Dim Mess As String() = ConfigLines("MessWSW0269.csv")
                   ' The info of the message under key 3 is written 50 lines further on, under key
                   ' 53. Each line carries the edited Italian text followed by the English one.
                   Assert.Equal({"3;Cappuccino;Coffee;", "53;Con schiuma;Espresso coffee;"}, {Mess(3), Mess(53)})
                   Assert.Equal("5;Assistenza;Service", ConfigLines("ServWSW0269.csv")(5))
                   Assert.Equal("5;Manutenzione;Service;", Mess(5))
               End Sub)
    End Sub

    <Fact>
    Public Sub RenamedLanguageIsSavedInBothHeaders()
        Ui.Run(Sub()
                   Dim Window As MDIParent1 = NewProjectWindow()
                   Window.ButtonM.PerformClick()
                   Window.TastoLINGUA(1).PerformClick()
                   Raise(Window.LabelLingua, "OnClick", EventArgs.Empty)
                   Assert.True(Window.TextLingue.Visible)
                   Assert.Equal("English", Window.TextLingue.Text)
                   Window.TextLingue.Text = "Inglese"
                   PressEnter(Window.TextLingue)
                   Assert.Equal("Inglese", Window.LabelLingua.Text)
                   SaveAs(Window, Path.Combine(TempFolder(), "Rename.tpt"))
                   Assert.Equal("0;Italiano;Inglese;", ConfigLines("MessWSW0269.csv")(0))
                   Assert.Equal("0;Italiano;Inglese", ConfigLines("ServWSW0269.csv")(0))
               End Sub)
    End Sub

End Class
