<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProprTirante
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProprTirante))
        Me.gb_nometirante = New System.Windows.Forms.GroupBox()
        Me.txt_iniezione = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.num_inclinazione = New OmniaIS.CtrNumero()
        Me.num_lunghsig = New OmniaIS.CtrNumero()
        Me.num_lunghlib = New OmniaIS.CtrNumero()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_blocca = New System.Windows.Forms.RadioButton()
        Me.rb_ordinata = New System.Windows.Forms.RadioButton()
        Me.rb_ascissa = New System.Windows.Forms.RadioButton()
        Me.rb_ascordin = New System.Windows.Forms.RadioButton()
        Me.num_ytir = New OmniaIS.CtrNumero()
        Me.num_xtir = New OmniaIS.CtrNumero()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Err_Prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.gb_nometirante.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Err_Prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb_nometirante
        '
        Me.gb_nometirante.Controls.Add(Me.txt_iniezione)
        Me.gb_nometirante.Controls.Add(Me.Label9)
        Me.gb_nometirante.Controls.Add(Me.num_inclinazione)
        Me.gb_nometirante.Controls.Add(Me.num_lunghsig)
        Me.gb_nometirante.Controls.Add(Me.num_lunghlib)
        Me.gb_nometirante.Controls.Add(Me.Label3)
        Me.gb_nometirante.Controls.Add(Me.Label2)
        Me.gb_nometirante.Controls.Add(Me.Label1)
        Me.gb_nometirante.Location = New System.Drawing.Point(17, 12)
        Me.gb_nometirante.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_nometirante.Name = "gb_nometirante"
        Me.gb_nometirante.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_nometirante.Size = New System.Drawing.Size(294, 100)
        Me.gb_nometirante.TabIndex = 0
        Me.gb_nometirante.TabStop = False
        '
        'txt_iniezione
        '
        Me.txt_iniezione.BackColor = System.Drawing.Color.White
        Me.txt_iniezione.Location = New System.Drawing.Point(214, 63)
        Me.txt_iniezione.Name = "txt_iniezione"
        Me.txt_iniezione.ReadOnly = True
        Me.txt_iniezione.Size = New System.Drawing.Size(68, 22)
        Me.txt_iniezione.TabIndex = 79
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(151, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 20)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "Iniezione"
        '
        'num_inclinazione
        '
        Me.num_inclinazione.BackColor = System.Drawing.Color.White
        Me.num_inclinazione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_inclinazione.Location = New System.Drawing.Point(68, 64)
        Me.num_inclinazione.Name = "num_inclinazione"
        Me.num_inclinazione.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_inclinazione.NumReadOnly = True
        Me.num_inclinazione.NumSegnala = OmniaIS.CtrNumero.NumTipoSegnalazione.DoppiaSottolineatura
        Me.num_inclinazione.Size = New System.Drawing.Size(69, 21)
        Me.num_inclinazione.TabIndex = 73
        '
        'num_lunghsig
        '
        Me.num_lunghsig.BackColor = System.Drawing.Color.White
        Me.num_lunghsig.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_lunghsig.Location = New System.Drawing.Point(214, 25)
        Me.num_lunghsig.Name = "num_lunghsig"
        Me.num_lunghsig.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_lunghsig.NumReadOnly = True
        Me.num_lunghsig.NumSegnala = OmniaIS.CtrNumero.NumTipoSegnalazione.DoppiaSottolineatura
        Me.num_lunghsig.Size = New System.Drawing.Size(69, 21)
        Me.num_lunghsig.TabIndex = 72
        '
        'num_lunghlib
        '
        Me.num_lunghlib.BackColor = System.Drawing.Color.White
        Me.num_lunghlib.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_lunghlib.Location = New System.Drawing.Point(68, 25)
        Me.num_lunghlib.Name = "num_lunghlib"
        Me.num_lunghlib.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_lunghlib.NumReadOnly = True
        Me.num_lunghlib.NumSegnala = OmniaIS.CtrNumero.NumTipoSegnalazione.DoppiaSottolineatura
        Me.num_lunghlib.Size = New System.Drawing.Size(69, 21)
        Me.num_lunghlib.TabIndex = 71
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 20)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Inclinaz."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(151, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 20)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Lung. sig."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Lung. lib."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_blocca)
        Me.GroupBox2.Controls.Add(Me.rb_ordinata)
        Me.GroupBox2.Controls.Add(Me.rb_ascissa)
        Me.GroupBox2.Controls.Add(Me.rb_ascordin)
        Me.GroupBox2.Controls.Add(Me.num_ytir)
        Me.GroupBox2.Controls.Add(Me.num_xtir)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 119)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(294, 100)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Posizione tirante"
        '
        'rb_blocca
        '
        Me.rb_blocca.AutoSize = True
        Me.rb_blocca.Location = New System.Drawing.Point(8, 48)
        Me.rb_blocca.Name = "rb_blocca"
        Me.rb_blocca.Size = New System.Drawing.Size(130, 20)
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
        Me.rb_ordinata.Size = New System.Drawing.Size(124, 20)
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
        Me.rb_ascissa.Size = New System.Drawing.Size(123, 20)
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
        Me.rb_ascordin.Size = New System.Drawing.Size(138, 20)
        Me.rb_ascordin.TabIndex = 77
        Me.rb_ascordin.TabStop = True
        Me.rb_ascordin.Text = "Modifica coordinate"
        Me.rb_ascordin.UseVisualStyleBackColor = True
        '
        'num_ytir
        '
        Me.num_ytir.BackColor = System.Drawing.Color.White
        Me.num_ytir.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_ytir.Location = New System.Drawing.Point(214, 21)
        Me.num_ytir.Name = "num_ytir"
        Me.num_ytir.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_ytir.NumSegnala = OmniaIS.CtrNumero.NumTipoSegnalazione.DoppiaSottolineatura
        Me.num_ytir.Size = New System.Drawing.Size(69, 21)
        Me.num_ytir.TabIndex = 76
        '
        'num_xtir
        '
        Me.num_xtir.BackColor = System.Drawing.Color.White
        Me.num_xtir.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_xtir.Location = New System.Drawing.Point(68, 21)
        Me.num_xtir.Name = "num_xtir"
        Me.num_xtir.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_xtir.NumSegnala = OmniaIS.CtrNumero.NumTipoSegnalazione.DoppiaSottolineatura
        Me.num_xtir.Size = New System.Drawing.Size(69, 21)
        Me.num_xtir.TabIndex = 75
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(151, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 20)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "Ordinata"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 20)
        Me.Label5.TabIndex = 73
        Me.Label5.Text = "Ascissa"
        '
        'Err_Prov
        '
        Me.Err_Prov.ContainerControl = Me
        '
        'Annulla
        '
        Me.Annulla.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(210, 228)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(90, 26)
        Me.Annulla.TabIndex = 89
        Me.Annulla.Text = "     Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Conferma.Location = New System.Drawing.Point(25, 228)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(90, 26)
        Me.Conferma.TabIndex = 88
        Me.Conferma.Text = "     Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'ProprTirante
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(329, 274)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gb_nometirante)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProprTirante"
        Me.ShowInTaskbar = False
        Me.Text = "Proprietà tirante"
        Me.gb_nometirante.ResumeLayout(False)
        Me.gb_nometirante.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Err_Prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_nometirante As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents num_inclinazione As OmniaIS.CtrNumero
    Friend WithEvents num_lunghsig As OmniaIS.CtrNumero
    Friend WithEvents num_lunghlib As OmniaIS.CtrNumero
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents num_ytir As OmniaIS.CtrNumero
    Friend WithEvents num_xtir As OmniaIS.CtrNumero
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_iniezione As System.Windows.Forms.TextBox
    Friend WithEvents rb_ordinata As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ascissa As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ascordin As System.Windows.Forms.RadioButton
    Friend WithEvents Err_Prov As System.Windows.Forms.ErrorProvider
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents rb_blocca As System.Windows.Forms.RadioButton
End Class
