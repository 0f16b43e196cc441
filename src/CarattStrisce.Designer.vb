<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CarattStrisce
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CarattStrisce))
        Me.TabStrisce = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pb_superficie = New System.Windows.Forms.PictureBox()
        Me.txt_ncentro = New System.Windows.Forms.TextBox()
        Me.lb_centro = New System.Windows.Forms.Label()
        Me.pb_raggio = New System.Windows.Forms.PictureBox()
        Me.num_raggio = New OmniaIS.CtrNumero()
        Me.lb_raggio = New System.Windows.Forms.Label()
        Me.txt_nsuperficie = New System.Windows.Forms.TextBox()
        Me.lb_superficie = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.num_lunghezza = New OmniaIS.CtrNumero()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.num_inclinazione = New OmniaIS.CtrNumero()
        Me.num_larghezza = New OmniaIS.CtrNumero()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.num_y4 = New OmniaIS.CtrNumero()
        Me.num_y3 = New OmniaIS.CtrNumero()
        Me.lb_y4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.num_y2 = New OmniaIS.CtrNumero()
        Me.num_y1 = New OmniaIS.CtrNumero()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.num_x4 = New OmniaIS.CtrNumero()
        Me.num_x3 = New OmniaIS.CtrNumero()
        Me.lb_x4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.num_x2 = New OmniaIS.CtrNumero()
        Me.num_x1 = New OmniaIS.CtrNumero()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mnc_striscia = New OmniaIS.CtrMiniCad()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.num_coesione = New OmniaIS.CtrNumero()
        Me.num_attrito = New OmniaIS.CtrNumero()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.num_h = New OmniaIS.CtrNumero()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.num_u = New OmniaIS.CtrNumero()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.num_n = New OmniaIS.CtrNumero()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.num_t = New OmniaIS.CtrNumero()
        Me.num_w = New OmniaIS.CtrNumero()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.num_xd = New OmniaIS.CtrNumero()
        Me.num_ed = New OmniaIS.CtrNumero()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.num_xs = New OmniaIS.CtrNumero()
        Me.num_es = New OmniaIS.CtrNumero()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.mnc_forze = New OmniaIS.CtrMiniCad()
        Me.NomeStrisce = New System.Windows.Forms.ComboBox()
        Me.Esci = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabStrisce.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pb_superficie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_raggio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.mnc_striscia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.mnc_forze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabStrisce
        '
        Me.TabStrisce.Controls.Add(Me.TabPage1)
        Me.TabStrisce.Controls.Add(Me.TabPage2)
        Me.TabStrisce.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabStrisce.Location = New System.Drawing.Point(24, 56)
        Me.TabStrisce.Name = "TabStrisce"
        Me.TabStrisce.SelectedIndex = 0
        Me.TabStrisce.Size = New System.Drawing.Size(488, 345)
        Me.TabStrisce.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(480, 316)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Geometria"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pb_superficie)
        Me.GroupBox3.Controls.Add(Me.txt_ncentro)
        Me.GroupBox3.Controls.Add(Me.lb_centro)
        Me.GroupBox3.Controls.Add(Me.pb_raggio)
        Me.GroupBox3.Controls.Add(Me.num_raggio)
        Me.GroupBox3.Controls.Add(Me.lb_raggio)
        Me.GroupBox3.Controls.Add(Me.txt_nsuperficie)
        Me.GroupBox3.Controls.Add(Me.lb_superficie)
        Me.GroupBox3.Location = New System.Drawing.Point(213, 239)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(251, 67)
        Me.GroupBox3.TabIndex = 63
        Me.GroupBox3.TabStop = False
        '
        'pb_superficie
        '
        Me.pb_superficie.BackgroundImage = CType(resources.GetObject("pb_superficie.BackgroundImage"), System.Drawing.Image)
        Me.pb_superficie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pb_superficie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_superficie.Location = New System.Drawing.Point(222, 38)
        Me.pb_superficie.Name = "pb_superficie"
        Me.pb_superficie.Size = New System.Drawing.Size(23, 23)
        Me.pb_superficie.TabIndex = 75
        Me.pb_superficie.TabStop = False
        '
        'txt_ncentro
        '
        Me.txt_ncentro.BackColor = System.Drawing.Color.White
        Me.txt_ncentro.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ncentro.Location = New System.Drawing.Point(76, 12)
        Me.txt_ncentro.Name = "txt_ncentro"
        Me.txt_ncentro.ReadOnly = True
        Me.txt_ncentro.Size = New System.Drawing.Size(36, 21)
        Me.txt_ncentro.TabIndex = 74
        '
        'lb_centro
        '
        Me.lb_centro.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_centro.Location = New System.Drawing.Point(7, 14)
        Me.lb_centro.Name = "lb_centro"
        Me.lb_centro.Size = New System.Drawing.Size(63, 20)
        Me.lb_centro.TabIndex = 73
        Me.lb_centro.Text = "Centro n°"
        '
        'pb_raggio
        '
        Me.pb_raggio.BackgroundImage = CType(resources.GetObject("pb_raggio.BackgroundImage"), System.Drawing.Image)
        Me.pb_raggio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pb_raggio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_raggio.Location = New System.Drawing.Point(194, 38)
        Me.pb_raggio.Name = "pb_raggio"
        Me.pb_raggio.Size = New System.Drawing.Size(23, 23)
        Me.pb_raggio.TabIndex = 72
        Me.pb_raggio.TabStop = False
        '
        'num_raggio
        '
        Me.num_raggio.BackColor = System.Drawing.Color.White
        Me.num_raggio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_raggio.Location = New System.Drawing.Point(110, 40)
        Me.num_raggio.Name = "num_raggio"
        Me.num_raggio.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_raggio.NumReadOnly = True
        Me.num_raggio.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_raggio.Size = New System.Drawing.Size(78, 21)
        Me.num_raggio.TabIndex = 70
        '
        'lb_raggio
        '
        Me.lb_raggio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_raggio.Location = New System.Drawing.Point(31, 40)
        Me.lb_raggio.Name = "lb_raggio"
        Me.lb_raggio.Size = New System.Drawing.Size(77, 20)
        Me.lb_raggio.TabIndex = 69
        Me.lb_raggio.Text = "Raggio sup."
        '
        'txt_nsuperficie
        '
        Me.txt_nsuperficie.BackColor = System.Drawing.Color.White
        Me.txt_nsuperficie.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nsuperficie.Location = New System.Drawing.Point(194, 12)
        Me.txt_nsuperficie.Name = "txt_nsuperficie"
        Me.txt_nsuperficie.ReadOnly = True
        Me.txt_nsuperficie.Size = New System.Drawing.Size(36, 21)
        Me.txt_nsuperficie.TabIndex = 68
        '
        'lb_superficie
        '
        Me.lb_superficie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_superficie.Location = New System.Drawing.Point(123, 14)
        Me.lb_superficie.Name = "lb_superficie"
        Me.lb_superficie.Size = New System.Drawing.Size(65, 20)
        Me.lb_superficie.TabIndex = 67
        Me.lb_superficie.Text = "Superf. n°"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox3)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.num_lunghezza)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.num_inclinazione)
        Me.GroupBox2.Controls.Add(Me.num_larghezza)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(213, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(251, 100)
        Me.GroupBox2.TabIndex = 62
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Base striscia"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(194, 45)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox3.TabIndex = 66
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(194, 72)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox2.TabIndex = 65
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(194, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.TabIndex = 64
        Me.PictureBox1.TabStop = False
        '
        'num_lunghezza
        '
        Me.num_lunghezza.BackColor = System.Drawing.SystemColors.Window
        Me.num_lunghezza.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_lunghezza.Location = New System.Drawing.Point(110, 72)
        Me.num_lunghezza.Name = "num_lunghezza"
        Me.num_lunghezza.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_lunghezza.NumReadOnly = True
        Me.num_lunghezza.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_lunghezza.Size = New System.Drawing.Size(78, 21)
        Me.num_lunghezza.TabIndex = 63
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(30, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 20)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Lunghezza"
        '
        'num_inclinazione
        '
        Me.num_inclinazione.BackColor = System.Drawing.Color.White
        Me.num_inclinazione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_inclinazione.Location = New System.Drawing.Point(110, 45)
        Me.num_inclinazione.Name = "num_inclinazione"
        Me.num_inclinazione.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_inclinazione.NumReadOnly = True
        Me.num_inclinazione.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_inclinazione.Size = New System.Drawing.Size(78, 21)
        Me.num_inclinazione.TabIndex = 61
        '
        'num_larghezza
        '
        Me.num_larghezza.BackColor = System.Drawing.SystemColors.Window
        Me.num_larghezza.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_larghezza.Location = New System.Drawing.Point(110, 18)
        Me.num_larghezza.Name = "num_larghezza"
        Me.num_larghezza.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_larghezza.NumReadOnly = True
        Me.num_larghezza.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_larghezza.Size = New System.Drawing.Size(78, 21)
        Me.num_larghezza.TabIndex = 60
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(30, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 20)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Inclinazione"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(30, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 20)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Larghezza"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.num_y4)
        Me.GroupBox1.Controls.Add(Me.num_y3)
        Me.GroupBox1.Controls.Add(Me.lb_y4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.num_y2)
        Me.GroupBox1.Controls.Add(Me.num_y1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.num_x4)
        Me.GroupBox1.Controls.Add(Me.num_x3)
        Me.GroupBox1.Controls.Add(Me.lb_x4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.num_x2)
        Me.GroupBox1.Controls.Add(Me.num_x1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(213, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 128)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Estremi striscia"
        '
        'num_y4
        '
        Me.num_y4.BackColor = System.Drawing.Color.White
        Me.num_y4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_y4.Location = New System.Drawing.Point(161, 99)
        Me.num_y4.Name = "num_y4"
        Me.num_y4.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_y4.NumReadOnly = True
        Me.num_y4.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_y4.Size = New System.Drawing.Size(78, 21)
        Me.num_y4.TabIndex = 71
        '
        'num_y3
        '
        Me.num_y3.BackColor = System.Drawing.Color.White
        Me.num_y3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_y3.Location = New System.Drawing.Point(161, 72)
        Me.num_y3.Name = "num_y3"
        Me.num_y3.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_y3.NumReadOnly = True
        Me.num_y3.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_y3.Size = New System.Drawing.Size(78, 21)
        Me.num_y3.TabIndex = 70
        '
        'lb_y4
        '
        Me.lb_y4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_y4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_y4.Location = New System.Drawing.Point(137, 99)
        Me.lb_y4.Name = "lb_y4"
        Me.lb_y4.Size = New System.Drawing.Size(24, 20)
        Me.lb_y4.TabIndex = 69
        Me.lb_y4.Text = "y4"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(137, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 20)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "y3"
        '
        'num_y2
        '
        Me.num_y2.BackColor = System.Drawing.Color.White
        Me.num_y2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_y2.Location = New System.Drawing.Point(161, 45)
        Me.num_y2.Name = "num_y2"
        Me.num_y2.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_y2.NumReadOnly = True
        Me.num_y2.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_y2.Size = New System.Drawing.Size(78, 21)
        Me.num_y2.TabIndex = 67
        '
        'num_y1
        '
        Me.num_y1.BackColor = System.Drawing.Color.White
        Me.num_y1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_y1.Location = New System.Drawing.Point(161, 18)
        Me.num_y1.Name = "num_y1"
        Me.num_y1.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_y1.NumReadOnly = True
        Me.num_y1.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_y1.Size = New System.Drawing.Size(78, 21)
        Me.num_y1.TabIndex = 66
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(137, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 20)
        Me.Label6.TabIndex = 65
        Me.Label6.Text = "y2"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(137, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 20)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "y1"
        '
        'num_x4
        '
        Me.num_x4.BackColor = System.Drawing.Color.White
        Me.num_x4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_x4.Location = New System.Drawing.Point(34, 99)
        Me.num_x4.Name = "num_x4"
        Me.num_x4.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_x4.NumReadOnly = True
        Me.num_x4.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_x4.Size = New System.Drawing.Size(78, 21)
        Me.num_x4.TabIndex = 63
        '
        'num_x3
        '
        Me.num_x3.BackColor = System.Drawing.Color.White
        Me.num_x3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_x3.Location = New System.Drawing.Point(34, 72)
        Me.num_x3.Name = "num_x3"
        Me.num_x3.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_x3.NumReadOnly = True
        Me.num_x3.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_x3.Size = New System.Drawing.Size(78, 21)
        Me.num_x3.TabIndex = 62
        '
        'lb_x4
        '
        Me.lb_x4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_x4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_x4.Location = New System.Drawing.Point(10, 99)
        Me.lb_x4.Name = "lb_x4"
        Me.lb_x4.Size = New System.Drawing.Size(24, 20)
        Me.lb_x4.TabIndex = 61
        Me.lb_x4.Text = "x4"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 20)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "x3"
        '
        'num_x2
        '
        Me.num_x2.BackColor = System.Drawing.SystemColors.Window
        Me.num_x2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_x2.Location = New System.Drawing.Point(34, 45)
        Me.num_x2.Name = "num_x2"
        Me.num_x2.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_x2.NumReadOnly = True
        Me.num_x2.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_x2.Size = New System.Drawing.Size(78, 21)
        Me.num_x2.TabIndex = 59
        '
        'num_x1
        '
        Me.num_x1.BackColor = System.Drawing.SystemColors.Window
        Me.num_x1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_x1.Location = New System.Drawing.Point(34, 18)
        Me.num_x1.Name = "num_x1"
        Me.num_x1.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_x1.NumReadOnly = True
        Me.num_x1.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_x1.Size = New System.Drawing.Size(78, 21)
        Me.num_x1.TabIndex = 58
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(10, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 20)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "x2"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 20)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "x1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.mnc_striscia)
        Me.Panel1.Location = New System.Drawing.Point(6, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 291)
        Me.Panel1.TabIndex = 60
        '
        'mnc_striscia
        '
        Me.mnc_striscia.BackColor = System.Drawing.SystemColors.Window
        Me.mnc_striscia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnc_striscia.Location = New System.Drawing.Point(0, 0)
        Me.mnc_striscia.Name = "mnc_striscia"
        Me.mnc_striscia.Size = New System.Drawing.Size(190, 289)
        Me.mnc_striscia.TabIndex = 58
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(480, 316)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Sollecitazioni"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.num_coesione)
        Me.GroupBox4.Controls.Add(Me.num_attrito)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(213, 143)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(251, 78)
        Me.GroupBox4.TabIndex = 69
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Caratteristiche alla base"
        '
        'num_coesione
        '
        Me.num_coesione.BackColor = System.Drawing.Color.White
        Me.num_coesione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_coesione.Location = New System.Drawing.Point(115, 24)
        Me.num_coesione.Name = "num_coesione"
        Me.num_coesione.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(9, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_coesione.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 4, 6, -1, 0)
        Me.num_coesione.NumReadOnly = True
        Me.num_coesione.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_coesione.Size = New System.Drawing.Size(105, 21)
        Me.num_coesione.TabIndex = 71
        '
        'num_attrito
        '
        Me.num_attrito.BackColor = System.Drawing.Color.White
        Me.num_attrito.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_attrito.Location = New System.Drawing.Point(115, 51)
        Me.num_attrito.Name = "num_attrito"
        Me.num_attrito.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_attrito.NumReadOnly = True
        Me.num_attrito.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_attrito.Size = New System.Drawing.Size(62, 21)
        Me.num_attrito.TabIndex = 70
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(45, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Ang. attrito"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(45, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 20)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "Coesione"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.num_h)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.num_u)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.num_n)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.num_t)
        Me.GroupBox5.Controls.Add(Me.num_w)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(214, 9)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(251, 128)
        Me.GroupBox5.TabIndex = 68
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Forze totali agenti"
        '
        'num_h
        '
        Me.num_h.BackColor = System.Drawing.SystemColors.Window
        Me.num_h.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_h.Location = New System.Drawing.Point(160, 23)
        Me.num_h.Name = "num_h"
        Me.num_h.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_h.NumReadOnly = True
        Me.num_h.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_h.Size = New System.Drawing.Size(78, 21)
        Me.num_h.TabIndex = 67
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(131, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 20)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = "H"
        '
        'num_u
        '
        Me.num_u.BackColor = System.Drawing.SystemColors.Window
        Me.num_u.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_u.Location = New System.Drawing.Point(38, 50)
        Me.num_u.Name = "num_u"
        Me.num_u.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_u.NumReadOnly = True
        Me.num_u.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_u.Size = New System.Drawing.Size(78, 21)
        Me.num_u.TabIndex = 65
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 20)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "U"
        '
        'num_n
        '
        Me.num_n.BackColor = System.Drawing.SystemColors.Window
        Me.num_n.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_n.Location = New System.Drawing.Point(160, 97)
        Me.num_n.Name = "num_n"
        Me.num_n.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_n.NumReadOnly = True
        Me.num_n.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_n.Size = New System.Drawing.Size(78, 21)
        Me.num_n.TabIndex = 63
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(133, 98)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 20)
        Me.Label14.TabIndex = 62
        Me.Label14.Text = "N"
        '
        'num_t
        '
        Me.num_t.BackColor = System.Drawing.Color.White
        Me.num_t.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_t.Location = New System.Drawing.Point(38, 97)
        Me.num_t.Name = "num_t"
        Me.num_t.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_t.NumReadOnly = True
        Me.num_t.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_t.Size = New System.Drawing.Size(78, 21)
        Me.num_t.TabIndex = 61
        '
        'num_w
        '
        Me.num_w.BackColor = System.Drawing.SystemColors.Window
        Me.num_w.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_w.Location = New System.Drawing.Point(38, 23)
        Me.num_w.Name = "num_w"
        Me.num_w.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_w.NumReadOnly = True
        Me.num_w.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_w.Size = New System.Drawing.Size(78, 21)
        Me.num_w.TabIndex = 60
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(11, 98)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 20)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "T"
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 20)
        Me.Label16.TabIndex = 58
        Me.Label16.Text = "W"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.num_xd)
        Me.GroupBox6.Controls.Add(Me.num_ed)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.num_xs)
        Me.GroupBox6.Controls.Add(Me.num_es)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(213, 227)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(251, 79)
        Me.GroupBox6.TabIndex = 65
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Forze interstriscia"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(145, 57)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 10)
        Me.Label20.TabIndex = 67
        Me.Label20.Text = "D"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(145, 30)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(11, 10)
        Me.Label19.TabIndex = 66
        Me.Label19.Text = "D"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(21, 57)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(10, 10)
        Me.Label18.TabIndex = 65
        Me.Label18.Text = "S"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(21, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(10, 10)
        Me.Label17.TabIndex = 64
        Me.Label17.Text = "S"
        '
        'num_xd
        '
        Me.num_xd.BackColor = System.Drawing.Color.White
        Me.num_xd.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_xd.Location = New System.Drawing.Point(157, 51)
        Me.num_xd.Name = "num_xd"
        Me.num_xd.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_xd.NumReadOnly = True
        Me.num_xd.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_xd.Size = New System.Drawing.Size(84, 21)
        Me.num_xd.TabIndex = 63
        '
        'num_ed
        '
        Me.num_ed.BackColor = System.Drawing.Color.White
        Me.num_ed.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_ed.Location = New System.Drawing.Point(157, 24)
        Me.num_ed.Name = "num_ed"
        Me.num_ed.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_ed.NumReadOnly = True
        Me.num_ed.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_ed.Size = New System.Drawing.Size(84, 21)
        Me.num_ed.TabIndex = 62
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(134, 51)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(23, 20)
        Me.Label21.TabIndex = 61
        Me.Label21.Text = "X"
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(134, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(23, 20)
        Me.Label22.TabIndex = 60
        Me.Label22.Text = "E"
        '
        'num_xs
        '
        Me.num_xs.BackColor = System.Drawing.SystemColors.Window
        Me.num_xs.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_xs.Location = New System.Drawing.Point(33, 51)
        Me.num_xs.Name = "num_xs"
        Me.num_xs.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_xs.NumReadOnly = True
        Me.num_xs.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_xs.Size = New System.Drawing.Size(84, 21)
        Me.num_xs.TabIndex = 59
        '
        'num_es
        '
        Me.num_es.BackColor = System.Drawing.SystemColors.Window
        Me.num_es.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_es.Location = New System.Drawing.Point(33, 24)
        Me.num_es.Name = "num_es"
        Me.num_es.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_es.NumReadOnly = True
        Me.num_es.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_es.Size = New System.Drawing.Size(84, 21)
        Me.num_es.TabIndex = 58
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(10, 51)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(23, 20)
        Me.Label23.TabIndex = 57
        Me.Label23.Text = "X"
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(10, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(23, 20)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "E"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.mnc_forze)
        Me.Panel2.Location = New System.Drawing.Point(6, 15)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(192, 291)
        Me.Panel2.TabIndex = 64
        '
        'mnc_forze
        '
        Me.mnc_forze.BackColor = System.Drawing.SystemColors.Window
        Me.mnc_forze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnc_forze.Location = New System.Drawing.Point(0, 0)
        Me.mnc_forze.Name = "mnc_forze"
        Me.mnc_forze.Size = New System.Drawing.Size(190, 289)
        Me.mnc_forze.TabIndex = 58
        '
        'NomeStrisce
        '
        Me.NomeStrisce.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NomeStrisce.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomeStrisce.Location = New System.Drawing.Point(351, 23)
        Me.NomeStrisce.Name = "NomeStrisce"
        Me.NomeStrisce.Size = New System.Drawing.Size(112, 24)
        Me.NomeStrisce.TabIndex = 54
        '
        'Esci
        '
        Me.Esci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Esci.BackColor = System.Drawing.SystemColors.Control
        Me.Esci.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Esci.Image = CType(resources.GetObject("Esci.Image"), System.Drawing.Image)
        Me.Esci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Esci.Location = New System.Drawing.Point(402, 403)
        Me.Esci.Name = "Esci"
        Me.Esci.Size = New System.Drawing.Size(78, 26)
        Me.Esci.TabIndex = 84
        Me.Esci.Text = "     Esci"
        Me.Esci.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(256, 26)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 16)
        Me.Label25.TabIndex = 86
        Me.Label25.Text = "Visualizzare:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CarattStrisce
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(539, 454)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Esci)
        Me.Controls.Add(Me.TabStrisce)
        Me.Controls.Add(Me.NomeStrisce)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CarattStrisce"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Caratteristiche strisce"
        Me.TabStrisce.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pb_superficie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_raggio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.mnc_striscia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.mnc_forze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mnc_striscia As OmniaIS.CtrMiniCad
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents num_inclinazione As OmniaIS.CtrNumero
    Friend WithEvents num_larghezza As OmniaIS.CtrNumero
    Friend WithEvents num_y4 As OmniaIS.CtrNumero
    Friend WithEvents num_y3 As OmniaIS.CtrNumero
    Friend WithEvents num_y2 As OmniaIS.CtrNumero
    Friend WithEvents num_y1 As OmniaIS.CtrNumero
    Friend WithEvents num_x4 As OmniaIS.CtrNumero
    Friend WithEvents num_x3 As OmniaIS.CtrNumero
    Friend WithEvents num_x2 As OmniaIS.CtrNumero
    Friend WithEvents num_x1 As OmniaIS.CtrNumero
    Friend WithEvents Esci As System.Windows.Forms.Button
    Friend WithEvents NomeStrisce As System.Windows.Forms.ComboBox
    Friend WithEvents lb_y4 As System.Windows.Forms.Label
    Friend WithEvents lb_x4 As System.Windows.Forms.Label
    Friend WithEvents num_lunghezza As OmniaIS.CtrNumero
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents num_raggio As OmniaIS.CtrNumero
    Friend WithEvents lb_raggio As System.Windows.Forms.Label
    Friend WithEvents txt_nsuperficie As System.Windows.Forms.TextBox
    Friend WithEvents lb_superficie As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents num_w As OmniaIS.CtrNumero
    Friend WithEvents num_xd As OmniaIS.CtrNumero
    Friend WithEvents num_ed As OmniaIS.CtrNumero
    Friend WithEvents num_xs As OmniaIS.CtrNumero
    Friend WithEvents num_es As OmniaIS.CtrNumero
    Friend WithEvents num_n As OmniaIS.CtrNumero
    Friend WithEvents num_t As OmniaIS.CtrNumero
    Friend WithEvents mnc_forze As OmniaIS.CtrMiniCad
    Friend WithEvents TabStrisce As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents num_coesione As OmniaIS.CtrNumero
    Friend WithEvents num_attrito As OmniaIS.CtrNumero
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox

    Friend WithEvents pb_raggio As System.Windows.Forms.PictureBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txt_ncentro As System.Windows.Forms.TextBox
    Friend WithEvents lb_centro As System.Windows.Forms.Label
    Friend WithEvents pb_superficie As System.Windows.Forms.PictureBox
    Friend WithEvents num_u As OmniaIS.CtrNumero
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents num_h As OmniaIS.CtrNumero
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

End Class
