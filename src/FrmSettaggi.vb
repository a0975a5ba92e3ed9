Imports System.IO

''' <summary>
''' Edits the open project's Config.ini, the five lines that Routine.OpenFileCONFIG writes: two
''' numbers, a flag per Image element of page 1, one flag, and a flag per Image element of the
''' Bandiere page.
''' </summary>
Public Class FrmSettaggi

    Private Sub FrmSettaggi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Righe() As String = File.ReadAllLines(Routine.PathFile)

        Me.Text = Language(LanguageSel).Message(699)
        LabelTempo.Text = Language(LanguageSel).Message(700)
        LabelLinguaIniziale.Text = Language(LanguageSel).Message(701)
        GroupPagina.Text = Language(LanguageSel).Message(702)
        CheckOpzione.Text = Language(LanguageSel).Message(703)
        GroupBandiere.Text = Language(LanguageSel).Message(704)
        ButtonAnnulla.Text = Language(LanguageSel).Message(705)

        NumericTempo.Value = Righe(0)
        NumericLingua.Value = Righe(1)
        Caselle(FlowPagina, Pagina(0), Righe(2))
        CheckOpzione.Checked = Righe(3)
        For Each Pag As StructPagine In Pagina
            If Pag.Info = "Bandiere" Then
                Caselle(FlowBandiere, Pag, Righe(4))
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' One check box per Image element of the page, captioned as the tree names the element and
    ''' checked from that element's flag in the line.
    ''' </summary>
    Private Sub Caselle(ByVal Riquadro As FlowLayoutPanel, ByVal Pag As StructPagine, ByVal Riga As String)
        Dim Flag() As String = Riga.Split(";")
        Dim n As Integer = 0
        For Each Dato As StructInfoPage In Pag.DatiPage
            If Dato.Tipo = "Image" Then
                Dim Casella As New CheckBox
                Casella.AutoSize = True
                Casella.Text = Language(LanguageSel).Message(Dato.NRif)
                Casella.Checked = Flag(n)
                Riquadro.Controls.Add(Casella)
                n += 1
            End If
        Next
    End Sub

    Private Function Flags(ByVal Riquadro As FlowLayoutPanel) As String
        Return String.Join(";", Riquadro.Controls.Cast(Of CheckBox).Select(Function(c) c.Checked.ToString()))
    End Function

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        File.WriteAllLines(Routine.PathFile, {NumericTempo.Value.ToString(), NumericLingua.Value.ToString(), Flags(FlowPagina), CheckOpzione.Checked.ToString(), Flags(FlowBandiere)})
        ChangeProject = True
        Me.Close()
    End Sub

    Private Sub ButtonAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnulla.Click
        Me.Close()
    End Sub

    Private Sub FrmSettaggi_FormClosed(ByVal sender As System.Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        MDIParent1.Enabled = True
    End Sub

End Class
