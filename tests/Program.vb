Imports System.Drawing.Imaging
Imports WelroLin

''' <summary>
''' The program as a user meets it: the main window's default instance, which Routine and the
''' forms reach, shown and driven on the UI thread.
''' </summary>
Module Program
    Function Forms() As Global.WelroLin.My.MyProject.MyForms
        Return Global.WelroLin.My.MyProject.Forms
    End Function

    Function WorkFolder() As String
        Return Path.Combine(DirIni, "ProgettoTMP")
    End Function

    ''' <summary>
    ''' The main window, shown as the licence check shows it; Titles gets the messages of its start.
    ''' </summary>
    Function ShowMain(Optional ByRef Titles As List(Of String) = Nothing) As MDIParent1
        Dim Window As MDIParent1 = Forms.MDIParent1
        Titles = New List(Of String)
        If Not Window.Visible Then Titles = Answering(Sub() Window.Show())
        Return Window
    End Function

    ''' <summary>
    ''' Closes every window, the main one last and with nothing unsaved, and removes the working
    ''' folder, so that a test starts as the program does.
    ''' </summary>
    Sub CloseMain()
        ChangeProject = False
        For Each Window As Form In Application.OpenForms.Cast(Of Form).OrderBy(Function(f) TypeOf f Is MDIParent1).ToList()
            Window.Close()
        Next
        If Directory.Exists(WorkFolder()) Then Directory.Delete(WorkFolder(), True)
    End Sub

    ''' <summary>
    ''' File > New project in a main window started anew, in Language.csv's first language.
    ''' </summary>
    Function NewProjectWindow() As MDIParent1
        CloseMain()
        Dim Window As MDIParent1 = ShowMain()
        Window.Lingua.DropDownItems(0).PerformClick()
        Window.MenuNuovoProgetto.PerformClick()
        Return Window
    End Function

    Sub SelectNode(ByVal Window As MDIParent1, ByVal Page As Integer, ByVal Element As Integer)
        Window.TreeView1.SelectedNode = Window.TreeView1.Nodes(0).Nodes(Page).Nodes(Element)
    End Sub

    Sub PressEnter(ByVal Box As TextBox)
        Raise(Box, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
    End Sub

    ''' <summary>
    ''' File > Save as, answering the dialog with Tpt and waiting for the zip to end.
    ''' </summary>
    Sub SaveAs(ByVal Window As MDIParent1, ByVal Tpt As String)
        ZipEnd = False
        Answering(Sub() Window.MenuSalvaConNome.PerformClick(), {Tpt})
        PumpUntil(Function() ZipEnd)
    End Sub

    Function TempFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "WelroLinTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Function NewPicture(ByVal Width As Integer, ByVal Height As Integer) As String
        Dim Name As String = Path.Combine(TempFolder(), "Pic" & Width & "x" & Height & ".png")
        Using Picture As New Bitmap(Width, Height)
            Picture.Save(Name, ImageFormat.Png)
        End Using
        Return Name
    End Function

    Function ConfigLines(ByVal Name As String) As String()
        Return File.ReadAllLines(Path.Combine(WorkFolder(), "Config", Name))
    End Function

    ''' <summary>
    ''' What a control paints, its Paint handlers included, drawn into a bitmap.
    ''' </summary>
    Function Painted(ByVal Target As Control) As Bitmap
        Dim Canvas As New Bitmap(Target.Width, Target.Height)
        Using Surface As Graphics = Graphics.FromImage(Canvas)
            Raise(Target, "OnPaint", New PaintEventArgs(Surface, New Rectangle(Point.Empty, Target.Size)))
        End Using
        Return Canvas
    End Function
End Module
