<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NormeEuropee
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NormeEuropee))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_a = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rb_combinaz2 = New System.Windows.Forms.RadioButton()
        Me.rb_combinaz1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txt_gamma = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_fi = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_c = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.bt_var = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.bt_perm = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_q = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_g = New System.Windows.Forms.TextBox()
        Me.rb_approc2 = New System.Windows.Forms.RadioButton()
        Me.rb_approc1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.bt_st = New System.Windows.Forms.Button()
        Me.txt_st = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.rb_alto = New System.Windows.Forms.RadioButton()
        Me.rb_basso = New System.Windows.Forms.RadioButton()
        Me.cb_zona = New System.Windows.Forms.ComboBox()
        Me.cb_classe = New System.Windows.Forms.ComboBox()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Err_prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txt_approcci = New System.Windows.Forms.TextBox()
        Me.rb_approc3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.txt_approcci)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.rb_approc3)
        Me.GroupBox1.Controls.Add(Me.rb_approc2)
        Me.GroupBox1.Controls.Add(Me.rb_approc1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 415)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Eurocodice 7"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.txt_a)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(20, 355)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(351, 45)
        Me.GroupBox5.TabIndex = 34
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Coeff. sulle resistenze"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(225, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(10, 10)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "A"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label23.Location = New System.Drawing.Point(216, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(15, 19)
        Me.Label23.TabIndex = 33
        Me.Label23.Text = "g"
        '
        'txt_a
        '
        Me.txt_a.Location = New System.Drawing.Point(245, 17)
        Me.txt_a.Name = "txt_a"
        Me.txt_a.Size = New System.Drawing.Size(52, 22)
        Me.txt_a.TabIndex = 32
        Me.txt_a.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(92, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(114, 16)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Ancoraggi (tiranti):"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb_combinaz2)
        Me.Panel1.Controls.Add(Me.rb_combinaz1)
        Me.Panel1.Location = New System.Drawing.Point(23, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(165, 55)
        Me.Panel1.TabIndex = 33
        '
        'rb_combinaz2
        '
        Me.rb_combinaz2.AutoSize = True
        Me.rb_combinaz2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_combinaz2.Location = New System.Drawing.Point(14, 29)
        Me.rb_combinaz2.Name = "rb_combinaz2"
        Me.rb_combinaz2.Size = New System.Drawing.Size(119, 20)
        Me.rb_combinaz2.TabIndex = 33
        Me.rb_combinaz2.TabStop = True
        Me.rb_combinaz2.Text = "Combinazione 2"
        Me.rb_combinaz2.UseVisualStyleBackColor = True
        '
        'rb_combinaz1
        '
        Me.rb_combinaz1.AutoSize = True
        Me.rb_combinaz1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_combinaz1.Location = New System.Drawing.Point(14, 3)
        Me.rb_combinaz1.Name = "rb_combinaz1"
        Me.rb_combinaz1.Size = New System.Drawing.Size(119, 20)
        Me.rb_combinaz1.TabIndex = 32
        Me.rb_combinaz1.TabStop = True
        Me.rb_combinaz1.Text = "Combinazione 1"
        Me.rb_combinaz1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txt_gamma)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txt_fi)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txt_c)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(208, 168)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(163, 180)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Coeff. proprietà terreno"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 16)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Peso per unità di volume:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 16)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "Angolo d'attrito:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 16)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Coesione:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label17.Location = New System.Drawing.Point(37, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "g"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label18.Location = New System.Drawing.Point(28, 141)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 19)
        Me.Label18.TabIndex = 35
        Me.Label18.Text = "g"
        '
        'txt_gamma
        '
        Me.txt_gamma.Location = New System.Drawing.Point(57, 145)
        Me.txt_gamma.Name = "txt_gamma"
        Me.txt_gamma.Size = New System.Drawing.Size(52, 22)
        Me.txt_gamma.TabIndex = 34
        Me.txt_gamma.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Symbol", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label13.Location = New System.Drawing.Point(37, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(10, 11)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "f"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label16.Location = New System.Drawing.Point(28, 88)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 19)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "g"
        '
        'txt_fi
        '
        Me.txt_fi.Location = New System.Drawing.Point(57, 92)
        Me.txt_fi.Name = "txt_fi"
        Me.txt_fi.Size = New System.Drawing.Size(52, 22)
        Me.txt_fi.TabIndex = 31
        Me.txt_fi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(37, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(13, 10)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "C'"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label15.Location = New System.Drawing.Point(28, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 19)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "g"
        '
        'txt_c
        '
        Me.txt_c.Location = New System.Drawing.Point(57, 39)
        Me.txt_c.Name = "txt_c"
        Me.txt_c.Size = New System.Drawing.Size(52, 22)
        Me.txt_c.TabIndex = 28
        Me.txt_c.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.bt_var)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.bt_perm)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txt_q)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txt_g)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(20, 168)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(163, 180)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Coeff. sulle azioni"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(29, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 16)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Suggerimenti"
        '
        'bt_var
        '
        Me.bt_var.Image = CType(resources.GetObject("bt_var.Image"), System.Drawing.Image)
        Me.bt_var.Location = New System.Drawing.Point(114, 146)
        Me.bt_var.Name = "bt_var"
        Me.bt_var.Size = New System.Drawing.Size(20, 20)
        Me.bt_var.TabIndex = 34
        Me.bt_var.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(29, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 16)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Suggerimenti"
        '
        'bt_perm
        '
        Me.bt_perm.Image = CType(resources.GetObject("bt_perm.Image"), System.Drawing.Image)
        Me.bt_perm.Location = New System.Drawing.Point(114, 64)
        Me.bt_perm.Name = "bt_perm"
        Me.bt_perm.Size = New System.Drawing.Size(20, 20)
        Me.bt_perm.TabIndex = 32
        Me.bt_perm.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 16)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Azioni variabili:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 16)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Azioni permanenti:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(37, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 10)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Q"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label9.Location = New System.Drawing.Point(28, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 19)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "g"
        '
        'txt_q
        '
        Me.txt_q.Location = New System.Drawing.Point(57, 121)
        Me.txt_q.Name = "txt_q"
        Me.txt_q.Size = New System.Drawing.Size(52, 22)
        Me.txt_q.TabIndex = 27
        Me.txt_q.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(37, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 10)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "G"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Symbol", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 19)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "g"
        '
        'txt_g
        '
        Me.txt_g.Location = New System.Drawing.Point(57, 39)
        Me.txt_g.Name = "txt_g"
        Me.txt_g.Size = New System.Drawing.Size(52, 22)
        Me.txt_g.TabIndex = 19
        Me.txt_g.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rb_approc2
        '
        Me.rb_approc2.AutoSize = True
        Me.rb_approc2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_approc2.Location = New System.Drawing.Point(20, 104)
        Me.rb_approc2.Name = "rb_approc2"
        Me.rb_approc2.Size = New System.Drawing.Size(163, 20)
        Me.rb_approc2.TabIndex = 1
        Me.rb_approc2.TabStop = True
        Me.rb_approc2.Text = "Approccio progettuale 2"
        Me.rb_approc2.UseVisualStyleBackColor = True
        '
        'rb_approc1
        '
        Me.rb_approc1.AutoSize = True
        Me.rb_approc1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_approc1.Location = New System.Drawing.Point(20, 19)
        Me.rb_approc1.Name = "rb_approc1"
        Me.rb_approc1.Size = New System.Drawing.Size(163, 20)
        Me.rb_approc1.TabIndex = 0
        Me.rb_approc1.TabStop = True
        Me.rb_approc1.Text = "Approccio progettuale 1"
        Me.rb_approc1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.bt_st)
        Me.GroupBox4.Controls.Add(Me.txt_st)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.rb_alto)
        Me.GroupBox4.Controls.Add(Me.rb_basso)
        Me.GroupBox4.Controls.Add(Me.cb_zona)
        Me.GroupBox4.Controls.Add(Me.cb_classe)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(16, 432)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(392, 147)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Ordinanza 3274"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(230, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 16)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Suggerimenti"
        '
        'bt_st
        '
        Me.bt_st.Image = CType(resources.GetObject("bt_st.Image"), System.Drawing.Image)
        Me.bt_st.Location = New System.Drawing.Point(315, 117)
        Me.bt_st.Name = "bt_st"
        Me.bt_st.Size = New System.Drawing.Size(20, 20)
        Me.bt_st.TabIndex = 36
        Me.bt_st.UseVisualStyleBackColor = True
        '
        'txt_st
        '
        Me.txt_st.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_st.Location = New System.Drawing.Point(233, 94)
        Me.txt_st.Name = "txt_st"
        Me.txt_st.Size = New System.Drawing.Size(52, 22)
        Me.txt_st.TabIndex = 20
        Me.txt_st.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(28, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(191, 16)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Coeff. amplificaz. topografica St"
        '
        'rb_alto
        '
        Me.rb_alto.AutoSize = True
        Me.rb_alto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_alto.Location = New System.Drawing.Point(32, 61)
        Me.rb_alto.Name = "rb_alto"
        Me.rb_alto.Size = New System.Drawing.Size(95, 20)
        Me.rb_alto.TabIndex = 3
        Me.rb_alto.TabStop = True
        Me.rb_alto.Text = "Kv in alto (-)"
        Me.rb_alto.UseVisualStyleBackColor = True
        '
        'rb_basso
        '
        Me.rb_basso.AutoSize = True
        Me.rb_basso.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_basso.Location = New System.Drawing.Point(233, 61)
        Me.rb_basso.Name = "rb_basso"
        Me.rb_basso.Size = New System.Drawing.Size(113, 20)
        Me.rb_basso.TabIndex = 2
        Me.rb_basso.TabStop = True
        Me.rb_basso.Text = "Kv in basso (+)"
        Me.rb_basso.UseVisualStyleBackColor = True
        '
        'cb_zona
        '
        Me.cb_zona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_zona.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_zona.FormattingEnabled = True
        Me.cb_zona.Location = New System.Drawing.Point(32, 23)
        Me.cb_zona.Name = "cb_zona"
        Me.cb_zona.Size = New System.Drawing.Size(125, 24)
        Me.cb_zona.TabIndex = 1
        '
        'cb_classe
        '
        Me.cb_classe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_classe.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_classe.FormattingEnabled = True
        Me.cb_classe.Location = New System.Drawing.Point(232, 23)
        Me.cb_classe.Name = "cb_classe"
        Me.cb_classe.Size = New System.Drawing.Size(125, 24)
        Me.cb_classe.TabIndex = 0
        '
        'Annulla
        '
        Me.Annulla.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(248, 589)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 91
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
        Me.Conferma.Location = New System.Drawing.Point(72, 589)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(100, 26)
        Me.Conferma.TabIndex = 90
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Err_prov
        '
        Me.Err_prov.ContainerControl = Me
        '
        'txt_approcci
        '
        Me.txt_approcci.BackColor = System.Drawing.Color.White
        Me.txt_approcci.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_approcci.Location = New System.Drawing.Point(208, 19)
        Me.txt_approcci.Multiline = True
        Me.txt_approcci.Name = "txt_approcci"
        Me.txt_approcci.ReadOnly = True
        Me.txt_approcci.Size = New System.Drawing.Size(163, 139)
        Me.txt_approcci.TabIndex = 32
        '
        'rb_approc3
        '
        Me.rb_approc3.AutoSize = True
        Me.rb_approc3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_approc3.Location = New System.Drawing.Point(20, 138)
        Me.rb_approc3.Name = "rb_approc3"
        Me.rb_approc3.Size = New System.Drawing.Size(163, 20)
        Me.rb_approc3.TabIndex = 2
        Me.rb_approc3.TabStop = True
        Me.rb_approc3.Text = "Approccio progettuale 3"
        Me.rb_approc3.UseVisualStyleBackColor = True
        '
        'NormeEuropee
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(427, 631)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NormeEuropee"
        Me.ShowInTaskbar = False
        Me.Text = "Norme Europee"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_approc2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_approc1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt_q As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_g As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txt_gamma As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt_fi As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txt_c As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_basso As System.Windows.Forms.RadioButton
    Friend WithEvents cb_zona As System.Windows.Forms.ComboBox
    Friend WithEvents rb_alto As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txt_st As System.Windows.Forms.TextBox
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents cb_classe As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rb_combinaz2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_combinaz1 As System.Windows.Forms.RadioButton
    Friend WithEvents Err_prov As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents bt_perm As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents bt_var As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents bt_st As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txt_a As System.Windows.Forms.TextBox
    Friend WithEvents txt_approcci As System.Windows.Forms.TextBox
    Friend WithEvents rb_approc3 As System.Windows.Forms.RadioButton
End Class
