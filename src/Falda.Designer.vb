<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Falda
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

    Friend WithEvents bt_elipunto As System.Windows.Forms.Button
    Friend WithEvents bt_aggpunto As System.Windows.Forms.Button
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents gb_inserimento As System.Windows.Forms.GroupBox
    Friend WithEvents rb_inscoord As System.Windows.Forms.RadioButton
    Friend WithEvents rb_disegna As System.Windows.Forms.RadioButton
    Friend WithEvents gri_falda As OmniaIS.CtrGriStringhe
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents rb_ImpCoord As System.Windows.Forms.RadioButton
    Friend WithEvents Err_prov As System.Windows.Forms.ErrorProvider
    Friend WithEvents Incolla As System.Windows.Forms.Button
    Friend WithEvents EliminaFalda As System.Windows.Forms.Button
    Friend WithEvents Attiva As System.Windows.Forms.Button


    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Falda))
        Me.bt_elipunto = New System.Windows.Forms.Button()
        Me.bt_aggpunto = New System.Windows.Forms.Button()
        Me.gri_falda = New OmniaIS.CtrGriStringhe()
        Me.gb_inserimento = New System.Windows.Forms.GroupBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.rb_ImpCoord = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.rb_inscoord = New System.Windows.Forms.RadioButton()
        Me.rb_disegna = New System.Windows.Forms.RadioButton()
        Me.Attiva = New System.Windows.Forms.Button()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Err_prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Incolla = New System.Windows.Forms.Button()
        Me.EliminaFalda = New System.Windows.Forms.Button()
        Me.gb_inserimento.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bt_elipunto
        '
        Me.bt_elipunto.BackColor = System.Drawing.Color.Salmon
        Me.bt_elipunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_elipunto.Location = New System.Drawing.Point(60, 230)
        Me.bt_elipunto.Name = "bt_elipunto"
        Me.bt_elipunto.Size = New System.Drawing.Size(30, 24)
        Me.bt_elipunto.TabIndex = 102
        Me.bt_elipunto.Text = "E"
        Me.bt_elipunto.UseVisualStyleBackColor = False
        '
        'bt_aggpunto
        '
        Me.bt_aggpunto.BackColor = System.Drawing.Color.PaleGreen
        Me.bt_aggpunto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aggpunto.Location = New System.Drawing.Point(30, 230)
        Me.bt_aggpunto.Name = "bt_aggpunto"
        Me.bt_aggpunto.Size = New System.Drawing.Size(30, 24)
        Me.bt_aggpunto.TabIndex = 101
        Me.bt_aggpunto.Text = "A"
        Me.bt_aggpunto.UseVisualStyleBackColor = False
        '
        'gri_falda
        '
        Me.gri_falda.AutoScroll = True
        Me.gri_falda.AutoScrollMinSize = New System.Drawing.Size(41, 21)
        Me.gri_falda.BackColor = System.Drawing.SystemColors.Window
        Me.gri_falda.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gri_falda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gri_falda.GriBloccaIntestazione = True
        Me.gri_falda.GriSelezioneMultipla = True
        Me.gri_falda.Location = New System.Drawing.Point(30, 230)
        Me.gri_falda.Name = "gri_falda"
        Me.gri_falda.Size = New System.Drawing.Size(220, 144)
        Me.gri_falda.TabIndex = 100
        '
        'gb_inserimento
        '
        Me.gb_inserimento.Controls.Add(Me.PictureBox3)
        Me.gb_inserimento.Controls.Add(Me.rb_ImpCoord)
        Me.gb_inserimento.Controls.Add(Me.PictureBox2)
        Me.gb_inserimento.Controls.Add(Me.PictureBox1)
        Me.gb_inserimento.Controls.Add(Me.rb_inscoord)
        Me.gb_inserimento.Controls.Add(Me.rb_disegna)
        Me.gb_inserimento.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_inserimento.Location = New System.Drawing.Point(30, 27)
        Me.gb_inserimento.Name = "gb_inserimento"
        Me.gb_inserimento.Size = New System.Drawing.Size(220, 151)
        Me.gb_inserimento.TabIndex = 103
        Me.gb_inserimento.TabStop = False
        Me.gb_inserimento.Text = "Inserimento falda"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(169, 106)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox3.TabIndex = 16
        Me.PictureBox3.TabStop = False
        '
        'rb_ImpCoord
        '
        Me.rb_ImpCoord.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_ImpCoord.Location = New System.Drawing.Point(27, 105)
        Me.rb_ImpCoord.Name = "rb_ImpCoord"
        Me.rb_ImpCoord.Size = New System.Drawing.Size(136, 24)
        Me.rb_ImpCoord.TabIndex = 13
        Me.rb_ImpCoord.Text = "Importa coordinate"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(169, 65)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(169, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'rb_inscoord
        '
        Me.rb_inscoord.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_inscoord.Location = New System.Drawing.Point(30, 25)
        Me.rb_inscoord.Name = "rb_inscoord"
        Me.rb_inscoord.Size = New System.Drawing.Size(150, 24)
        Me.rb_inscoord.TabIndex = 9
        Me.rb_inscoord.Text = "Inserisci coordinate"
        '
        'rb_disegna
        '
        Me.rb_disegna.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_disegna.Location = New System.Drawing.Point(27, 65)
        Me.rb_disegna.Name = "rb_disegna"
        Me.rb_disegna.Size = New System.Drawing.Size(87, 24)
        Me.rb_disegna.TabIndex = 8
        Me.rb_disegna.Text = "Disegna"
        '
        'Attiva
        '
        Me.Attiva.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Attiva.BackColor = System.Drawing.SystemColors.Control
        Me.Attiva.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Attiva.Image = CType(resources.GetObject("Attiva.Image"), System.Drawing.Image)
        Me.Attiva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Attiva.Location = New System.Drawing.Point(27, 200)
        Me.Attiva.Name = "Attiva"
        Me.Attiva.Size = New System.Drawing.Size(90, 24)
        Me.Attiva.TabIndex = 105
        Me.Attiva.Text = "    Attiva"
        Me.Attiva.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(162, 444)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(90, 26)
        Me.Annulla.TabIndex = 105
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Conferma.Location = New System.Drawing.Point(27, 444)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(90, 26)
        Me.Conferma.TabIndex = 104
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Err_prov
        '
        Me.Err_prov.ContainerControl = Me
        '
        'Incolla
        '
        Me.Incolla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Incolla.BackColor = System.Drawing.SystemColors.Control
        Me.Incolla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Incolla.Image = CType(resources.GetObject("Incolla.Image"), System.Drawing.Image)
        Me.Incolla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Incolla.Location = New System.Drawing.Point(123, 198)
        Me.Incolla.Name = "Incolla"
        Me.Incolla.Size = New System.Drawing.Size(130, 26)
        Me.Incolla.TabIndex = 107
        Me.Incolla.Text = "    Incolla da Excel"
        Me.Incolla.UseVisualStyleBackColor = False
        '
        'EliminaFalda
        '
        Me.EliminaFalda.BackColor = System.Drawing.SystemColors.Control
        Me.EliminaFalda.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EliminaFalda.Image = CType(resources.GetObject("EliminaFalda.Image"), System.Drawing.Image)
        Me.EliminaFalda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EliminaFalda.Location = New System.Drawing.Point(60, 412)
        Me.EliminaFalda.Name = "EliminaFalda"
        Me.EliminaFalda.Size = New System.Drawing.Size(160, 26)
        Me.EliminaFalda.TabIndex = 108
        Me.EliminaFalda.Text = "    Elimina la falda"
        Me.EliminaFalda.UseVisualStyleBackColor = False
        '
        'Falda
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(280, 487)
        Me.Controls.Add(Me.EliminaFalda)
        Me.Controls.Add(Me.Incolla)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.gb_inserimento)
        Me.Controls.Add(Me.bt_elipunto)
        Me.Controls.Add(Me.bt_aggpunto)
        Me.Controls.Add(Me.gri_falda)
        Me.Controls.Add(Me.Attiva)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Falda"
        Me.ShowInTaskbar = False
        Me.Text = "Falda"
        Me.gb_inserimento.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
