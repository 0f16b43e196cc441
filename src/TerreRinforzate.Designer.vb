Partial Class TerreRinforzate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TerreRinforzate))
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.bt_elimina = New System.Windows.Forms.Button()
        Me.bt_aggiungi = New System.Windows.Forms.Button()
        Me.NomeTer = New System.Windows.Forms.ComboBox()
        Me.Err_prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.dlg_colore = New System.Windows.Forms.ColorDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mnc_terre = New OmniaIS.CtrMiniCad()
        Me.num_restrazione = New OmniaIS.CtrNumero()
        Me.num_inclinazione = New OmniaIS.CtrNumero()
        Me.num_lunghezza = New OmniaIS.CtrNumero()
        Me.num_interasse = New OmniaIS.CtrNumero()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.num_fsltdsp = New OmniaIS.CtrNumero()
        Me.num_alfa = New OmniaIS.CtrNumero()
        Me.num_cds = New OmniaIS.CtrNumero()
        Me.num_cpo = New OmniaIS.CtrNumero()
        Me.num_numrinf = New OmniaIS.CtrNumero()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.num_risvolto = New OmniaIS.CtrNumero()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.num_coesioner = New OmniaIS.CtrNumero()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.num_angolor = New OmniaIS.CtrNumero()
        Me.num_pesor = New OmniaIS.CtrNumero()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txt_nometer = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TipoRinforzo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_ncol = New System.Windows.Forms.Button()
        Me.pan_colore = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.num_coesiones = New OmniaIS.CtrNumero()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.num_angolos = New OmniaIS.CtrNumero()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.num_pesos = New OmniaIS.CtrNumero()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.num_coesionef = New OmniaIS.CtrNumero()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.num_angolof = New OmniaIS.CtrNumero()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.num_pesof = New OmniaIS.CtrNumero()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.rb_durataq0 = New System.Windows.Forms.RadioButton()
        Me.rb_durataq1 = New System.Windows.Forms.RadioButton()
        Me.num_valoreq = New OmniaIS.CtrNumero()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.c_web_rel = New System.Windows.Forms.WebBrowser()
        Me.c_web_pan = New System.Windows.Forms.Panel()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.mnc_terre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.c_web_pan.SuspendLayout()
        Me.SuspendLayout()
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(438, 461)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 79
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Conferma.Location = New System.Drawing.Point(293, 461)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(100, 26)
        Me.Conferma.TabIndex = 78
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        Me.bt_elimina.BackColor = System.Drawing.SystemColors.Control
        Me.bt_elimina.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_elimina.Image = CType(resources.GetObject("bt_elimina.Image"), System.Drawing.Image)
        Me.bt_elimina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_elimina.Location = New System.Drawing.Point(438, 18)
        Me.bt_elimina.Name = "bt_elimina"
        Me.bt_elimina.Size = New System.Drawing.Size(100, 24)
        Me.bt_elimina.TabIndex = 77
        Me.bt_elimina.Text = "    Elimina"
        Me.bt_elimina.UseVisualStyleBackColor = False
        Me.bt_aggiungi.BackColor = System.Drawing.SystemColors.Control
        Me.bt_aggiungi.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aggiungi.Image = CType(resources.GetObject("bt_aggiungi.Image"), System.Drawing.Image)
        Me.bt_aggiungi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_aggiungi.Location = New System.Drawing.Point(293, 18)
        Me.bt_aggiungi.Name = "bt_aggiungi"
        Me.bt_aggiungi.Size = New System.Drawing.Size(100, 24)
        Me.bt_aggiungi.TabIndex = 76
        Me.bt_aggiungi.Text = "    Aggiungi"
        Me.bt_aggiungi.UseVisualStyleBackColor = False
        Me.NomeTer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NomeTer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomeTer.Location = New System.Drawing.Point(18, 18)
        Me.NomeTer.Name = "NomeTer"
        Me.NomeTer.Size = New System.Drawing.Size(240, 23)
        Me.NomeTer.TabIndex = 75
        Me.Err_prov.ContainerControl = Me
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.mnc_terre)
        Me.Panel1.Location = New System.Drawing.Point(18, 57)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 254)
        Me.Panel1.TabIndex = 80
        Me.mnc_terre.BackColor = System.Drawing.SystemColors.Window
        Me.mnc_terre.CadNodiDistanza = 15
        Me.mnc_terre.CadTrappolaDistanza = 15
        Me.mnc_terre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnc_terre.Location = New System.Drawing.Point(0, 0)
        Me.mnc_terre.Name = "mnc_terre"
        Me.mnc_terre.Size = New System.Drawing.Size(238, 252)
        Me.mnc_terre.TabIndex = 0
        Me.num_restrazione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_restrazione.Location = New System.Drawing.Point(150, 232)
        Me.num_restrazione.Name = "num_restrazione"
        Me.num_restrazione.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(8, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_restrazione.Size = New System.Drawing.Size(110, 21)
        Me.num_restrazione.TabIndex = 80
        Me.num_inclinazione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_inclinazione.Location = New System.Drawing.Point(150, 125)
        Me.num_inclinazione.Name = "num_inclinazione"
        Me.num_inclinazione.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_inclinazione.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -1, 0)
        Me.num_inclinazione.Size = New System.Drawing.Size(110, 21)
        Me.num_inclinazione.TabIndex = 79
        Me.num_lunghezza.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_lunghezza.Location = New System.Drawing.Point(150, 72)
        Me.num_lunghezza.Name = "num_lunghezza"
        Me.num_lunghezza.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_lunghezza.Size = New System.Drawing.Size(110, 21)
        Me.num_lunghezza.TabIndex = 78
        Me.num_interasse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_interasse.Location = New System.Drawing.Point(150, 46)
        Me.num_interasse.Name = "num_interasse"
        Me.num_interasse.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_interasse.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -1, 0)
        Me.num_interasse.Size = New System.Drawing.Size(110, 21)
        Me.num_interasse.TabIndex = 77
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 125)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Inclinazione"
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 20)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Lunghezza rinforzi"
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 20)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Resist. a trazione"
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 20)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Interasse rinforzi"
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Numero rinforzi"
        Me.GroupBox1.Controls.Add(Me.num_fsltdsp)
        Me.GroupBox1.Controls.Add(Me.num_alfa)
        Me.GroupBox1.Controls.Add(Me.num_cds)
        Me.GroupBox1.Controls.Add(Me.num_cpo)
        Me.GroupBox1.Controls.Add(Me.num_numrinf)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.num_risvolto)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.num_restrazione)
        Me.GroupBox1.Controls.Add(Me.num_inclinazione)
        Me.GroupBox1.Controls.Add(Me.num_lunghezza)
        Me.GroupBox1.Controls.Add(Me.num_interasse)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(278, 156)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 299)
        Me.GroupBox1.TabIndex = 74
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Caratteristiche terra rinforzata"
        Me.num_fsltdsp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_fsltdsp.Location = New System.Drawing.Point(150, 259)
        Me.num_fsltdsp.Name = "num_fsltdsp"
        Me.num_fsltdsp.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(0, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_fsltdsp.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(0, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -1, 0)
        Me.num_fsltdsp.Size = New System.Drawing.Size(110, 21)
        Me.num_fsltdsp.TabIndex = 95
        Me.num_alfa.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_alfa.Location = New System.Drawing.Point(150, 206)
        Me.num_alfa.Name = "num_alfa"
        Me.num_alfa.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(0, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_alfa.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(0, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -1, 0)
        Me.num_alfa.Size = New System.Drawing.Size(110, 21)
        Me.num_alfa.TabIndex = 94
        Me.num_cds.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_cds.Location = New System.Drawing.Point(150, 179)
        Me.num_cds.Name = "num_cds"
        Me.num_cds.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(0, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_cds.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(0, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -1, 0)
        Me.num_cds.Size = New System.Drawing.Size(110, 21)
        Me.num_cds.TabIndex = 93
        Me.num_cpo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_cpo.Location = New System.Drawing.Point(150, 152)
        Me.num_cpo.Name = "num_cpo"
        Me.num_cpo.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(0, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_cpo.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(0, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -1, 0)
        Me.num_cpo.Size = New System.Drawing.Size(110, 21)
        Me.num_cpo.TabIndex = 92
        Me.num_numrinf.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_numrinf.Location = New System.Drawing.Point(150, 19)
        Me.num_numrinf.Name = "num_numrinf"
        Me.num_numrinf.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(0, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_numrinf.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(0, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -1, 0)
        Me.num_numrinf.Size = New System.Drawing.Size(110, 21)
        Me.num_numrinf.TabIndex = 91
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 178)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(138, 20)
        Me.Label15.TabIndex = 89
        Me.Label15.Text = "Coeff. Cds"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 205)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(138, 20)
        Me.Label14.TabIndex = 87
        Me.Label14.Text = "Coeff. scala"
        Me.ToolTip1.SetToolTip(Me.Label14, "Coefficiente di interazione suolo/rinforzo, è" & vbCrLf & "variabile a seconda del tipo di rinforzo ed è" & vbCrLf & "indicato nelle caratteristiche tecniche dello" & vbCrLf & "stesso.Varia tra 0,5 e 1,0.")
        Me.num_risvolto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_risvolto.Location = New System.Drawing.Point(150, 98)
        Me.num_risvolto.Name = "num_risvolto"
        Me.num_risvolto.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_risvolto.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -1, 0)
        Me.num_risvolto.Size = New System.Drawing.Size(110, 21)
        Me.num_risvolto.TabIndex = 86
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 98)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(124, 20)
        Me.Label13.TabIndex = 85
        Me.Label13.Text = "Lunghezza risvolto"
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 259)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 20)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "Fattore res. traz."
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(138, 20)
        Me.Label7.TabIndex = 81
        Me.Label7.Text = "Coeff. Cpo"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        Me.num_coesioner.Enabled = False
        Me.num_coesioner.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_coesioner.Location = New System.Drawing.Point(115, 6)
        Me.num_coesioner.Name = "num_coesioner"
        Me.num_coesioner.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(9, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_coesioner.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -5, 0)
        Me.num_coesioner.Size = New System.Drawing.Size(90, 21)
        Me.num_coesioner.TabIndex = 73
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 20)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "Coesione"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.num_angolor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_angolor.Location = New System.Drawing.Point(115, 32)
        Me.num_angolor.Name = "num_angolor"
        Me.num_angolor.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_angolor.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -5, 0)
        Me.num_angolor.Size = New System.Drawing.Size(90, 21)
        Me.num_angolor.TabIndex = 71
        Me.num_pesor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_pesor.Location = New System.Drawing.Point(90, 58)
        Me.num_pesor.Name = "num_pesor"
        Me.num_pesor.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(10, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_pesor.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 4, 6, -5, 0)
        Me.num_pesor.Size = New System.Drawing.Size(115, 21)
        Me.num_pesor.TabIndex = 70
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 20)
        Me.Label10.TabIndex = 69
        Me.Label10.Text = "Angolo attrito"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 58)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 20)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Peso"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GroupBox3.Controls.Add(Me.txt_nometer)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.TipoRinforzo)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.btn_ncol)
        Me.GroupBox3.Controls.Add(Me.pan_colore)
        Me.GroupBox3.Location = New System.Drawing.Point(278, 51)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 103)
        Me.GroupBox3.TabIndex = 88
        Me.GroupBox3.TabStop = False
        Me.txt_nometer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nometer.Location = New System.Drawing.Point(152, 15)
        Me.txt_nometer.Name = "txt_nometer"
        Me.txt_nometer.Size = New System.Drawing.Size(110, 21)
        Me.txt_nometer.TabIndex = 92
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 20)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Nome terra rinforzata"
        Me.TipoRinforzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoRinforzo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TipoRinforzo.ItemHeight = 15
        Me.TipoRinforzo.Location = New System.Drawing.Point(152, 41)
        Me.TipoRinforzo.Name = "TipoRinforzo"
        Me.TipoRinforzo.Size = New System.Drawing.Size(110, 23)
        Me.TipoRinforzo.TabIndex = 90
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 20)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "Tipo rinforzo utilizzato"
        Me.btn_ncol.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ncol.Image = CType(resources.GetObject("btn_ncol.Image"), System.Drawing.Image)
        Me.btn_ncol.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ncol.Location = New System.Drawing.Point(15, 69)
        Me.btn_ncol.Name = "btn_ncol"
        Me.btn_ncol.Size = New System.Drawing.Size(100, 24)
        Me.btn_ncol.TabIndex = 88
        Me.btn_ncol.Text = "    Colore"
        Me.pan_colore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pan_colore.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pan_colore.Location = New System.Drawing.Point(152, 69)
        Me.pan_colore.Name = "pan_colore"
        Me.pan_colore.Size = New System.Drawing.Size(110, 24)
        Me.pan_colore.TabIndex = 87
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 7)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(211, 26)
        Me.Label23.TabIndex = 84
        Me.Label23.Text = "Carico distribuito sul rilevato, considerato" & vbCrLf & "SOLO per verifiche INTERNE e ESTERNE" & vbCrLf
        Me.ToolTip1.SetToolTip(Me.Label23, "Il carico ha influenza sulle verifiche INTERNE ed ESTERNE della" & vbCrLf & "terra rinforzata, ma non viene considerato per le verifiche" & vbCrLf & "GLOBALI e MISTE della stabilità di pendio.")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(19, 321)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(239, 134)
        Me.TabControl1.TabIndex = 89
        Me.TabPage1.Controls.Add(Me.num_coesioner)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.num_angolor)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.num_pesor)
        Me.TabPage1.Location = New System.Drawing.Point(4, 40)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(231, 90)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Terreno rinforzato (interno)"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage2.Controls.Add(Me.num_coesiones)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.num_angolos)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.num_pesos)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(231, 90)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Terreno sostenuto"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.num_coesiones.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_coesiones.Location = New System.Drawing.Point(115, 6)
        Me.num_coesiones.Name = "num_coesiones"
        Me.num_coesiones.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(9, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_coesiones.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -5, 0)
        Me.num_coesiones.Size = New System.Drawing.Size(90, 21)
        Me.num_coesiones.TabIndex = 79
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 20)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "Coesione"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(9, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 20)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "Peso"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.num_angolos.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_angolos.Location = New System.Drawing.Point(115, 32)
        Me.num_angolos.Name = "num_angolos"
        Me.num_angolos.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_angolos.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -5, 0)
        Me.num_angolos.Size = New System.Drawing.Size(90, 21)
        Me.num_angolos.TabIndex = 77
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(9, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 20)
        Me.Label18.TabIndex = 75
        Me.Label18.Text = "Angolo attrito"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.num_pesos.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_pesos.Location = New System.Drawing.Point(90, 58)
        Me.num_pesos.Name = "num_pesos"
        Me.num_pesos.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(10, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_pesos.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 4, 6, -5, 0)
        Me.num_pesos.Size = New System.Drawing.Size(115, 21)
        Me.num_pesos.TabIndex = 76
        Me.TabPage3.Controls.Add(Me.num_coesionef)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.num_angolof)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.num_pesof)
        Me.TabPage3.Location = New System.Drawing.Point(4, 40)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(231, 90)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Terreno fondazione"
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.num_coesionef.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_coesionef.Location = New System.Drawing.Point(115, 6)
        Me.num_coesionef.Name = "num_coesionef"
        Me.num_coesionef.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(9, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_coesionef.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -5, 0)
        Me.num_coesionef.Size = New System.Drawing.Size(90, 21)
        Me.num_coesionef.TabIndex = 79
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(9, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(78, 20)
        Me.Label19.TabIndex = 78
        Me.Label19.Text = "Coesione"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(9, 58)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 20)
        Me.Label20.TabIndex = 74
        Me.Label20.Text = "Peso"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.num_angolof.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_angolof.Location = New System.Drawing.Point(115, 32)
        Me.num_angolof.Name = "num_angolof"
        Me.num_angolof.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_angolof.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -5, 0)
        Me.num_angolof.Size = New System.Drawing.Size(90, 21)
        Me.num_angolof.TabIndex = 77
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(9, 32)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 20)
        Me.Label21.TabIndex = 75
        Me.Label21.Text = "Angolo attrito"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.num_pesof.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_pesof.Location = New System.Drawing.Point(90, 58)
        Me.num_pesof.Name = "num_pesof"
        Me.num_pesof.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(10, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_pesof.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 4, 6, -5, 0)
        Me.num_pesof.Size = New System.Drawing.Size(115, 21)
        Me.num_pesof.TabIndex = 76
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.rb_durataq0)
        Me.TabPage4.Controls.Add(Me.rb_durataq1)
        Me.TabPage4.Controls.Add(Me.num_valoreq)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Location = New System.Drawing.Point(4, 40)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(231, 90)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Sovraccarico"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.rb_durataq0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_durataq0.Location = New System.Drawing.Point(12, 65)
        Me.rb_durataq0.Name = "rb_durataq0"
        Me.rb_durataq0.Size = New System.Drawing.Size(95, 21)
        Me.rb_durataq0.TabIndex = 83
        Me.rb_durataq0.Text = "Permanente"
        Me.rb_durataq1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_durataq1.Location = New System.Drawing.Point(136, 65)
        Me.rb_durataq1.Name = "rb_durataq1"
        Me.rb_durataq1.Size = New System.Drawing.Size(85, 21)
        Me.rb_durataq1.TabIndex = 82
        Me.rb_durataq1.Text = "Variabile"
        Me.num_valoreq.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_valoreq.Location = New System.Drawing.Point(105, 41)
        Me.num_valoreq.Name = "num_valoreq"
        Me.num_valoreq.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(9, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_valoreq.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -5, 0)
        Me.num_valoreq.Size = New System.Drawing.Size(100, 21)
        Me.num_valoreq.TabIndex = 81
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(9, 41)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(78, 20)
        Me.Label22.TabIndex = 80
        Me.Label22.Text = "Carico"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.c_web_rel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c_web_rel.Location = New System.Drawing.Point(0, 0)
        Me.c_web_rel.MinimumSize = New System.Drawing.Size(20, 20)
        Me.c_web_rel.Name = "c_web_rel"
        Me.c_web_rel.Size = New System.Drawing.Size(471, 475)
        Me.c_web_rel.TabIndex = 90
        Me.c_web_pan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_web_pan.Controls.Add(Me.c_web_rel)
        Me.c_web_pan.Location = New System.Drawing.Point(564, 12)
        Me.c_web_pan.Name = "c_web_pan"
        Me.c_web_pan.Size = New System.Drawing.Size(471, 475)
        Me.c_web_pan.TabIndex = 91
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1047, 499)
        Me.Controls.Add(Me.c_web_pan)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.bt_elimina)
        Me.Controls.Add(Me.bt_aggiungi)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.NomeTer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TerreRinforzate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Terre rinforzate"
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.mnc_terre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.c_web_pan.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents bt_elimina As System.Windows.Forms.Button
    Friend WithEvents bt_aggiungi As System.Windows.Forms.Button
    Friend WithEvents NomeTer As System.Windows.Forms.ComboBox
    Friend WithEvents Err_prov As System.Windows.Forms.ErrorProvider
    Friend WithEvents dlg_colore As System.Windows.Forms.ColorDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mnc_terre As OmniaIS.CtrMiniCad
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents num_restrazione As OmniaIS.CtrNumero
    Friend WithEvents num_inclinazione As OmniaIS.CtrNumero
    Friend WithEvents num_lunghezza As OmniaIS.CtrNumero
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents num_angolor As OmniaIS.CtrNumero
    Friend WithEvents num_pesor As OmniaIS.CtrNumero
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents num_coesioner As OmniaIS.CtrNumero
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_nometer As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TipoRinforzo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn_ncol As System.Windows.Forms.Button
    Friend WithEvents pan_colore As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents num_risvolto As OmniaIS.CtrNumero
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents num_coesiones As OmniaIS.CtrNumero
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents num_angolos As OmniaIS.CtrNumero
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents num_pesos As OmniaIS.CtrNumero
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents num_coesionef As OmniaIS.CtrNumero
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents num_angolof As OmniaIS.CtrNumero
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents num_pesof As OmniaIS.CtrNumero
    Friend WithEvents c_web_rel As System.Windows.Forms.WebBrowser
    Friend WithEvents num_fsltdsp As OmniaIS.CtrNumero
    Friend WithEvents num_alfa As OmniaIS.CtrNumero
    Friend WithEvents num_cds As OmniaIS.CtrNumero
    Friend WithEvents num_cpo As OmniaIS.CtrNumero
    Friend WithEvents num_numrinf As OmniaIS.CtrNumero
    Friend WithEvents c_web_pan As System.Windows.Forms.Panel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents num_valoreq As OmniaIS.CtrNumero
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents rb_durataq0 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_durataq1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents num_interasse As OmniaIS.CtrNumero
End Class
