<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnalisiGenerali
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnalisiGenerali))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.num_supminav = New OmniaIS.CtrNumero
        Me.cb_supminh = New System.Windows.Forms.CheckBox
        Me.cb_supmina = New System.Windows.Forms.CheckBox
        Me.num_supminhv = New OmniaIS.CtrNumero
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.ImpSuperficie = New System.Windows.Forms.Button
        Me.cb_SupCirc = New System.Windows.Forms.ComboBox
        Me.rb_generica = New System.Windows.Forms.RadioButton
        Me.rb_circolare = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.num_lstrisce = New OmniaIS.CtrNumero
        Me.rb_lstrisce = New System.Windows.Forms.RadioButton
        Me.rb_nstrisce = New System.Windows.Forms.RadioButton
        Me.txt_nstrisce = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txt_supgen = New System.Windows.Forms.TextBox
        Me.cb_maksum = New System.Windows.Forms.CheckBox
        Me.cb_bell = New System.Windows.Forms.CheckBox
        Me.cb_sarma = New System.Windows.Forms.CheckBox
        Me.cb_spencer = New System.Windows.Forms.CheckBox
        Me.cb_morgpric = New System.Windows.Forms.CheckBox
        Me.cb_janbucomp = New System.Windows.Forms.CheckBox
        Me.cb_janbusem = New System.Windows.Forms.CheckBox
        Me.cb_bishop = New System.Windows.Forms.CheckBox
        Me.cb_fellenius = New System.Windows.Forms.CheckBox
        Me.tb_metodi = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.cb_elim_supgra = New System.Windows.Forms.CheckBox
        Me.cb_elim_supmur = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txt_niteraz = New System.Windows.Forms.TextBox
        Me.txt_toller = New System.Windows.Forms.TextBox
        Me.rb_niteraz = New System.Windows.Forms.RadioButton
        Me.rb_toller = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cb_carichi = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.cb_sisma = New System.Windows.Forms.CheckBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.cb_gradoni = New System.Windows.Forms.CheckBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.cb_rinterri = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cb_falda = New System.Windows.Forms.CheckBox
        Me.cb_interventi = New System.Windows.Forms.CheckBox
        Me.Annulla = New System.Windows.Forms.Button
        Me.Conferma = New System.Windows.Forms.Button
        Me.Err = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Err, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(21, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(310, 355)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(302, 327)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Superf. rottura"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.num_supminav)
        Me.GroupBox6.Controls.Add(Me.cb_supminh)
        Me.GroupBox6.Controls.Add(Me.cb_supmina)
        Me.GroupBox6.Controls.Add(Me.num_supminhv)
        Me.GroupBox6.Location = New System.Drawing.Point(14, 169)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(274, 74)
        Me.GroupBox6.TabIndex = 93
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Impostazioni superfici"
        '
        'num_supminav
        '
        Me.num_supminav.BackColor = System.Drawing.SystemColors.Control
        Me.num_supminav.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_supminav.Location = New System.Drawing.Point(174, 18)
        Me.num_supminav.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_supminav.Name = "num_supminav"
        Me.num_supminav.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(3, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_supminav.NumIndiceUnita = 1
        Me.num_supminav.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_supminav.Size = New System.Drawing.Size(72, 22)
        Me.num_supminav.TabIndex = 87
        '
        'cb_supminh
        '
        Me.cb_supminh.AutoSize = True
        Me.cb_supminh.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_supminh.Location = New System.Drawing.Point(33, 48)
        Me.cb_supminh.Name = "cb_supminh"
        Me.cb_supminh.Size = New System.Drawing.Size(127, 19)
        Me.cb_supminh.TabIndex = 86
        Me.cb_supminh.Text = "Profondità minima"
        Me.ToolTip1.SetToolTip(Me.cb_supminh, "Elimina le superfici che raggiungono una profondità massima inferiore a quella indicata.")
        Me.cb_supminh.UseVisualStyleBackColor = True
        '
        'cb_supmina
        '
        Me.cb_supmina.AutoSize = True
        Me.cb_supmina.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_supmina.Location = New System.Drawing.Point(33, 21)
        Me.cb_supmina.Name = "cb_supmina"
        Me.cb_supmina.Size = New System.Drawing.Size(96, 19)
        Me.cb_supmina.TabIndex = 85
        Me.cb_supmina.Text = "Area minima"
        Me.ToolTip1.SetToolTip(Me.cb_supmina, "Elimina le superfici che racchiudono un'area minima inferiore a quella indicata.")
        Me.cb_supmina.UseVisualStyleBackColor = True
        '
        'num_supminhv
        '
        Me.num_supminhv.BackColor = System.Drawing.SystemColors.Control
        Me.num_supminhv.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_supminhv.Location = New System.Drawing.Point(174, 44)
        Me.num_supminhv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_supminhv.Name = "num_supminhv"
        Me.num_supminhv.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_supminhv.NumIndiceUnita = 1
        Me.num_supminhv.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_supminhv.Size = New System.Drawing.Size(72, 22)
        Me.num_supminhv.TabIndex = 84
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PictureBox8)
        Me.GroupBox5.Controls.Add(Me.PictureBox7)
        Me.GroupBox5.Controls.Add(Me.ImpSuperficie)
        Me.GroupBox5.Controls.Add(Me.cb_SupCirc)
        Me.GroupBox5.Controls.Add(Me.rb_generica)
        Me.GroupBox5.Controls.Add(Me.rb_circolare)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(274, 153)
        Me.GroupBox5.TabIndex = 92
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Scelta superificie"
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImage = CType(resources.GetObject("PictureBox8.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox8.Location = New System.Drawing.Point(223, 90)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox8.TabIndex = 89
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackgroundImage = CType(resources.GetObject("PictureBox7.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Location = New System.Drawing.Point(223, 19)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox7.TabIndex = 88
        Me.PictureBox7.TabStop = False
        '
        'ImpSuperficie
        '
        Me.ImpSuperficie.BackColor = System.Drawing.SystemColors.Control
        Me.ImpSuperficie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImpSuperficie.Image = CType(resources.GetObject("ImpSuperficie.Image"), System.Drawing.Image)
        Me.ImpSuperficie.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImpSuperficie.Location = New System.Drawing.Point(79, 117)
        Me.ImpSuperficie.Name = "ImpSuperficie"
        Me.ImpSuperficie.Size = New System.Drawing.Size(138, 30)
        Me.ImpSuperficie.TabIndex = 84
        Me.ImpSuperficie.Text = "    Imposta superficie"
        Me.ImpSuperficie.UseVisualStyleBackColor = False
        '
        'cb_SupCirc
        '
        Me.cb_SupCirc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SupCirc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_SupCirc.Location = New System.Drawing.Point(57, 48)
        Me.cb_SupCirc.Name = "cb_SupCirc"
        Me.cb_SupCirc.Size = New System.Drawing.Size(189, 23)
        Me.cb_SupCirc.TabIndex = 87
        '
        'rb_generica
        '
        Me.rb_generica.AutoSize = True
        Me.rb_generica.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_generica.Location = New System.Drawing.Point(33, 86)
        Me.rb_generica.Name = "rb_generica"
        Me.rb_generica.Size = New System.Drawing.Size(136, 20)
        Me.rb_generica.TabIndex = 86
        Me.rb_generica.Text = "Superficie generica"
        '
        'rb_circolare
        '
        Me.rb_circolare.AutoSize = True
        Me.rb_circolare.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_circolare.Location = New System.Drawing.Point(33, 15)
        Me.rb_circolare.Name = "rb_circolare"
        Me.rb_circolare.Size = New System.Drawing.Size(136, 20)
        Me.rb_circolare.TabIndex = 84
        Me.rb_circolare.Text = "Superficie circolare"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.num_lstrisce)
        Me.GroupBox4.Controls.Add(Me.rb_lstrisce)
        Me.GroupBox4.Controls.Add(Me.rb_nstrisce)
        Me.GroupBox4.Controls.Add(Me.txt_nstrisce)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 249)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(274, 74)
        Me.GroupBox4.TabIndex = 91
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Impostazioni strisce"
        '
        'num_lstrisce
        '
        Me.num_lstrisce.BackColor = System.Drawing.SystemColors.Control
        Me.num_lstrisce.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_lstrisce.Location = New System.Drawing.Point(174, 44)
        Me.num_lstrisce.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_lstrisce.Name = "num_lstrisce"
        Me.num_lstrisce.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_lstrisce.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_lstrisce.Size = New System.Drawing.Size(72, 22)
        Me.num_lstrisce.TabIndex = 84
        '
        'rb_lstrisce
        '
        Me.rb_lstrisce.AutoSize = True
        Me.rb_lstrisce.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_lstrisce.Location = New System.Drawing.Point(33, 45)
        Me.rb_lstrisce.Name = "rb_lstrisce"
        Me.rb_lstrisce.Size = New System.Drawing.Size(121, 19)
        Me.rb_lstrisce.TabIndex = 50
        Me.rb_lstrisce.Text = "Larghezza strisce"
        '
        'rb_nstrisce
        '
        Me.rb_nstrisce.AutoSize = True
        Me.rb_nstrisce.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_nstrisce.Location = New System.Drawing.Point(33, 17)
        Me.rb_nstrisce.Name = "rb_nstrisce"
        Me.rb_nstrisce.Size = New System.Drawing.Size(110, 19)
        Me.rb_nstrisce.TabIndex = 49
        Me.rb_nstrisce.Text = "Numero strisce"
        '
        'txt_nstrisce
        '
        Me.txt_nstrisce.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_nstrisce.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nstrisce.Location = New System.Drawing.Point(174, 17)
        Me.txt_nstrisce.Name = "txt_nstrisce"
        Me.txt_nstrisce.Size = New System.Drawing.Size(72, 23)
        Me.txt_nstrisce.TabIndex = 47
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.txt_supgen)
        Me.TabPage2.Controls.Add(Me.cb_maksum)
        Me.TabPage2.Controls.Add(Me.cb_bell)
        Me.TabPage2.Controls.Add(Me.cb_sarma)
        Me.TabPage2.Controls.Add(Me.cb_spencer)
        Me.TabPage2.Controls.Add(Me.cb_morgpric)
        Me.TabPage2.Controls.Add(Me.cb_janbucomp)
        Me.TabPage2.Controls.Add(Me.cb_janbusem)
        Me.TabPage2.Controls.Add(Me.cb_bishop)
        Me.TabPage2.Controls.Add(Me.cb_fellenius)
        Me.TabPage2.Controls.Add(Me.tb_metodi)
        Me.TabPage2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(302, 327)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Metodo calcolo"
        '
        'txt_supgen
        '
        Me.txt_supgen.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txt_supgen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_supgen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_supgen.ForeColor = System.Drawing.SystemColors.Desktop
        Me.txt_supgen.Location = New System.Drawing.Point(15, 148)
        Me.txt_supgen.Name = "txt_supgen"
        Me.txt_supgen.Size = New System.Drawing.Size(274, 13)
        Me.txt_supgen.TabIndex = 23
        Me.txt_supgen.Text = "txt_supegen"
        Me.txt_supgen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cb_maksum
        '
        Me.cb_maksum.AutoSize = True
        Me.cb_maksum.Enabled = False
        Me.cb_maksum.Location = New System.Drawing.Point(195, 96)
        Me.cb_maksum.Name = "cb_maksum"
        Me.cb_maksum.Size = New System.Drawing.Size(94, 19)
        Me.cb_maksum.TabIndex = 21
        Me.cb_maksum.Text = "Maksumovic"
        Me.cb_maksum.UseVisualStyleBackColor = True
        Me.cb_maksum.Visible = False
        '
        'cb_bell
        '
        Me.cb_bell.AutoSize = True
        Me.cb_bell.Enabled = False
        Me.cb_bell.Location = New System.Drawing.Point(195, 69)
        Me.cb_bell.Name = "cb_bell"
        Me.cb_bell.Size = New System.Drawing.Size(47, 19)
        Me.cb_bell.TabIndex = 20
        Me.cb_bell.Text = "Bell"
        Me.cb_bell.UseVisualStyleBackColor = True
        Me.cb_bell.Visible = False
        '
        'cb_sarma
        '
        Me.cb_sarma.AutoSize = True
        Me.cb_sarma.Location = New System.Drawing.Point(195, 42)
        Me.cb_sarma.Name = "cb_sarma"
        Me.cb_sarma.Size = New System.Drawing.Size(63, 19)
        Me.cb_sarma.TabIndex = 19
        Me.cb_sarma.Text = "Sarma"
        Me.cb_sarma.UseVisualStyleBackColor = True
        '
        'cb_spencer
        '
        Me.cb_spencer.AutoSize = True
        Me.cb_spencer.Location = New System.Drawing.Point(195, 15)
        Me.cb_spencer.Name = "cb_spencer"
        Me.cb_spencer.Size = New System.Drawing.Size(72, 19)
        Me.cb_spencer.TabIndex = 18
        Me.cb_spencer.Text = "Spencer"
        Me.cb_spencer.UseVisualStyleBackColor = True
        '
        'cb_morgpric
        '
        Me.cb_morgpric.AutoSize = True
        Me.cb_morgpric.Location = New System.Drawing.Point(14, 123)
        Me.cb_morgpric.Name = "cb_morgpric"
        Me.cb_morgpric.Size = New System.Drawing.Size(147, 19)
        Me.cb_morgpric.TabIndex = 17
        Me.cb_morgpric.Text = "GLE/Morgestern-Price"
        Me.cb_morgpric.UseVisualStyleBackColor = True
        '
        'cb_janbucomp
        '
        Me.cb_janbucomp.AutoSize = True
        Me.cb_janbucomp.Location = New System.Drawing.Point(14, 96)
        Me.cb_janbucomp.Name = "cb_janbucomp"
        Me.cb_janbucomp.Size = New System.Drawing.Size(114, 19)
        Me.cb_janbucomp.TabIndex = 16
        Me.cb_janbucomp.Text = "Janbu completo"
        Me.cb_janbucomp.UseVisualStyleBackColor = True
        '
        'cb_janbusem
        '
        Me.cb_janbusem.AutoSize = True
        Me.cb_janbusem.Location = New System.Drawing.Point(14, 69)
        Me.cb_janbusem.Name = "cb_janbusem"
        Me.cb_janbusem.Size = New System.Drawing.Size(130, 19)
        Me.cb_janbusem.TabIndex = 15
        Me.cb_janbusem.Text = "Janbu semplificato"
        Me.cb_janbusem.UseVisualStyleBackColor = True
        '
        'cb_bishop
        '
        Me.cb_bishop.AutoSize = True
        Me.cb_bishop.Location = New System.Drawing.Point(14, 42)
        Me.cb_bishop.Name = "cb_bishop"
        Me.cb_bishop.Size = New System.Drawing.Size(135, 19)
        Me.cb_bishop.TabIndex = 14
        Me.cb_bishop.Text = "Bishop semplificato"
        Me.cb_bishop.UseVisualStyleBackColor = True
        '
        'cb_fellenius
        '
        Me.cb_fellenius.AutoSize = True
        Me.cb_fellenius.BackColor = System.Drawing.SystemColors.Control
        Me.cb_fellenius.Location = New System.Drawing.Point(14, 15)
        Me.cb_fellenius.Name = "cb_fellenius"
        Me.cb_fellenius.Size = New System.Drawing.Size(77, 19)
        Me.cb_fellenius.TabIndex = 13
        Me.cb_fellenius.Text = "Fellenius"
        Me.cb_fellenius.UseVisualStyleBackColor = False
        '
        'tb_metodi
        '
        Me.tb_metodi.BackColor = System.Drawing.Color.White
        Me.tb_metodi.Location = New System.Drawing.Point(14, 167)
        Me.tb_metodi.Multiline = True
        Me.tb_metodi.Name = "tb_metodi"
        Me.tb_metodi.ReadOnly = True
        Me.tb_metodi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_metodi.Size = New System.Drawing.Size(274, 142)
        Me.tb_metodi.TabIndex = 12
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.cb_elim_supgra)
        Me.TabPage3.Controls.Add(Me.cb_elim_supmur)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(302, 327)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Generali calcolo"
        '
        'cb_elim_supgra
        '
        Me.cb_elim_supgra.AutoSize = True
        Me.cb_elim_supgra.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_elim_supgra.Location = New System.Drawing.Point(14, 293)
        Me.cb_elim_supgra.Name = "cb_elim_supgra"
        Me.cb_elim_supgra.Size = New System.Drawing.Size(278, 19)
        Me.cb_elim_supgra.TabIndex = 91
        Me.cb_elim_supgra.Text = "Elimina superfici intersecanti gradoni a monte"
        Me.ToolTip1.SetToolTip(Me.cb_elim_supgra, "Tiranti, muri e terre rinf.")
        '
        'cb_elim_supmur
        '
        Me.cb_elim_supmur.AutoSize = True
        Me.cb_elim_supmur.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_elim_supmur.Location = New System.Drawing.Point(14, 264)
        Me.cb_elim_supmur.Name = "cb_elim_supmur"
        Me.cb_elim_supmur.Size = New System.Drawing.Size(261, 19)
        Me.cb_elim_supmur.TabIndex = 90
        Me.cb_elim_supmur.Text = "Elimina superfici intersecanti muri a monte"
        Me.ToolTip1.SetToolTip(Me.cb_elim_supmur, "Tiranti, muri e terre rinf.")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txt_niteraz)
        Me.GroupBox3.Controls.Add(Me.txt_toller)
        Me.GroupBox3.Controls.Add(Me.rb_niteraz)
        Me.GroupBox3.Controls.Add(Me.rb_toller)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(274, 84)
        Me.GroupBox3.TabIndex = 89
        Me.GroupBox3.TabStop = False
        '
        'txt_niteraz
        '
        Me.txt_niteraz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_niteraz.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_niteraz.Location = New System.Drawing.Point(190, 51)
        Me.txt_niteraz.Name = "txt_niteraz"
        Me.txt_niteraz.Size = New System.Drawing.Size(64, 23)
        Me.txt_niteraz.TabIndex = 41
        '
        'txt_toller
        '
        Me.txt_toller.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_toller.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_toller.Location = New System.Drawing.Point(190, 21)
        Me.txt_toller.Name = "txt_toller"
        Me.txt_toller.Size = New System.Drawing.Size(64, 23)
        Me.txt_toller.TabIndex = 39
        '
        'rb_niteraz
        '
        Me.rb_niteraz.AutoSize = True
        Me.rb_niteraz.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_niteraz.Location = New System.Drawing.Point(20, 52)
        Me.rb_niteraz.Name = "rb_niteraz"
        Me.rb_niteraz.Size = New System.Drawing.Size(144, 19)
        Me.rb_niteraz.TabIndex = 48
        Me.rb_niteraz.Text = "Max numero iterazioni"
        '
        'rb_toller
        '
        Me.rb_toller.AutoSize = True
        Me.rb_toller.BackColor = System.Drawing.SystemColors.ControlLight
        Me.rb_toller.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_toller.Location = New System.Drawing.Point(20, 21)
        Me.rb_toller.Name = "rb_toller"
        Me.rb_toller.Size = New System.Drawing.Size(141, 19)
        Me.rb_toller.TabIndex = 47
        Me.rb_toller.Text = "Tolleranza ammessa"
        Me.rb_toller.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.cb_carichi)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.cb_sisma)
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.cb_gradoni)
        Me.GroupBox1.Controls.Add(Me.PictureBox6)
        Me.GroupBox1.Controls.Add(Me.cb_rinterri)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.cb_falda)
        Me.GroupBox1.Controls.Add(Me.cb_interventi)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(14, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(274, 149)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Considera nei calcoli"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Consente di considerare nei calcoli carichi, interventi e falda.")
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(102, 109)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox2.TabIndex = 17
        Me.PictureBox2.TabStop = False
        '
        'cb_carichi
        '
        Me.cb_carichi.AutoSize = True
        Me.cb_carichi.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_carichi.Location = New System.Drawing.Point(20, 110)
        Me.cb_carichi.Name = "cb_carichi"
        Me.cb_carichi.Size = New System.Drawing.Size(65, 19)
        Me.cb_carichi.TabIndex = 16
        Me.cb_carichi.Text = "Carichi"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(231, 110)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox4.TabIndex = 15
        Me.PictureBox4.TabStop = False
        '
        'cb_sisma
        '
        Me.cb_sisma.AutoSize = True
        Me.cb_sisma.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_sisma.Location = New System.Drawing.Point(159, 111)
        Me.cb_sisma.Name = "cb_sisma"
        Me.cb_sisma.Size = New System.Drawing.Size(62, 19)
        Me.cb_sisma.TabIndex = 14
        Me.cb_sisma.Text = "Sisma"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Location = New System.Drawing.Point(102, 68)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox5.TabIndex = 13
        Me.PictureBox5.TabStop = False
        '
        'cb_gradoni
        '
        Me.cb_gradoni.AutoSize = True
        Me.cb_gradoni.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_gradoni.Location = New System.Drawing.Point(20, 69)
        Me.cb_gradoni.Name = "cb_gradoni"
        Me.cb_gradoni.Size = New System.Drawing.Size(70, 19)
        Me.cb_gradoni.TabIndex = 12
        Me.cb_gradoni.Text = "Gradoni"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = CType(resources.GetObject("PictureBox6.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox6.Location = New System.Drawing.Point(231, 69)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox6.TabIndex = 11
        Me.PictureBox6.TabStop = False
        '
        'cb_rinterri
        '
        Me.cb_rinterri.AutoSize = True
        Me.cb_rinterri.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_rinterri.Location = New System.Drawing.Point(159, 70)
        Me.cb_rinterri.Name = "cb_rinterri"
        Me.cb_rinterri.Size = New System.Drawing.Size(66, 19)
        Me.cb_rinterri.TabIndex = 10
        Me.cb_rinterri.Text = "Rinterri"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(102, 28)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(231, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'cb_falda
        '
        Me.cb_falda.AutoSize = True
        Me.cb_falda.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_falda.Location = New System.Drawing.Point(159, 29)
        Me.cb_falda.Name = "cb_falda"
        Me.cb_falda.Size = New System.Drawing.Size(57, 19)
        Me.cb_falda.TabIndex = 2
        Me.cb_falda.Text = "Falda"
        '
        'cb_interventi
        '
        Me.cb_interventi.AutoSize = True
        Me.cb_interventi.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_interventi.Location = New System.Drawing.Point(20, 29)
        Me.cb_interventi.Name = "cb_interventi"
        Me.cb_interventi.Size = New System.Drawing.Size(75, 19)
        Me.cb_interventi.TabIndex = 1
        Me.cb_interventi.Text = "Interventi"
        Me.ToolTip1.SetToolTip(Me.cb_interventi, "Tiranti, muri e terre rinf.")
        '
        'Annulla
        '
        Me.Annulla.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(223, 373)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(90, 26)
        Me.Annulla.TabIndex = 87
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
        Me.Conferma.Location = New System.Drawing.Point(39, 373)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(90, 26)
        Me.Conferma.TabIndex = 86
        Me.Conferma.Text = "     Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Err
        '
        Me.Err.ContainerControl = Me
        '
        'AnalisiGenerali
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(352, 411)
        Me.ControlBox = False
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AnalisiGenerali"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Analisi generali"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Err, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents ImpSuperficie As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tb_metodi As System.Windows.Forms.TextBox
    Friend WithEvents txt_niteraz As System.Windows.Forms.TextBox
    Friend WithEvents txt_toller As System.Windows.Forms.TextBox
    Friend WithEvents rb_niteraz As System.Windows.Forms.RadioButton
    Friend WithEvents rb_toller As System.Windows.Forms.RadioButton
    Friend WithEvents cb_falda As System.Windows.Forms.CheckBox
    Friend WithEvents cb_interventi As System.Windows.Forms.CheckBox
    Friend WithEvents Err As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_SupCirc As System.Windows.Forms.ComboBox
    Friend WithEvents rb_generica As System.Windows.Forms.RadioButton
    Friend WithEvents rb_circolare As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents num_lstrisce As OmniaIS.CtrNumero
    Friend WithEvents rb_lstrisce As System.Windows.Forms.RadioButton
    Friend WithEvents rb_nstrisce As System.Windows.Forms.RadioButton
    Friend WithEvents txt_nstrisce As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents cb_gradoni As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents cb_rinterri As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cb_carichi As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents cb_sisma As System.Windows.Forms.CheckBox
    Friend WithEvents cb_bishop As System.Windows.Forms.CheckBox
    Friend WithEvents cb_fellenius As System.Windows.Forms.CheckBox
    Friend WithEvents cb_maksum As System.Windows.Forms.CheckBox
    Friend WithEvents cb_bell As System.Windows.Forms.CheckBox
    Friend WithEvents cb_sarma As System.Windows.Forms.CheckBox
    Friend WithEvents cb_spencer As System.Windows.Forms.CheckBox
    Friend WithEvents cb_morgpric As System.Windows.Forms.CheckBox
    Friend WithEvents cb_janbucomp As System.Windows.Forms.CheckBox
    Friend WithEvents cb_janbusem As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_supgen As System.Windows.Forms.TextBox
    Friend WithEvents cb_elim_supmur As System.Windows.Forms.CheckBox
    Friend WithEvents cb_elim_supgra As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_supminh As System.Windows.Forms.CheckBox
    Friend WithEvents cb_supmina As System.Windows.Forms.CheckBox
    Friend WithEvents num_supminhv As OmniaIS.CtrNumero
    Friend WithEvents num_supminav As OmniaIS.CtrNumero
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
