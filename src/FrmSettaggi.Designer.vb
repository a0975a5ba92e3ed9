<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSettaggi
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelTempo = New System.Windows.Forms.Label()
        Me.NumericTempo = New System.Windows.Forms.NumericUpDown()
        Me.LabelLinguaIniziale = New System.Windows.Forms.Label()
        Me.NumericLingua = New System.Windows.Forms.NumericUpDown()
        Me.GroupPagina = New System.Windows.Forms.GroupBox()
        Me.FlowPagina = New System.Windows.Forms.FlowLayoutPanel()
        Me.CheckOpzione = New System.Windows.Forms.CheckBox()
        Me.GroupBandiere = New System.Windows.Forms.GroupBox()
        Me.FlowBandiere = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonAnnulla = New System.Windows.Forms.Button()
        CType(Me.NumericTempo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericLingua, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPagina.SuspendLayout()
        Me.GroupBandiere.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelTempo
        '
        Me.LabelTempo.AutoSize = True
        Me.LabelTempo.Location = New System.Drawing.Point(12, 14)
        Me.LabelTempo.Name = "LabelTempo"
        '
        'NumericTempo
        '
        Me.NumericTempo.Location = New System.Drawing.Point(260, 12)
        Me.NumericTempo.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumericTempo.Name = "NumericTempo"
        Me.NumericTempo.Size = New System.Drawing.Size(80, 20)
        '
        'LabelLinguaIniziale
        '
        Me.LabelLinguaIniziale.AutoSize = True
        Me.LabelLinguaIniziale.Location = New System.Drawing.Point(12, 42)
        Me.LabelLinguaIniziale.Name = "LabelLinguaIniziale"
        '
        'NumericLingua
        '
        Me.NumericLingua.Location = New System.Drawing.Point(260, 40)
        Me.NumericLingua.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumericLingua.Name = "NumericLingua"
        Me.NumericLingua.Size = New System.Drawing.Size(80, 20)
        '
        'GroupPagina
        '
        Me.GroupPagina.Controls.Add(Me.FlowPagina)
        Me.GroupPagina.Location = New System.Drawing.Point(12, 70)
        Me.GroupPagina.Name = "GroupPagina"
        Me.GroupPagina.Size = New System.Drawing.Size(328, 90)
        '
        'FlowPagina
        '
        Me.FlowPagina.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowPagina.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowPagina.Name = "FlowPagina"
        '
        'CheckOpzione
        '
        Me.CheckOpzione.AutoSize = True
        Me.CheckOpzione.Location = New System.Drawing.Point(12, 170)
        Me.CheckOpzione.Name = "CheckOpzione"
        '
        'GroupBandiere
        '
        Me.GroupBandiere.Controls.Add(Me.FlowBandiere)
        Me.GroupBandiere.Location = New System.Drawing.Point(12, 198)
        Me.GroupBandiere.Name = "GroupBandiere"
        Me.GroupBandiere.Size = New System.Drawing.Size(328, 90)
        '
        'FlowBandiere
        '
        Me.FlowBandiere.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowBandiere.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowBandiere.Name = "FlowBandiere"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(180, 300)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 26)
        Me.ButtonOK.Text = "OK"
        '
        'ButtonAnnulla
        '
        Me.ButtonAnnulla.Location = New System.Drawing.Point(265, 300)
        Me.ButtonAnnulla.Name = "ButtonAnnulla"
        Me.ButtonAnnulla.Size = New System.Drawing.Size(75, 26)
        '
        'FrmSettaggi
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonAnnulla
        Me.ClientSize = New System.Drawing.Size(352, 338)
        Me.Controls.Add(Me.ButtonAnnulla)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBandiere)
        Me.Controls.Add(Me.CheckOpzione)
        Me.Controls.Add(Me.GroupPagina)
        Me.Controls.Add(Me.NumericLingua)
        Me.Controls.Add(Me.LabelLinguaIniziale)
        Me.Controls.Add(Me.NumericTempo)
        Me.Controls.Add(Me.LabelTempo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSettaggi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.NumericTempo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericLingua, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPagina.ResumeLayout(False)
        Me.GroupBandiere.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTempo As System.Windows.Forms.Label
    Friend WithEvents NumericTempo As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelLinguaIniziale As System.Windows.Forms.Label
    Friend WithEvents NumericLingua As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupPagina As System.Windows.Forms.GroupBox
    Friend WithEvents FlowPagina As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CheckOpzione As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBandiere As System.Windows.Forms.GroupBox
    Friend WithEvents FlowBandiere As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonAnnulla As System.Windows.Forms.Button

End Class
