<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InserimentoStrati
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InserimentoStrati))
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.RB_ImpDxf = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RB_InsCoord = New System.Windows.Forms.RadioButton()
        Me.RB_Disegna = New System.Windows.Forms.RadioButton()
        Me.Err_prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Suggerimento = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.EliminaTutti = New System.Windows.Forms.Button()
        Me.CB_ImpDxfOrigine = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(159, 248)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(90, 26)
        Me.Annulla.TabIndex = 43
        Me.Annulla.Text = "     Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Conferma.Location = New System.Drawing.Point(18, 248)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(90, 26)
        Me.Conferma.TabIndex = 42
        Me.Conferma.Text = "     Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CB_ImpDxfOrigine)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.RB_ImpDxf)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.RB_InsCoord)
        Me.GroupBox1.Controls.Add(Me.RB_Disegna)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(26, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(231, 153)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Stratigrafia"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(176, 100)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox4.TabIndex = 14
        Me.PictureBox4.TabStop = False
        '
        'RB_ImpDxf
        '
        Me.RB_ImpDxf.AutoSize = True
        Me.RB_ImpDxf.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_ImpDxf.Location = New System.Drawing.Point(28, 99)
        Me.RB_ImpDxf.Name = "RB_ImpDxf"
        Me.RB_ImpDxf.Size = New System.Drawing.Size(112, 20)
        Me.RB_ImpDxf.TabIndex = 13
        Me.RB_ImpDxf.Text = "Importa da .dxf"
        Me.ToolTip1.SetToolTip(Me.RB_ImpDxf, resources.GetString("RB_ImpDxf.ToolTip"))
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(176, 63)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox2.TabIndex = 11
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(176, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'RB_InsCoord
        '
        Me.RB_InsCoord.AutoSize = True
        Me.RB_InsCoord.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_InsCoord.Location = New System.Drawing.Point(28, 25)
        Me.RB_InsCoord.Name = "RB_InsCoord"
        Me.RB_InsCoord.Size = New System.Drawing.Size(138, 20)
        Me.RB_InsCoord.TabIndex = 7
        Me.RB_InsCoord.Text = "Inserisci coordinate"
        Me.ToolTip1.SetToolTip(Me.RB_InsCoord, "Si riportano su una tabellina" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "le coordinate in funzione di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "x e y.")
        '
        'RB_Disegna
        '
        Me.RB_Disegna.AutoSize = True
        Me.RB_Disegna.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Disegna.Location = New System.Drawing.Point(28, 62)
        Me.RB_Disegna.Name = "RB_Disegna"
        Me.RB_Disegna.Size = New System.Drawing.Size(73, 20)
        Me.RB_Disegna.TabIndex = 6
        Me.RB_Disegna.Text = "Disegna"
        Me.ToolTip1.SetToolTip(Me.RB_Disegna, "Di qui si attiva il pulsante" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Polilinea per disegnare il pendio.")
        '
        'Err_prov
        '
        Me.Err_prov.ContainerControl = Me
        '
        'Suggerimento
        '
        Me.Suggerimento.BackColor = System.Drawing.SystemColors.Control
        Me.Suggerimento.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Suggerimento.Image = CType(resources.GetObject("Suggerimento.Image"), System.Drawing.Image)
        Me.Suggerimento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Suggerimento.Location = New System.Drawing.Point(54, 182)
        Me.Suggerimento.Name = "Suggerimento"
        Me.Suggerimento.Size = New System.Drawing.Size(160, 26)
        Me.Suggerimento.TabIndex = 45
        Me.Suggerimento.Text = "    Suggerimento ins. strati"
        Me.Suggerimento.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'EliminaTutti
        '
        Me.EliminaTutti.BackColor = System.Drawing.SystemColors.Control
        Me.EliminaTutti.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EliminaTutti.Image = CType(resources.GetObject("EliminaTutti.Image"), System.Drawing.Image)
        Me.EliminaTutti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EliminaTutti.Location = New System.Drawing.Point(54, 214)
        Me.EliminaTutti.Name = "EliminaTutti"
        Me.EliminaTutti.Size = New System.Drawing.Size(160, 26)
        Me.EliminaTutti.TabIndex = 46
        Me.EliminaTutti.Text = "    Elimina tutti gli strati"
        Me.EliminaTutti.UseVisualStyleBackColor = False
        '
        'CB_ImpDxfOrigine
        '
        Me.CB_ImpDxfOrigine.AutoSize = True
        Me.CB_ImpDxfOrigine.Checked = True
        Me.CB_ImpDxfOrigine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_ImpDxfOrigine.Location = New System.Drawing.Point(46, 127)
        Me.CB_ImpDxfOrigine.Name = "CB_ImpDxfOrigine"
        Me.CB_ImpDxfOrigine.Size = New System.Drawing.Size(148, 20)
        Me.CB_ImpDxfOrigine.TabIndex = 15
        Me.CB_ImpDxfOrigine.Text = "Trasla origine in (0,0)"
        Me.CB_ImpDxfOrigine.UseVisualStyleBackColor = True
        '
        'InserimentoStrati
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(286, 286)
        Me.Controls.Add(Me.EliminaTutti)
        Me.Controls.Add(Me.Suggerimento)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InserimentoStrati"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserimento strati"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_InsCoord As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Disegna As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Suggerimento As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents RB_ImpDxf As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents EliminaTutti As System.Windows.Forms.Button
    Friend WithEvents CB_ImpDxfOrigine As System.Windows.Forms.CheckBox
    Friend WithEvents Err_prov As System.Windows.Forms.ErrorProvider
End Class
