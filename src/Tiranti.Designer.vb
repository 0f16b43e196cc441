<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tiranti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tiranti))
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.bt_elimina = New System.Windows.Forms.Button()
        Me.bt_aggiungi = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.num_spt = New OmniaIS.CtrNumero()
        Me.num_tenses = New OmniaIS.CtrNumero()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.num_pl = New OmniaIS.CtrNumero()
        Me.num_tiroapplic = New OmniaIS.CtrNumero()
        Me.cb_pl_spt = New System.Windows.Forms.ComboBox()
        Me.cb_terreno = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cb_iniezione = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.num_diametro = New OmniaIS.CtrNumero()
        Me.num_area = New OmniaIS.CtrNumero()
        Me.num_interasse = New OmniaIS.CtrNumero()
        Me.num_inclinazione = New OmniaIS.CtrNumero()
        Me.num_lunghsig = New OmniaIS.CtrNumero()
        Me.num_lunghlib = New OmniaIS.CtrNumero()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn_ncol = New System.Windows.Forms.Button()
        Me.pan_colore = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NomeTir = New System.Windows.Forms.ComboBox()
        Me.Err_prov = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.dlg_colore = New System.Windows.Forms.ColorDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mnc_tirante = New OmniaIS.CtrMiniCad()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_nometir = New System.Windows.Forms.TextBox()
        Me.cb_esterno = New System.Windows.Forms.CheckBox()
        Me.c_web_rel = New System.Windows.Forms.WebBrowser()
        Me.c_web_pan = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.mnc_tirante, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c_web_pan.SuspendLayout()
        Me.SuspendLayout()
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(286, 380)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 67
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Conferma.Location = New System.Drawing.Point(181, 380)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(100, 26)
        Me.Conferma.TabIndex = 66
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'bt_elimina
        '
        Me.bt_elimina.BackColor = System.Drawing.SystemColors.Control
        Me.bt_elimina.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_elimina.Image = CType(resources.GetObject("bt_elimina.Image"), System.Drawing.Image)
        Me.bt_elimina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_elimina.Location = New System.Drawing.Point(286, 56)
        Me.bt_elimina.Name = "bt_elimina"
        Me.bt_elimina.Size = New System.Drawing.Size(100, 24)
        Me.bt_elimina.TabIndex = 65
        Me.bt_elimina.Text = "    Elimina"
        Me.bt_elimina.UseVisualStyleBackColor = False
        '
        'bt_aggiungi
        '
        Me.bt_aggiungi.BackColor = System.Drawing.SystemColors.Control
        Me.bt_aggiungi.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aggiungi.Image = CType(resources.GetObject("bt_aggiungi.Image"), System.Drawing.Image)
        Me.bt_aggiungi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_aggiungi.Location = New System.Drawing.Point(286, 22)
        Me.bt_aggiungi.Name = "bt_aggiungi"
        Me.bt_aggiungi.Size = New System.Drawing.Size(100, 24)
        Me.bt_aggiungi.TabIndex = 64
        Me.bt_aggiungi.Text = "    Aggiungi"
        Me.bt_aggiungi.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.num_spt)
        Me.GroupBox1.Controls.Add(Me.num_tenses)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.num_pl)
        Me.GroupBox1.Controls.Add(Me.num_tiroapplic)
        Me.GroupBox1.Controls.Add(Me.cb_pl_spt)
        Me.GroupBox1.Controls.Add(Me.cb_terreno)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cb_iniezione)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.num_diametro)
        Me.GroupBox1.Controls.Add(Me.num_area)
        Me.GroupBox1.Controls.Add(Me.num_interasse)
        Me.GroupBox1.Controls.Add(Me.num_inclinazione)
        Me.GroupBox1.Controls.Add(Me.num_lunghsig)
        Me.GroupBox1.Controls.Add(Me.num_lunghlib)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btn_ncol)
        Me.GroupBox1.Controls.Add(Me.pan_colore)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(402, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(271, 390)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Caratteristiche tirante"
        '
        'num_spt
        '
        Me.num_spt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_spt.Location = New System.Drawing.Point(142, 321)
        Me.num_spt.Name = "num_spt"
        Me.num_spt.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(0, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_spt.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(0, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 2, 6, -1, 0)
        Me.num_spt.Size = New System.Drawing.Size(100, 21)
        Me.num_spt.TabIndex = 74
        '
        'num_tenses
        '
        Me.num_tenses.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_tenses.Location = New System.Drawing.Point(147, 230)
        Me.num_tenses.Name = "num_tenses"
        Me.num_tenses.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(9, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_tenses.Size = New System.Drawing.Size(100, 21)
        Me.num_tenses.TabIndex = 73
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(18, 231)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(126, 20)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "Tensione d'esercizio"
        '
        'num_pl
        '
        Me.num_pl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_pl.Location = New System.Drawing.Point(147, 327)
        Me.num_pl.Name = "num_pl"
        Me.num_pl.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(9, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_pl.Size = New System.Drawing.Size(100, 21)
        Me.num_pl.TabIndex = 71
        '
        'num_tiroapplic
        '
        Me.num_tiroapplic.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_tiroapplic.Location = New System.Drawing.Point(147, 200)
        Me.num_tiroapplic.Name = "num_tiroapplic"
        Me.num_tiroapplic.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(6, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_tiroapplic.Size = New System.Drawing.Size(100, 21)
        Me.num_tiroapplic.TabIndex = 68
        '
        'cb_pl_spt
        '
        Me.cb_pl_spt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_pl_spt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_pl_spt.FormattingEnabled = True
        Me.cb_pl_spt.Location = New System.Drawing.Point(21, 323)
        Me.cb_pl_spt.Name = "cb_pl_spt"
        Me.cb_pl_spt.Size = New System.Drawing.Size(100, 23)
        Me.cb_pl_spt.TabIndex = 66
        '
        'cb_terreno
        '
        Me.cb_terreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_terreno.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_terreno.FormattingEnabled = True
        Me.cb_terreno.Location = New System.Drawing.Point(147, 292)
        Me.cb_terreno.Name = "cb_terreno"
        Me.cb_terreno.Size = New System.Drawing.Size(100, 23)
        Me.cb_terreno.TabIndex = 65
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 294)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 20)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Terreno fondazione"
        Me.ToolTip1.SetToolTip(Me.Label10, "Metodo IGU (Iniezione Globale Unica)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Metdo IRS (Iniezione Ripetuta Selettiva)")
        '
        'cb_iniezione
        '
        Me.cb_iniezione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_iniezione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_iniezione.FormattingEnabled = True
        Me.cb_iniezione.Location = New System.Drawing.Point(147, 261)
        Me.cb_iniezione.Name = "cb_iniezione"
        Me.cb_iniezione.Size = New System.Drawing.Size(100, 23)
        Me.cb_iniezione.TabIndex = 63
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 263)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 20)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Tipo iniezione"
        Me.ToolTip1.SetToolTip(Me.Label9, "Metodo IGU (Iniezione Globale Unica)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Metdo IRS (Iniezione Ripetuta Selettiva)")
        '
        'num_diametro
        '
        Me.num_diametro.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_diametro.Location = New System.Drawing.Point(147, 170)
        Me.num_diametro.Name = "num_diametro"
        Me.num_diametro.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_diametro.Size = New System.Drawing.Size(100, 21)
        Me.num_diametro.TabIndex = 60
        '
        'num_area
        '
        Me.num_area.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_area.Location = New System.Drawing.Point(147, 140)
        Me.num_area.Name = "num_area"
        Me.num_area.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(3, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_area.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -1, 0)
        Me.num_area.Size = New System.Drawing.Size(100, 21)
        Me.num_area.TabIndex = 59
        '
        'num_interasse
        '
        Me.num_interasse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_interasse.Location = New System.Drawing.Point(147, 110)
        Me.num_interasse.Name = "num_interasse"
        Me.num_interasse.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_interasse.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -1, 0)
        Me.num_interasse.Size = New System.Drawing.Size(100, 21)
        Me.num_interasse.TabIndex = 58
        '
        'num_inclinazione
        '
        Me.num_inclinazione.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_inclinazione.Location = New System.Drawing.Point(147, 80)
        Me.num_inclinazione.Name = "num_inclinazione"
        Me.num_inclinazione.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(1, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_inclinazione.NumOpzioni = New OmniaIS.UMis.OpzTestoNumero(CType(1, OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento), 1, 6, -1, 0)
        Me.num_inclinazione.Size = New System.Drawing.Size(100, 21)
        Me.num_inclinazione.TabIndex = 57
        '
        'num_lunghsig
        '
        Me.num_lunghsig.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_lunghsig.Location = New System.Drawing.Point(147, 50)
        Me.num_lunghsig.Name = "num_lunghsig"
        Me.num_lunghsig.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_lunghsig.Size = New System.Drawing.Size(100, 21)
        Me.num_lunghsig.TabIndex = 56
        '
        'num_lunghlib
        '
        Me.num_lunghlib.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_lunghlib.Location = New System.Drawing.Point(147, 21)
        Me.num_lunghlib.Name = "num_lunghlib"
        Me.num_lunghlib.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_lunghlib.Size = New System.Drawing.Size(100, 21)
        Me.num_lunghlib.TabIndex = 55
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(18, 171)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 20)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Diam. perforazione"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(18, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 20)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Tiro applicato"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(18, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 20)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Area resistente"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 20)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Interasse"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 20)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Inclinazione"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 20)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Lunghezza sigillata"
        '
        'btn_ncol
        '
        Me.btn_ncol.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ncol.Image = CType(resources.GetObject("btn_ncol.Image"), System.Drawing.Image)
        Me.btn_ncol.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ncol.Location = New System.Drawing.Point(21, 354)
        Me.btn_ncol.Name = "btn_ncol"
        Me.btn_ncol.Size = New System.Drawing.Size(100, 24)
        Me.btn_ncol.TabIndex = 32
        Me.btn_ncol.Text = "    Colore"
        '
        'pan_colore
        '
        Me.pan_colore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pan_colore.Location = New System.Drawing.Point(147, 354)
        Me.pan_colore.Name = "pan_colore"
        Me.pan_colore.Size = New System.Drawing.Size(100, 24)
        Me.pan_colore.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 20)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Lunghezza libera"
        '
        'NomeTir
        '
        Me.NomeTir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NomeTir.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomeTir.Location = New System.Drawing.Point(22, 24)
        Me.NomeTir.Name = "NomeTir"
        Me.NomeTir.Size = New System.Drawing.Size(240, 23)
        Me.NomeTir.TabIndex = 63
        '
        'Err_prov
        '
        Me.Err_prov.ContainerControl = Me
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.mnc_tirante)
        Me.Panel1.Location = New System.Drawing.Point(23, 96)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(363, 264)
        Me.Panel1.TabIndex = 68
        '
        'mnc_tirante
        '
        Me.mnc_tirante.BackColor = System.Drawing.SystemColors.Window
        Me.mnc_tirante.CadNodiDistanza = 15
        Me.mnc_tirante.CadTrappolaDistanza = 15
        Me.mnc_tirante.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnc_tirante.Location = New System.Drawing.Point(0, 0)
        Me.mnc_tirante.Name = "mnc_tirante"
        Me.mnc_tirante.Size = New System.Drawing.Size(361, 262)
        Me.mnc_tirante.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 20)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "Nome tirante"
        '
        'txt_nometir
        '
        Me.txt_nometir.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nometir.Location = New System.Drawing.Point(108, 58)
        Me.txt_nometir.Name = "txt_nometir"
        Me.txt_nometir.Size = New System.Drawing.Size(154, 21)
        Me.txt_nometir.TabIndex = 69
        '
        'cb_esterno
        '
        Me.cb_esterno.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_esterno.Location = New System.Drawing.Point(23, 363)
        Me.cb_esterno.Name = "cb_esterno"
        Me.cb_esterno.Size = New System.Drawing.Size(154, 48)
        Me.cb_esterno.TabIndex = 71
        Me.cb_esterno.Text = "Considerare il tirante solo se il bulbo è totalmente esterno alla superficie."
        Me.cb_esterno.UseVisualStyleBackColor = True
        '
        'c_web_rel
        '
        Me.c_web_rel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c_web_rel.Location = New System.Drawing.Point(0, 0)
        Me.c_web_rel.MinimumSize = New System.Drawing.Size(20, 20)
        Me.c_web_rel.Name = "c_web_rel"
        Me.c_web_rel.Size = New System.Drawing.Size(427, 401)
        Me.c_web_rel.TabIndex = 91
        '
        'c_web_pan
        '
        Me.c_web_pan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_web_pan.Controls.Add(Me.c_web_rel)
        Me.c_web_pan.Location = New System.Drawing.Point(679, 12)
        Me.c_web_pan.Name = "c_web_pan"
        Me.c_web_pan.Size = New System.Drawing.Size(427, 401)
        Me.c_web_pan.TabIndex = 92
        '
        'Tiranti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1118, 425)
        Me.ControlBox = False
        Me.Controls.Add(Me.c_web_pan)
        Me.Controls.Add(Me.cb_esterno)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_nometir)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.bt_elimina)
        Me.Controls.Add(Me.bt_aggiungi)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.NomeTir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tiranti"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tiranti"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.Err_prov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.mnc_tirante, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c_web_pan.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents bt_elimina As System.Windows.Forms.Button
    Friend WithEvents bt_aggiungi As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_ncol As System.Windows.Forms.Button
    Friend WithEvents pan_colore As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Err_prov As System.Windows.Forms.ErrorProvider
    Friend WithEvents dlg_colore As System.Windows.Forms.ColorDialog
    Friend WithEvents NomeTir As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mnc_tirante As OmniaIS.CtrMiniCad
    Friend WithEvents num_lunghlib As OmniaIS.CtrNumero
    Friend WithEvents num_lunghsig As OmniaIS.CtrNumero
    Friend WithEvents num_inclinazione As OmniaIS.CtrNumero
    Friend WithEvents num_interasse As OmniaIS.CtrNumero
    Friend WithEvents num_area As OmniaIS.CtrNumero
    Friend WithEvents num_diametro As OmniaIS.CtrNumero
    Friend WithEvents cb_iniezione As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cb_terreno As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cb_pl_spt As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num_tiroapplic As OmniaIS.CtrNumero
    Friend WithEvents num_pl As OmniaIS.CtrNumero
    Friend WithEvents num_tenses As OmniaIS.CtrNumero
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cb_esterno As System.Windows.Forms.CheckBox
    Friend WithEvents c_web_rel As System.Windows.Forms.WebBrowser
    Friend WithEvents num_spt As OmniaIS.CtrNumero
    Friend WithEvents c_web_pan As System.Windows.Forms.Panel
    Friend WithEvents txt_nometir As System.Windows.Forms.TextBox
End Class
