''' <summary>
''' The program's name and version.
''' </summary>
Public Class FrmInfo

    Private Sub FrmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The caption is message 706 of the selected language's table.
        Me.Text = Language(LanguageSel).Message(706)
        LabelInfo.Text = My.Application.Info.ProductName & vbNewLine & My.Application.Info.Version.ToString()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

End Class
