<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NormeItaliane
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NormeItaliane))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_coefstagl = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_coeftirante = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rb_alto = New System.Windows.Forms.RadioButton()
        Me.rb_basso = New System.Windows.Forms.RadioButton()
        Me.rb_verticale = New System.Windows.Forms.RadioButton()
        Me.rb_orizzontale = New System.Windows.Forms.RadioButton()
        Me.rb_nosisma = New System.Windows.Forms.RadioButton()
        Me.rb_sisma = New System.Windows.Forms.RadioButton()
        Me.cb_s = New System.Windows.Forms.ComboBox()
        Me.lb_s = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Err_prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_coefterrinf = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_coefpallat = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txt_coefpallat)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_coefterrinf)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txt_coefstagl)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txt_coeftirante)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(15, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 186)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "D.M. 1988"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(41, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(135, 16)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Coeff. stabilità globale"
        '
        'txt_coefstagl
        '
        Me.txt_coefstagl.BackColor = System.Drawing.Color.White
        Me.txt_coefstagl.Location = New System.Drawing.Point(252, 67)
        Me.txt_coefstagl.Name = "txt_coefstagl"
        Me.txt_coefstagl.Size = New System.Drawing.Size(55, 22)
        Me.txt_coefstagl.TabIndex = 42
        Me.txt_coefstagl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(41, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 16)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Coeff. sfilamento tirante"
        '
        'txt_coeftirante
        '
        Me.txt_coeftirante.BackColor = System.Drawing.Color.White
        Me.txt_coeftirante.Location = New System.Drawing.Point(252, 95)
        Me.txt_coeftirante.Name = "txt_coeftirante"
        Me.txt_coeftirante.Size = New System.Drawing.Size(55, 22)
        Me.txt_coeftirante.TabIndex = 40
        Me.txt_coeftirante.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(338, 16)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "sono eseguite rispetto ai coefficienti di sicurezza indicati."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(319, 16)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Metodo D.M. LL PP 11 Marzo 1988 per cui le verifiche"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.rb_nosisma)
        Me.GroupBox2.Controls.Add(Me.rb_sisma)
        Me.GroupBox2.Controls.Add(Me.cb_s)
        Me.GroupBox2.Controls.Add(Me.lb_s)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(15, 202)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(367, 220)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "D.M. 1996"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.rb_verticale)
        Me.Panel1.Controls.Add(Me.rb_orizzontale)
        Me.Panel1.Location = New System.Drawing.Point(7, 127)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(352, 87)
        Me.Panel1.TabIndex = 41
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rb_alto)
        Me.Panel2.Controls.Add(Me.rb_basso)
        Me.Panel2.Location = New System.Drawing.Point(27, 54)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(281, 26)
        Me.Panel2.TabIndex = 43
        '
        'rb_alto
        '
        Me.rb_alto.AutoSize = True
        Me.rb_alto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_alto.Location = New System.Drawing.Point(0, 3)
        Me.rb_alto.Name = "rb_alto"
        Me.rb_alto.Size = New System.Drawing.Size(95, 20)
        Me.rb_alto.TabIndex = 5
        Me.rb_alto.TabStop = True
        Me.rb_alto.Text = "Kv in alto (-)"
        Me.rb_alto.UseVisualStyleBackColor = True
        '
        'rb_basso
        '
        Me.rb_basso.AutoSize = True
        Me.rb_basso.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_basso.Location = New System.Drawing.Point(165, 3)
        Me.rb_basso.Name = "rb_basso"
        Me.rb_basso.Size = New System.Drawing.Size(113, 20)
        Me.rb_basso.TabIndex = 4
        Me.rb_basso.TabStop = True
        Me.rb_basso.Text = "Kv in basso (+)"
        Me.rb_basso.UseVisualStyleBackColor = True
        '
        'rb_verticale
        '
        Me.rb_verticale.AutoSize = True
        Me.rb_verticale.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_verticale.Location = New System.Drawing.Point(9, 29)
        Me.rb_verticale.Name = "rb_verticale"
        Me.rb_verticale.Size = New System.Drawing.Size(234, 20)
        Me.rb_verticale.TabIndex = 42
        Me.rb_verticale.TabStop = True
        Me.rb_verticale.Text = "Sisma in orizzonatale ed in verticale"
        Me.rb_verticale.UseVisualStyleBackColor = True
        '
        'rb_orizzontale
        '
        Me.rb_orizzontale.AutoSize = True
        Me.rb_orizzontale.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_orizzontale.Location = New System.Drawing.Point(9, 3)
        Me.rb_orizzontale.Name = "rb_orizzontale"
        Me.rb_orizzontale.Size = New System.Drawing.Size(172, 20)
        Me.rb_orizzontale.TabIndex = 41
        Me.rb_orizzontale.TabStop = True
        Me.rb_orizzontale.Text = "Sisma solo in orizzontale"
        Me.rb_orizzontale.UseVisualStyleBackColor = True
        '
        'rb_nosisma
        '
        Me.rb_nosisma.AutoSize = True
        Me.rb_nosisma.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_nosisma.Location = New System.Drawing.Point(209, 65)
        Me.rb_nosisma.Name = "rb_nosisma"
        Me.rb_nosisma.Size = New System.Drawing.Size(128, 20)
        Me.rb_nosisma.TabIndex = 40
        Me.rb_nosisma.TabStop = True
        Me.rb_nosisma.Text = "Zona non sismica"
        Me.rb_nosisma.UseVisualStyleBackColor = True
        '
        'rb_sisma
        '
        Me.rb_sisma.AutoSize = True
        Me.rb_sisma.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_sisma.Location = New System.Drawing.Point(9, 65)
        Me.rb_sisma.Name = "rb_sisma"
        Me.rb_sisma.Size = New System.Drawing.Size(103, 20)
        Me.rb_sisma.TabIndex = 39
        Me.rb_sisma.TabStop = True
        Me.rb_sisma.Text = "Zona sismica"
        Me.rb_sisma.UseVisualStyleBackColor = True
        '
        'cb_s
        '
        Me.cb_s.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_s.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_s.FormattingEnabled = True
        Me.cb_s.Location = New System.Drawing.Point(138, 95)
        Me.cb_s.Name = "cb_s"
        Me.cb_s.Size = New System.Drawing.Size(56, 24)
        Me.cb_s.TabIndex = 38
        '
        'lb_s
        '
        Me.lb_s.AutoSize = True
        Me.lb_s.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_s.Location = New System.Drawing.Point(6, 98)
        Me.lb_s.Name = "lb_s"
        Me.lb_s.Size = New System.Drawing.Size(126, 16)
        Me.lb_s.TabIndex = 36
        Me.lb_s.Text = "Grado di sismicità S"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(215, 16)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "mediante analisi statica di strutture."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(315, 16)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Gli effetti sismici sono valutati in modo convenzionale"
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(200, 432)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 93
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Conferma.Location = New System.Drawing.Point(74, 432)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(100, 26)
        Me.Conferma.TabIndex = 92
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Err_prov
        '
        Me.Err_prov.ContainerControl = Me
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(41, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 16)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Coeff. sfilamento terra rinforzata"
        '
        'txt_coefterrinf
        '
        Me.txt_coefterrinf.BackColor = System.Drawing.Color.White
        Me.txt_coefterrinf.Location = New System.Drawing.Point(252, 123)
        Me.txt_coefterrinf.Name = "txt_coefterrinf"
        Me.txt_coefterrinf.Size = New System.Drawing.Size(55, 22)
        Me.txt_coefterrinf.TabIndex = 44
        Me.txt_coefterrinf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(41, 154)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 16)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Coeff. resistenza laterale palo"
        '
        'txt_coefpallat
        '
        Me.txt_coefpallat.BackColor = System.Drawing.Color.White
        Me.txt_coefpallat.Location = New System.Drawing.Point(252, 151)
        Me.txt_coefpallat.Name = "txt_coefpallat"
        Me.txt_coefpallat.Size = New System.Drawing.Size(55, 22)
        Me.txt_coefpallat.TabIndex = 46
        Me.txt_coefpallat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NormeItaliane
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(394, 471)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NormeItaliane"
        Me.ShowInTaskbar = False
        Me.Text = "Norme Italiane"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lb_s As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents cb_s As System.Windows.Forms.ComboBox
    Friend WithEvents rb_nosisma As System.Windows.Forms.RadioButton
    Friend WithEvents rb_sisma As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_coeftirante As System.Windows.Forms.TextBox
    Friend WithEvents Err_prov As System.Windows.Forms.ErrorProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rb_verticale As System.Windows.Forms.RadioButton
    Friend WithEvents rb_orizzontale As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rb_alto As System.Windows.Forms.RadioButton
    Friend WithEvents rb_basso As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_coefstagl As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_coefpallat As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_coefterrinf As System.Windows.Forms.TextBox
End Class
