<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProprCarico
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
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProprCarico))
    Me.Annulla = New System.Windows.Forms.Button
    Me.Conferma = New System.Windows.Forms.Button
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.rb_blocca = New System.Windows.Forms.RadioButton
    Me.rb_ordinata = New System.Windows.Forms.RadioButton
    Me.rb_ascissa = New System.Windows.Forms.RadioButton
    Me.rb_ascordin = New System.Windows.Forms.RadioButton
    Me.num_ycar = New OmniaIS.CtrNumero
    Me.num_xcar = New OmniaIS.CtrNumero
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.gb_nomecarico = New System.Windows.Forms.GroupBox
    Me.txt_direzione = New System.Windows.Forms.TextBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.txt_durata = New System.Windows.Forms.TextBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.txt_tipologia = New System.Windows.Forms.TextBox
    Me.Label9 = New System.Windows.Forms.Label
    Me.num_inclinazione = New OmniaIS.CtrNumero
    Me.Label3 = New System.Windows.Forms.Label
    Me.Err_Prov = New System.Windows.Forms.ErrorProvider(Me.components)
    Me.GroupBox2.SuspendLayout()
    Me.gb_nomecarico.SuspendLayout()
    CType(Me.Err_Prov, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Annulla
    '
    Me.Annulla.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Annulla.BackColor = System.Drawing.SystemColors.Control
    Me.Annulla.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
    Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Annulla.Location = New System.Drawing.Point(199, 231)
    Me.Annulla.Name = "Annulla"
    Me.Annulla.Size = New System.Drawing.Size(100, 26)
    Me.Annulla.TabIndex = 93
    Me.Annulla.Text = "    Annulla"
    Me.Annulla.UseVisualStyleBackColor = False
    '
    'Conferma
    '
    Me.Conferma.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Conferma.BackColor = System.Drawing.SystemColors.Control
    Me.Conferma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
    Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.Conferma.Location = New System.Drawing.Point(24, 231)
    Me.Conferma.Name = "Conferma"
    Me.Conferma.Size = New System.Drawing.Size(100, 26)
    Me.Conferma.TabIndex = 92
    Me.Conferma.Text = "    Conferma"
    Me.Conferma.UseVisualStyleBackColor = False
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.rb_blocca)
    Me.GroupBox2.Controls.Add(Me.rb_ordinata)
    Me.GroupBox2.Controls.Add(Me.rb_ascissa)
    Me.GroupBox2.Controls.Add(Me.rb_ascordin)
    Me.GroupBox2.Controls.Add(Me.num_ycar)
    Me.GroupBox2.Controls.Add(Me.num_xcar)
    Me.GroupBox2.Controls.Add(Me.Label4)
    Me.GroupBox2.Controls.Add(Me.Label5)
    Me.GroupBox2.Location = New System.Drawing.Point(16, 122)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(294, 100)
    Me.GroupBox2.TabIndex = 91
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Posizione carico"
    '
    'rb_blocca
    '
    Me.rb_blocca.AutoSize = True
    Me.rb_blocca.Location = New System.Drawing.Point(8, 48)
    Me.rb_blocca.Name = "rb_blocca"
    Me.rb_blocca.Size = New System.Drawing.Size(123, 19)
    Me.rb_blocca.TabIndex = 80
    Me.rb_blocca.TabStop = True
    Me.rb_blocca.Text = "Blocca coordinate"
    Me.rb_blocca.UseVisualStyleBackColor = True
    '
    'rb_ordinata
    '
    Me.rb_ordinata.AutoSize = True
    Me.rb_ordinata.Location = New System.Drawing.Point(154, 74)
    Me.rb_ordinata.Name = "rb_ordinata"
    Me.rb_ordinata.Size = New System.Drawing.Size(118, 19)
    Me.rb_ordinata.TabIndex = 79
    Me.rb_ordinata.TabStop = True
    Me.rb_ordinata.Text = "Modifica ordinata"
    Me.rb_ordinata.UseVisualStyleBackColor = True
    '
    'rb_ascissa
    '
    Me.rb_ascissa.AutoSize = True
    Me.rb_ascissa.Location = New System.Drawing.Point(8, 74)
    Me.rb_ascissa.Name = "rb_ascissa"
    Me.rb_ascissa.Size = New System.Drawing.Size(117, 19)
    Me.rb_ascissa.TabIndex = 78
    Me.rb_ascissa.TabStop = True
    Me.rb_ascissa.Text = "Modifica ascissa"
    Me.rb_ascissa.UseVisualStyleBackColor = True
    '
    'rb_ascordin
    '
    Me.rb_ascordin.AutoSize = True
    Me.rb_ascordin.Location = New System.Drawing.Point(154, 48)
    Me.rb_ascordin.Name = "rb_ascordin"
    Me.rb_ascordin.Size = New System.Drawing.Size(131, 19)
    Me.rb_ascordin.TabIndex = 77
    Me.rb_ascordin.TabStop = True
    Me.rb_ascordin.Text = "Modifica coordinate"
    Me.rb_ascordin.UseVisualStyleBackColor = True
    '
    'num_ycar
    '
    Me.num_ycar.BackColor = System.Drawing.Color.White
    Me.num_ycar.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.num_ycar.Location = New System.Drawing.Point(214, 21)
    Me.num_ycar.Name = "num_ycar"
    Me.num_ycar.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0)
    Me.num_ycar.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
    Me.num_ycar.Size = New System.Drawing.Size(69, 21)
    Me.num_ycar.TabIndex = 76
    '
    'num_xcar
    '
    Me.num_xcar.BackColor = System.Drawing.Color.White
    Me.num_xcar.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.num_xcar.Location = New System.Drawing.Point(68, 21)
    Me.num_xcar.Name = "num_xcar"
    Me.num_xcar.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0)
    Me.num_xcar.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
    Me.num_xcar.Size = New System.Drawing.Size(69, 21)
    Me.num_xcar.TabIndex = 75
    '
    'Label4
    '
    Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(153, 21)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(65, 20)
    Me.Label4.TabIndex = 74
    Me.Label4.Text = "y iniziale"
    '
    'Label5
    '
    Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.Location = New System.Drawing.Point(5, 21)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(66, 20)
    Me.Label5.TabIndex = 73
    Me.Label5.Text = "x iniziale"
    '
    'gb_nomecarico
    '
    Me.gb_nomecarico.Controls.Add(Me.txt_direzione)
    Me.gb_nomecarico.Controls.Add(Me.Label2)
    Me.gb_nomecarico.Controls.Add(Me.txt_durata)
    Me.gb_nomecarico.Controls.Add(Me.Label1)
    Me.gb_nomecarico.Controls.Add(Me.txt_tipologia)
    Me.gb_nomecarico.Controls.Add(Me.Label9)
    Me.gb_nomecarico.Controls.Add(Me.num_inclinazione)
    Me.gb_nomecarico.Controls.Add(Me.Label3)
    Me.gb_nomecarico.Location = New System.Drawing.Point(16, 15)
    Me.gb_nomecarico.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.gb_nomecarico.Name = "gb_nomecarico"
    Me.gb_nomecarico.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.gb_nomecarico.Size = New System.Drawing.Size(294, 100)
    Me.gb_nomecarico.TabIndex = 90
    Me.gb_nomecarico.TabStop = False
    '
    'txt_direzione
    '
    Me.txt_direzione.BackColor = System.Drawing.Color.White
    Me.txt_direzione.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_direzione.Location = New System.Drawing.Point(69, 64)
    Me.txt_direzione.Name = "txt_direzione"
    Me.txt_direzione.ReadOnly = True
    Me.txt_direzione.Size = New System.Drawing.Size(68, 20)
    Me.txt_direzione.TabIndex = 83
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(6, 66)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(65, 20)
    Me.Label2.TabIndex = 82
    Me.Label2.Text = "Direzione"
    '
    'txt_durata
    '
    Me.txt_durata.BackColor = System.Drawing.Color.White
    Me.txt_durata.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_durata.Location = New System.Drawing.Point(214, 26)
    Me.txt_durata.Name = "txt_durata"
    Me.txt_durata.ReadOnly = True
    Me.txt_durata.Size = New System.Drawing.Size(68, 20)
    Me.txt_durata.TabIndex = 81
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(153, 28)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(65, 20)
    Me.Label1.TabIndex = 80
    Me.Label1.Text = "Durata"
    '
    'txt_tipologia
    '
    Me.txt_tipologia.BackColor = System.Drawing.Color.White
    Me.txt_tipologia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_tipologia.Location = New System.Drawing.Point(69, 25)
    Me.txt_tipologia.Name = "txt_tipologia"
    Me.txt_tipologia.ReadOnly = True
    Me.txt_tipologia.Size = New System.Drawing.Size(68, 20)
    Me.txt_tipologia.TabIndex = 79
    '
    'Label9
    '
    Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label9.Location = New System.Drawing.Point(6, 28)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(65, 20)
    Me.Label9.TabIndex = 78
    Me.Label9.Text = "Tipologia"
    '
    'num_inclinazione
    '
    Me.num_inclinazione.BackColor = System.Drawing.Color.White
    Me.num_inclinazione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.num_inclinazione.Location = New System.Drawing.Point(214, 64)
    Me.num_inclinazione.Name = "num_inclinazione"
    Me.num_inclinazione.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0)
    Me.num_inclinazione.NumReadOnly = True
    Me.num_inclinazione.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
    Me.num_inclinazione.Size = New System.Drawing.Size(69, 21)
    Me.num_inclinazione.TabIndex = 73
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(153, 66)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(63, 20)
    Me.Label3.TabIndex = 66
    Me.Label3.Text = "Inclinaz."
    '
    'Err_Prov
    '
    Me.Err_Prov.ContainerControl = Me
    '
    'ProprCarico
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(327, 272)
    Me.Controls.Add(Me.Annulla)
    Me.Controls.Add(Me.Conferma)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.gb_nomecarico)
    Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ProprCarico"
    Me.ShowInTaskbar = False
    Me.Text = "Proprietà carico"
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.gb_nomecarico.ResumeLayout(False)
    Me.gb_nomecarico.PerformLayout()
    CType(Me.Err_Prov, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Annulla As System.Windows.Forms.Button
  Friend WithEvents Conferma As System.Windows.Forms.Button
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents rb_blocca As System.Windows.Forms.RadioButton
  Friend WithEvents rb_ordinata As System.Windows.Forms.RadioButton
  Friend WithEvents rb_ascissa As System.Windows.Forms.RadioButton
  Friend WithEvents rb_ascordin As System.Windows.Forms.RadioButton
  Friend WithEvents num_ycar As OmniaIS.CtrNumero
  Friend WithEvents num_xcar As OmniaIS.CtrNumero
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents gb_nomecarico As System.Windows.Forms.GroupBox
  Friend WithEvents txt_tipologia As System.Windows.Forms.TextBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents num_inclinazione As OmniaIS.CtrNumero
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents txt_direzione As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txt_durata As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Err_Prov As System.Windows.Forms.ErrorProvider
End Class
