<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIParent1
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
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileProgetti = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNuovoProgetto = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuApriProgetto = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSalva = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSalvaConNome = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuInviaUSB = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSettaggi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lingua = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ButtonI = New System.Windows.Forms.Button()
        Me.ButtonM = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.PanelLingueR = New System.Windows.Forms.Panel()
        Me.LabelLR = New System.Windows.Forms.Label()
        Me.LabelLinguaR = New System.Windows.Forms.Label()
        Me.ButtonR1 = New System.Windows.Forms.Button()
        Me.ButtonR2 = New System.Windows.Forms.Button()
        Me.ButtonR3 = New System.Windows.Forms.Button()
        Me.ButtonR4 = New System.Windows.Forms.Button()
        Me.ButtonR5 = New System.Windows.Forms.Button()
        Me.ButtonR6 = New System.Windows.Forms.Button()
        Me.ButtonR7 = New System.Windows.Forms.Button()
        Me.ButtonR8 = New System.Windows.Forms.Button()
        Me.ButtonR9 = New System.Windows.Forms.Button()
        Me.ButtonR10 = New System.Windows.Forms.Button()
        Me.LabelA = New System.Windows.Forms.Label()
        Me.LabelRiferimento = New System.Windows.Forms.Label()
        Me.TextInfoR = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PanelLingue = New System.Windows.Forms.Panel()
        Me.LabelL = New System.Windows.Forms.Label()
        Me.LabelLingua = New System.Windows.Forms.Label()
        Me.TextLingue = New System.Windows.Forms.TextBox()
        Me.ButtonT1 = New System.Windows.Forms.Button()
        Me.ButtonT2 = New System.Windows.Forms.Button()
        Me.ButtonT3 = New System.Windows.Forms.Button()
        Me.ButtonT4 = New System.Windows.Forms.Button()
        Me.ButtonT5 = New System.Windows.Forms.Button()
        Me.ButtonT6 = New System.Windows.Forms.Button()
        Me.ButtonT7 = New System.Windows.Forms.Button()
        Me.ButtonT8 = New System.Windows.Forms.Button()
        Me.ButtonT9 = New System.Windows.Forms.Button()
        Me.ButtonT10 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelMessaggi = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LabelC = New System.Windows.Forms.Label()
        Me.Close_EditMessaggi = New System.Windows.Forms.Button()
        Me.TextMessaggi = New System.Windows.Forms.TextBox()
        Me.LabelB = New System.Windows.Forms.Label()
        Me.TextInfo = New System.Windows.Forms.TextBox()
        Me.PanelImage = New System.Windows.Forms.Panel()
        Me.LabelD = New System.Windows.Forms.Label()
        Me.LabelE = New System.Windows.Forms.Label()
        Me.LabelW = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LabelH = New System.Windows.Forms.Label()
        Me.LabelF = New System.Windows.Forms.Label()
        Me.LabelWD = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LabelHD = New System.Windows.Forms.Label()
        Me.GroupCM = New System.Windows.Forms.GroupBox()
        Me.ButtonCM = New System.Windows.Forms.Button()
        Me.ButtonDM = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ButtonA = New System.Windows.Forms.Button()
        Me.GroupLEGEND = New System.Windows.Forms.GroupBox()
        Me.LabelL1 = New System.Windows.Forms.Label()
        Me.LabelL2 = New System.Windows.Forms.Label()
        Me.LabelL3 = New System.Windows.Forms.Label()
        Me.LabelL4 = New System.Windows.Forms.Label()
        Me.PanelAnimation = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Zip = New ZipLib.Zip()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.PanelLingueR.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelLingue.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PanelImage.SuspendLayout()
        Me.GroupCM.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupLEGEND.SuspendLayout()
        Me.PanelAnimation.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileProgetti, Me.Lingua, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1024, 24)
        '
        'FileProgetti
        '
        Me.FileProgetti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuNuovoProgetto, Me.MenuApriProgetto, Me.MenuSalva, Me.MenuSalvaConNome, Me.MenuInviaUSB, Me.MenuSettaggi})
        Me.FileProgetti.Name = "FileProgetti"
        Me.FileProgetti.Text = "&File"
        '
        'MenuNuovoProgetto
        '
        Me.MenuNuovoProgetto.Name = "MenuNuovoProgetto"
        Me.MenuNuovoProgetto.Text = "&New project"
        '
        'MenuApriProgetto
        '
        Me.MenuApriProgetto.Name = "MenuApriProgetto"
        Me.MenuApriProgetto.Text = "&Open project"
        '
        'MenuSalva
        '
        Me.MenuSalva.Name = "MenuSalva"
        Me.MenuSalva.Text = "&Save"
        '
        'MenuSalvaConNome
        '
        Me.MenuSalvaConNome.Name = "MenuSalvaConNome"
        Me.MenuSalvaConNome.Text = "Save &as"
        '
        'MenuInviaUSB
        '
        Me.MenuInviaUSB.Name = "MenuInviaUSB"
        Me.MenuInviaUSB.Text = "Send to &USB"
        '
        'MenuSettaggi
        '
        Me.MenuSettaggi.Name = "MenuSettaggi"
        Me.MenuSettaggi.Text = "Se&ttings"
        '
        'Lingua
        '
        Me.Lingua.Name = "Lingua"
        Me.Lingua.Text = "&Language"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "&?"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ButtonM)
        Me.GroupBox5.Controls.Add(Me.ButtonI)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 28)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(220, 52)
        '
        'ButtonI
        '
        Me.ButtonI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonI.Location = New System.Drawing.Point(8, 16)
        Me.ButtonI.Name = "ButtonI"
        Me.ButtonI.Size = New System.Drawing.Size(98, 28)
        Me.ButtonI.Text = "Images"
        '
        'ButtonM
        '
        Me.ButtonM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonM.Location = New System.Drawing.Point(112, 16)
        Me.ButtonM.Name = "ButtonM"
        Me.ButtonM.Size = New System.Drawing.Size(98, 28)
        Me.ButtonM.Text = "Messages"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TreeView1)
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 84)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(220, 420)
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Name = "TreeView1"
        '
        'PanelLingueR
        '
        Me.PanelLingueR.Controls.Add(Me.TextInfoR)
        Me.PanelLingueR.Controls.Add(Me.LabelRiferimento)
        Me.PanelLingueR.Controls.Add(Me.LabelA)
        Me.PanelLingueR.Controls.Add(Me.ButtonR10)
        Me.PanelLingueR.Controls.Add(Me.ButtonR9)
        Me.PanelLingueR.Controls.Add(Me.ButtonR8)
        Me.PanelLingueR.Controls.Add(Me.ButtonR7)
        Me.PanelLingueR.Controls.Add(Me.ButtonR6)
        Me.PanelLingueR.Controls.Add(Me.ButtonR5)
        Me.PanelLingueR.Controls.Add(Me.ButtonR4)
        Me.PanelLingueR.Controls.Add(Me.ButtonR3)
        Me.PanelLingueR.Controls.Add(Me.ButtonR2)
        Me.PanelLingueR.Controls.Add(Me.ButtonR1)
        Me.PanelLingueR.Controls.Add(Me.LabelLinguaR)
        Me.PanelLingueR.Controls.Add(Me.LabelLR)
        Me.PanelLingueR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelLingueR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelLingueR.Location = New System.Drawing.Point(8, 510)
        Me.PanelLingueR.Name = "PanelLingueR"
        Me.PanelLingueR.Size = New System.Drawing.Size(220, 155)
        '
        'LabelLR
        '
        Me.LabelLR.AutoSize = True
        Me.LabelLR.Location = New System.Drawing.Point(2, 4)
        Me.LabelLR.Name = "LabelLR"
        Me.LabelLR.Text = "Reference language"
        '
        'LabelLinguaR
        '
        Me.LabelLinguaR.AutoSize = True
        Me.LabelLinguaR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLinguaR.Location = New System.Drawing.Point(130, 4)
        Me.LabelLinguaR.Name = "LabelLinguaR"
        '
        'ButtonR1
        '
        Me.ButtonR1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR1.Location = New System.Drawing.Point(2, 22)
        Me.ButtonR1.Name = "ButtonR1"
        Me.ButtonR1.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR1.Text = "1"
        '
        'ButtonR2
        '
        Me.ButtonR2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR2.Location = New System.Drawing.Point(23, 22)
        Me.ButtonR2.Name = "ButtonR2"
        Me.ButtonR2.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR2.Text = "2"
        '
        'ButtonR3
        '
        Me.ButtonR3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR3.Location = New System.Drawing.Point(44, 22)
        Me.ButtonR3.Name = "ButtonR3"
        Me.ButtonR3.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR3.Text = "3"
        '
        'ButtonR4
        '
        Me.ButtonR4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR4.Location = New System.Drawing.Point(65, 22)
        Me.ButtonR4.Name = "ButtonR4"
        Me.ButtonR4.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR4.Text = "4"
        '
        'ButtonR5
        '
        Me.ButtonR5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR5.Location = New System.Drawing.Point(86, 22)
        Me.ButtonR5.Name = "ButtonR5"
        Me.ButtonR5.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR5.Text = "5"
        '
        'ButtonR6
        '
        Me.ButtonR6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR6.Location = New System.Drawing.Point(107, 22)
        Me.ButtonR6.Name = "ButtonR6"
        Me.ButtonR6.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR6.Text = "6"
        '
        'ButtonR7
        '
        Me.ButtonR7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR7.Location = New System.Drawing.Point(128, 22)
        Me.ButtonR7.Name = "ButtonR7"
        Me.ButtonR7.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR7.Text = "7"
        '
        'ButtonR8
        '
        Me.ButtonR8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR8.Location = New System.Drawing.Point(149, 22)
        Me.ButtonR8.Name = "ButtonR8"
        Me.ButtonR8.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR8.Text = "8"
        '
        'ButtonR9
        '
        Me.ButtonR9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR9.Location = New System.Drawing.Point(170, 22)
        Me.ButtonR9.Name = "ButtonR9"
        Me.ButtonR9.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR9.Text = "9"
        '
        'ButtonR10
        '
        Me.ButtonR10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonR10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonR10.Location = New System.Drawing.Point(191, 22)
        Me.ButtonR10.Name = "ButtonR10"
        Me.ButtonR10.Size = New System.Drawing.Size(20, 22)
        Me.ButtonR10.Text = "10"
        '
        'LabelA
        '
        Me.LabelA.AutoSize = True
        Me.LabelA.Location = New System.Drawing.Point(2, 48)
        Me.LabelA.Name = "LabelA"
        Me.LabelA.Text = "Reference text"
        '
        'LabelRiferimento
        '
        Me.LabelRiferimento.BackColor = System.Drawing.Color.Black
        Me.LabelRiferimento.ForeColor = System.Drawing.Color.White
        Me.LabelRiferimento.Location = New System.Drawing.Point(2, 64)
        Me.LabelRiferimento.Name = "LabelRiferimento"
        Me.LabelRiferimento.Size = New System.Drawing.Size(212, 34)
        Me.LabelRiferimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextInfoR
        '
        Me.TextInfoR.Location = New System.Drawing.Point(2, 102)
        Me.TextInfoR.Multiline = True
        Me.TextInfoR.Name = "TextInfoR"
        Me.TextInfoR.ReadOnly = True
        Me.TextInfoR.Size = New System.Drawing.Size(212, 48)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupCM)
        Me.GroupBox1.Controls.Add(Me.PanelImage)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.LabelMessaggi)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PanelLingue)
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(234, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 664)
        '
        'PanelLingue
        '
        Me.PanelLingue.Controls.Add(Me.ButtonT10)
        Me.PanelLingue.Controls.Add(Me.ButtonT9)
        Me.PanelLingue.Controls.Add(Me.ButtonT8)
        Me.PanelLingue.Controls.Add(Me.ButtonT7)
        Me.PanelLingue.Controls.Add(Me.ButtonT6)
        Me.PanelLingue.Controls.Add(Me.ButtonT5)
        Me.PanelLingue.Controls.Add(Me.ButtonT4)
        Me.PanelLingue.Controls.Add(Me.ButtonT3)
        Me.PanelLingue.Controls.Add(Me.ButtonT2)
        Me.PanelLingue.Controls.Add(Me.ButtonT1)
        Me.PanelLingue.Controls.Add(Me.TextLingue)
        Me.PanelLingue.Controls.Add(Me.LabelLingua)
        Me.PanelLingue.Controls.Add(Me.LabelL)
        Me.PanelLingue.Location = New System.Drawing.Point(6, 16)
        Me.PanelLingue.Name = "PanelLingue"
        Me.PanelLingue.Size = New System.Drawing.Size(428, 56)
        '
        'LabelL
        '
        Me.LabelL.AutoSize = True
        Me.LabelL.Location = New System.Drawing.Point(2, 4)
        Me.LabelL.Name = "LabelL"
        Me.LabelL.Text = "Touch language"
        '
        'LabelLingua
        '
        Me.LabelLingua.AutoSize = True
        Me.LabelLingua.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelLingua.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLingua.Location = New System.Drawing.Point(140, 4)
        Me.LabelLingua.Name = "LabelLingua"
        '
        'TextLingue
        '
        Me.TextLingue.Location = New System.Drawing.Point(140, 1)
        Me.TextLingue.Name = "TextLingue"
        Me.TextLingue.Size = New System.Drawing.Size(150, 20)
        '
        'ButtonT1
        '
        Me.ButtonT1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT1.Location = New System.Drawing.Point(2, 26)
        Me.ButtonT1.Name = "ButtonT1"
        Me.ButtonT1.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT1.Text = "1"
        '
        'ButtonT2
        '
        Me.ButtonT2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT2.Location = New System.Drawing.Point(32, 26)
        Me.ButtonT2.Name = "ButtonT2"
        Me.ButtonT2.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT2.Text = "2"
        '
        'ButtonT3
        '
        Me.ButtonT3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT3.Location = New System.Drawing.Point(62, 26)
        Me.ButtonT3.Name = "ButtonT3"
        Me.ButtonT3.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT3.Text = "3"
        '
        'ButtonT4
        '
        Me.ButtonT4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT4.Location = New System.Drawing.Point(92, 26)
        Me.ButtonT4.Name = "ButtonT4"
        Me.ButtonT4.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT4.Text = "4"
        '
        'ButtonT5
        '
        Me.ButtonT5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT5.Location = New System.Drawing.Point(122, 26)
        Me.ButtonT5.Name = "ButtonT5"
        Me.ButtonT5.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT5.Text = "5"
        '
        'ButtonT6
        '
        Me.ButtonT6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT6.Location = New System.Drawing.Point(152, 26)
        Me.ButtonT6.Name = "ButtonT6"
        Me.ButtonT6.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT6.Text = "6"
        '
        'ButtonT7
        '
        Me.ButtonT7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT7.Location = New System.Drawing.Point(182, 26)
        Me.ButtonT7.Name = "ButtonT7"
        Me.ButtonT7.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT7.Text = "7"
        '
        'ButtonT8
        '
        Me.ButtonT8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT8.Location = New System.Drawing.Point(212, 26)
        Me.ButtonT8.Name = "ButtonT8"
        Me.ButtonT8.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT8.Text = "8"
        '
        'ButtonT9
        '
        Me.ButtonT9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT9.Location = New System.Drawing.Point(242, 26)
        Me.ButtonT9.Name = "ButtonT9"
        Me.ButtonT9.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT9.Text = "9"
        '
        'ButtonT10
        '
        Me.ButtonT10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonT10.Location = New System.Drawing.Point(272, 26)
        Me.ButtonT10.Name = "ButtonT10"
        Me.ButtonT10.Size = New System.Drawing.Size(28, 24)
        Me.ButtonT10.Text = "10"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(10, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(420, 330)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'LabelMessaggi
        '
        Me.LabelMessaggi.BackColor = System.Drawing.Color.Black
        Me.LabelMessaggi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMessaggi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMessaggi.ForeColor = System.Drawing.Color.White
        Me.LabelMessaggi.Location = New System.Drawing.Point(70, 200)
        Me.LabelMessaggi.Name = "LabelMessaggi"
        Me.LabelMessaggi.Size = New System.Drawing.Size(300, 80)
        Me.LabelMessaggi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextInfo)
        Me.GroupBox4.Controls.Add(Me.LabelB)
        Me.GroupBox4.Controls.Add(Me.TextMessaggi)
        Me.GroupBox4.Controls.Add(Me.Close_EditMessaggi)
        Me.GroupBox4.Controls.Add(Me.LabelC)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 360)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(430, 130)
        '
        'LabelC
        '
        Me.LabelC.AutoSize = True
        Me.LabelC.Location = New System.Drawing.Point(180, 14)
        Me.LabelC.Name = "LabelC"
        Me.LabelC.Text = "Edit"
        '
        'Close_EditMessaggi
        '
        Me.Close_EditMessaggi.Location = New System.Drawing.Point(404, 10)
        Me.Close_EditMessaggi.Name = "Close_EditMessaggi"
        Me.Close_EditMessaggi.Size = New System.Drawing.Size(22, 22)
        Me.Close_EditMessaggi.Text = "X"
        '
        'TextMessaggi
        '
        Me.TextMessaggi.Location = New System.Drawing.Point(10, 36)
        Me.TextMessaggi.Name = "TextMessaggi"
        Me.TextMessaggi.Size = New System.Drawing.Size(410, 26)
        '
        'LabelB
        '
        Me.LabelB.AutoSize = True
        Me.LabelB.Location = New System.Drawing.Point(6, 74)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Text = "Info"
        '
        'TextInfo
        '
        Me.TextInfo.Location = New System.Drawing.Point(6, 94)
        Me.TextInfo.Multiline = True
        Me.TextInfo.Name = "TextInfo"
        Me.TextInfo.Size = New System.Drawing.Size(418, 190)
        '
        'PanelImage
        '
        Me.PanelImage.Controls.Add(Me.LabelHD)
        Me.PanelImage.Controls.Add(Me.Label13)
        Me.PanelImage.Controls.Add(Me.LabelWD)
        Me.PanelImage.Controls.Add(Me.LabelF)
        Me.PanelImage.Controls.Add(Me.LabelH)
        Me.PanelImage.Controls.Add(Me.Label12)
        Me.PanelImage.Controls.Add(Me.LabelW)
        Me.PanelImage.Controls.Add(Me.LabelE)
        Me.PanelImage.Controls.Add(Me.LabelD)
        Me.PanelImage.Location = New System.Drawing.Point(10, 360)
        Me.PanelImage.Name = "PanelImage"
        Me.PanelImage.Size = New System.Drawing.Size(420, 80)
        '
        'LabelD
        '
        Me.LabelD.AutoSize = True
        Me.LabelD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelD.Location = New System.Drawing.Point(2, 4)
        Me.LabelD.Name = "LabelD"
        Me.LabelD.Text = "Size"
        '
        'LabelE
        '
        Me.LabelE.AutoSize = True
        Me.LabelE.Location = New System.Drawing.Point(2, 28)
        Me.LabelE.Name = "LabelE"
        Me.LabelE.Text = "Image"
        '
        'LabelW
        '
        Me.LabelW.AutoSize = True
        Me.LabelW.Location = New System.Drawing.Point(120, 28)
        Me.LabelW.Name = "LabelW"
        Me.LabelW.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(160, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "x"
        '
        'LabelH
        '
        Me.LabelH.AutoSize = True
        Me.LabelH.Location = New System.Drawing.Point(176, 28)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Text = "0"
        '
        'LabelF
        '
        Me.LabelF.AutoSize = True
        Me.LabelF.Location = New System.Drawing.Point(2, 52)
        Me.LabelF.Name = "LabelF"
        Me.LabelF.Text = "Area"
        '
        'LabelWD
        '
        Me.LabelWD.AutoSize = True
        Me.LabelWD.Location = New System.Drawing.Point(120, 52)
        Me.LabelWD.Name = "LabelWD"
        Me.LabelWD.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(160, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "x"
        '
        'LabelHD
        '
        Me.LabelHD.AutoSize = True
        Me.LabelHD.Location = New System.Drawing.Point(176, 52)
        Me.LabelHD.Name = "LabelHD"
        Me.LabelHD.Text = "0"
        '
        'GroupCM
        '
        Me.GroupCM.Controls.Add(Me.ButtonDM)
        Me.GroupCM.Controls.Add(Me.ButtonCM)
        Me.GroupCM.Location = New System.Drawing.Point(10, 446)
        Me.GroupCM.Name = "GroupCM"
        Me.GroupCM.Size = New System.Drawing.Size(420, 60)
        '
        'ButtonCM
        '
        Me.ButtonCM.Location = New System.Drawing.Point(10, 20)
        Me.ButtonCM.Name = "ButtonCM"
        Me.ButtonCM.Size = New System.Drawing.Size(195, 30)
        Me.ButtonCM.Text = "Change image"
        '
        'ButtonDM
        '
        Me.ButtonDM.Location = New System.Drawing.Point(215, 20)
        Me.ButtonDM.Name = "ButtonDM"
        Me.ButtonDM.Size = New System.Drawing.Size(195, 30)
        Me.ButtonDM.Text = "Remove image"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonA)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(680, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(336, 600)
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(3, 40)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(330, 530)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        '
        'ButtonA
        '
        Me.ButtonA.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonA.Location = New System.Drawing.Point(118, 572)
        Me.ButtonA.Name = "ButtonA"
        Me.ButtonA.Size = New System.Drawing.Size(100, 24)
        Me.ButtonA.Text = "Preview"
        '
        'GroupLEGEND
        '
        Me.GroupLEGEND.Controls.Add(Me.LabelL4)
        Me.GroupLEGEND.Controls.Add(Me.LabelL3)
        Me.GroupLEGEND.Controls.Add(Me.LabelL2)
        Me.GroupLEGEND.Controls.Add(Me.LabelL1)
        Me.GroupLEGEND.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupLEGEND.BackColor = System.Drawing.Color.DimGray
        Me.GroupLEGEND.Location = New System.Drawing.Point(680, 630)
        Me.GroupLEGEND.Name = "GroupLEGEND"
        Me.GroupLEGEND.Size = New System.Drawing.Size(336, 62)
        '
        'LabelL1
        '
        Me.LabelL1.AutoSize = True
        Me.LabelL1.ForeColor = System.Drawing.Color.Red
        Me.LabelL1.Location = New System.Drawing.Point(8, 16)
        Me.LabelL1.Name = "LabelL1"
        '
        'LabelL2
        '
        Me.LabelL2.AutoSize = True
        Me.LabelL2.ForeColor = System.Drawing.Color.White
        Me.LabelL2.Location = New System.Drawing.Point(8, 38)
        Me.LabelL2.Name = "LabelL2"
        '
        'LabelL3
        '
        Me.LabelL3.AutoSize = True
        Me.LabelL3.ForeColor = System.Drawing.Color.LightGreen
        Me.LabelL3.Location = New System.Drawing.Point(170, 16)
        Me.LabelL3.Name = "LabelL3"
        '
        'LabelL4
        '
        Me.LabelL4.AutoSize = True
        Me.LabelL4.ForeColor = System.Drawing.Color.Orange
        Me.LabelL4.Location = New System.Drawing.Point(170, 38)
        Me.LabelL4.Name = "LabelL4"
        '
        'PanelAnimation
        '
        Me.PanelAnimation.BackColor = System.Drawing.Color.White
        Me.PanelAnimation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelAnimation.Location = New System.Drawing.Point(412, 300)
        Me.PanelAnimation.Name = "PanelAnimation"
        Me.PanelAnimation.Size = New System.Drawing.Size(200, 100)
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'TimerMain
        '
        Me.TimerMain.Interval = 100
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.Images.AddStrip(New System.Drawing.Bitmap(64, 16))
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Images|*.png;*.jpg;*.jpeg;*.bmp;*.gif|All files|*.*"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.DefaultExt = "tpt"
        Me.OpenFileDialog2.Filter = "Project (*.tpt)|*.tpt"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "tpt"
        Me.SaveFileDialog1.Filter = "Project (*.tpt)|*.tpt"
        '
        'MDIParent1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.PanelAnimation)
        Me.Controls.Add(Me.GroupLEGEND)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PanelLingueR)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MDIParent1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WelroLin"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAnimation.ResumeLayout(False)
        Me.PanelAnimation.PerformLayout()
        Me.GroupLEGEND.ResumeLayout(False)
        Me.GroupLEGEND.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupCM.ResumeLayout(False)
        Me.GroupCM.PerformLayout()
        Me.PanelImage.ResumeLayout(False)
        Me.PanelImage.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.PanelLingue.ResumeLayout(False)
        Me.PanelLingue.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelLingueR.ResumeLayout(False)
        Me.PanelLingueR.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        '
        'Gestori degli eventi
        '
        AddHandler Me.Load, AddressOf Me.MDIParent1_Load
        AddHandler Me.Resize, AddressOf Me.MDIParent1_Resize
        AddHandler Me.FormClosing, AddressOf Me.MDIParent1_FormClosing
        AddHandler Me.TreeView1.BeforeSelect, AddressOf Me.TreeView1_BeforeSelect
        AddHandler Me.PictureBox2.Paint, AddressOf Me.PictureBox2_Paint
        AddHandler Me.PictureBox2.MouseDown, AddressOf Me.PictureBox2_MouseDown
        AddHandler Me.MenuNuovoProgetto.Click, AddressOf Me.MenuNuovoProgetto_Click
        AddHandler Me.MenuApriProgetto.Click, AddressOf Me.MenuApriProgetto_Click
        AddHandler Me.MenuSalva.Click, AddressOf Me.MenuSalva_Click
        AddHandler Me.MenuSalvaConNome.Click, AddressOf Me.SalvaProgettoConNome_Click
        AddHandler Me.MenuInviaUSB.Click, AddressOf Me.MenuInviaUSB_Click
        AddHandler Me.TimerMain.Tick, AddressOf Me.TimerMain_Tick
        AddHandler Me.AboutToolStripMenuItem.Click, AddressOf Me.AboutToolStripMenuItem_Click
        AddHandler Me.ButtonI.Click, AddressOf Me.ButtonI_Click
        AddHandler Me.ButtonM.Click, AddressOf Me.ButtonM_Click
        AddHandler Me.ButtonCM.Click, AddressOf Me.ButtonCM_Click
        AddHandler Me.ButtonDM.Click, AddressOf Me.ButtonDM_Click
        AddHandler Me.LabelLingua.Click, AddressOf Me.LabelLingua_Click
        AddHandler Me.ButtonT1.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT2.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT3.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT4.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT5.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT6.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT7.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT8.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT9.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonT10.Click, AddressOf Me.TastoLINGUA_Click
        AddHandler Me.ButtonR1.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR2.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR3.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR4.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR5.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR6.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR7.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR8.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR9.Click, AddressOf Me.TastoLINGUAR_Click
        AddHandler Me.ButtonR10.Click, AddressOf Me.TastoLINGUAR_Click

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileProgetti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNuovoProgetto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuApriProgetto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSalva As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSalvaConNome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuInviaUSB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lingua As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonT1 As System.Windows.Forms.Button
    Friend WithEvents ButtonT2 As System.Windows.Forms.Button
    Friend WithEvents ButtonT3 As System.Windows.Forms.Button
    Friend WithEvents ButtonT4 As System.Windows.Forms.Button
    Friend WithEvents ButtonT5 As System.Windows.Forms.Button
    Friend WithEvents ButtonT6 As System.Windows.Forms.Button
    Friend WithEvents ButtonT7 As System.Windows.Forms.Button
    Friend WithEvents ButtonT8 As System.Windows.Forms.Button
    Friend WithEvents ButtonT9 As System.Windows.Forms.Button
    Friend WithEvents ButtonT10 As System.Windows.Forms.Button
    Friend WithEvents PanelImage As System.Windows.Forms.Panel
    Friend WithEvents LabelD As System.Windows.Forms.Label
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents LabelF As System.Windows.Forms.Label
    Friend WithEvents LabelWD As System.Windows.Forms.Label
    Friend WithEvents LabelHD As System.Windows.Forms.Label
    Friend WithEvents GroupCM As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonCM As System.Windows.Forms.Button
    Friend WithEvents ButtonDM As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelL2 As System.Windows.Forms.Label
    Friend WithEvents LabelL3 As System.Windows.Forms.Label
    Friend WithEvents PanelAnimation As System.Windows.Forms.Panel
    Friend WithEvents TimerMain As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Public TastoLINGUA As System.Collections.ObjectModel.Collection(Of Button)

End Class
