<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuperficieCirc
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuperficieCirc))
        Me.gb_maglia = New System.Windows.Forms.GroupBox()
        Me.txt_ypunti = New System.Windows.Forms.TextBox()
        Me.txt_xpunti = New System.Windows.Forms.TextBox()
        Me.num_ypasso = New OmniaIS.CtrNumero()
        Me.num_xpasso = New OmniaIS.CtrNumero()
        Me.num_yorigine = New OmniaIS.CtrNumero()
        Me.num_xorigine = New OmniaIS.CtrNumero()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gb_raggio = New System.Windows.Forms.GroupBox()
        Me.num_raggio = New OmniaIS.CtrNumero()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rb_variabile = New System.Windows.Forms.RadioButton()
        Me.rb_costante = New System.Windows.Forms.RadioButton()
        Me.txt_numincr = New System.Windows.Forms.TextBox()
        Me.num_raggioincr = New OmniaIS.CtrNumero()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gri_segmento = New OmniaIS.CtrGriStringhe()
        Me.gb_cerchio = New System.Windows.Forms.GroupBox()
        Me.num_xp2 = New OmniaIS.CtrNumero()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.num_yp2 = New OmniaIS.CtrNumero()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.num_xp1 = New OmniaIS.CtrNumero()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.num_yp1 = New OmniaIS.CtrNumero()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.gb_tangente = New System.Windows.Forms.GroupBox()
        Me.lb_segmento = New System.Windows.Forms.Label()
        Me.DisegnaPunti = New System.Windows.Forms.Button()
        Me.Cancella = New System.Windows.Forms.Button()
        Me.Aggiungi = New System.Windows.Forms.Button()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Err = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gb_maglia.SuspendLayout()
        Me.gb_raggio.SuspendLayout()
        Me.gb_cerchio.SuspendLayout()
        Me.gb_tangente.SuspendLayout()
        CType(Me.Err, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb_maglia
        '
        Me.gb_maglia.Controls.Add(Me.txt_ypunti)
        Me.gb_maglia.Controls.Add(Me.txt_xpunti)
        Me.gb_maglia.Controls.Add(Me.num_ypasso)
        Me.gb_maglia.Controls.Add(Me.num_xpasso)
        Me.gb_maglia.Controls.Add(Me.num_yorigine)
        Me.gb_maglia.Controls.Add(Me.num_xorigine)
        Me.gb_maglia.Controls.Add(Me.Label6)
        Me.gb_maglia.Controls.Add(Me.Label5)
        Me.gb_maglia.Controls.Add(Me.Label4)
        Me.gb_maglia.Controls.Add(Me.Label3)
        Me.gb_maglia.Controls.Add(Me.Label2)
        Me.gb_maglia.Controls.Add(Me.Label1)
        Me.gb_maglia.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_maglia.Location = New System.Drawing.Point(20, 15)
        Me.gb_maglia.Name = "gb_maglia"
        Me.gb_maglia.Size = New System.Drawing.Size(366, 115)
        Me.gb_maglia.TabIndex = 1
        Me.gb_maglia.TabStop = False
        Me.gb_maglia.Text = "Maglia dei centri"
        '
        'txt_ypunti
        '
        Me.txt_ypunti.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ypunti.Location = New System.Drawing.Point(276, 84)
        Me.txt_ypunti.Name = "txt_ypunti"
        Me.txt_ypunti.Size = New System.Drawing.Size(66, 21)
        Me.txt_ypunti.TabIndex = 60
        '
        'txt_xpunti
        '
        Me.txt_xpunti.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_xpunti.Location = New System.Drawing.Point(92, 84)
        Me.txt_xpunti.Name = "txt_xpunti"
        Me.txt_xpunti.Size = New System.Drawing.Size(66, 21)
        Me.txt_xpunti.TabIndex = 59
        '
        'num_ypasso
        '
        Me.num_ypasso.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_ypasso.Location = New System.Drawing.Point(276, 54)
        Me.num_ypasso.Name = "num_ypasso"
        Me.num_ypasso.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_ypasso.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_ypasso.Size = New System.Drawing.Size(66, 21)
        Me.num_ypasso.TabIndex = 58
        '
        'num_xpasso
        '
        Me.num_xpasso.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_xpasso.Location = New System.Drawing.Point(92, 54)
        Me.num_xpasso.Name = "num_xpasso"
        Me.num_xpasso.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_xpasso.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_xpasso.Size = New System.Drawing.Size(66, 21)
        Me.num_xpasso.TabIndex = 57
        '
        'num_yorigine
        '
        Me.num_yorigine.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_yorigine.Location = New System.Drawing.Point(276, 24)
        Me.num_yorigine.Name = "num_yorigine"
        Me.num_yorigine.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_yorigine.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_yorigine.Size = New System.Drawing.Size(66, 21)
        Me.num_yorigine.TabIndex = 56
        '
        'num_xorigine
        '
        Me.num_xorigine.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_xorigine.Location = New System.Drawing.Point(92, 24)
        Me.num_xorigine.Name = "num_xorigine"
        Me.num_xorigine.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_xorigine.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_xorigine.Size = New System.Drawing.Size(66, 21)
        Me.num_xorigine.TabIndex = 55
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(195, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "N intervalli y"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 20)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "N intervalli x"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(195, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Passo y"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Passo x"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(195, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "y origine"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "x origine"
        '
        'gb_raggio
        '
        Me.gb_raggio.Controls.Add(Me.num_raggio)
        Me.gb_raggio.Controls.Add(Me.Label7)
        Me.gb_raggio.Controls.Add(Me.rb_variabile)
        Me.gb_raggio.Controls.Add(Me.rb_costante)
        Me.gb_raggio.Controls.Add(Me.txt_numincr)
        Me.gb_raggio.Controls.Add(Me.num_raggioincr)
        Me.gb_raggio.Controls.Add(Me.Label8)
        Me.gb_raggio.Controls.Add(Me.Label10)
        Me.gb_raggio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_raggio.Location = New System.Drawing.Point(20, 140)
        Me.gb_raggio.Name = "gb_raggio"
        Me.gb_raggio.Size = New System.Drawing.Size(366, 115)
        Me.gb_raggio.TabIndex = 2
        Me.gb_raggio.TabStop = False
        Me.gb_raggio.Text = "Definizione del raggio"
        '
        'num_raggio
        '
        Me.num_raggio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_raggio.Location = New System.Drawing.Point(92, 24)
        Me.num_raggio.Name = "num_raggio"
        Me.num_raggio.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_raggio.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_raggio.Size = New System.Drawing.Size(66, 21)
        Me.num_raggio.TabIndex = 63
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 20)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "Raggio"
        '
        'rb_variabile
        '
        Me.rb_variabile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_variabile.Location = New System.Drawing.Point(191, 50)
        Me.rb_variabile.Name = "rb_variabile"
        Me.rb_variabile.Size = New System.Drawing.Size(87, 23)
        Me.rb_variabile.TabIndex = 61
        Me.rb_variabile.Text = "Variabile"
        '
        'rb_costante
        '
        Me.rb_costante.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_costante.Location = New System.Drawing.Point(15, 50)
        Me.rb_costante.Name = "rb_costante"
        Me.rb_costante.Size = New System.Drawing.Size(87, 23)
        Me.rb_costante.TabIndex = 60
        Me.rb_costante.Text = "Costante"
        '
        'txt_numincr
        '
        Me.txt_numincr.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_numincr.Location = New System.Drawing.Point(276, 80)
        Me.txt_numincr.Name = "txt_numincr"
        Me.txt_numincr.Size = New System.Drawing.Size(66, 21)
        Me.txt_numincr.TabIndex = 59
        '
        'num_raggioincr
        '
        Me.num_raggioincr.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_raggioincr.Location = New System.Drawing.Point(92, 80)
        Me.num_raggioincr.Name = "num_raggioincr"
        Me.num_raggioincr.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_raggioincr.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_raggioincr.Size = New System.Drawing.Size(66, 21)
        Me.num_raggioincr.TabIndex = 57
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(188, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 20)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Num. increm."
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 20)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Increm. rag."
        '
        'gri_segmento
        '
        Me.gri_segmento.AutoScroll = True
        Me.gri_segmento.AutoScrollMinSize = New System.Drawing.Size(41, 21)
        Me.gri_segmento.BackColor = System.Drawing.SystemColors.Window
        Me.gri_segmento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gri_segmento.GriSelezioneMultipla = True
        Me.gri_segmento.Location = New System.Drawing.Point(172, 24)
        Me.gri_segmento.Name = "gri_segmento"
        Me.gri_segmento.Size = New System.Drawing.Size(170, 81)
        Me.gri_segmento.TabIndex = 3
        '
        'gb_cerchio
        '
        Me.gb_cerchio.Controls.Add(Me.num_xp2)
        Me.gb_cerchio.Controls.Add(Me.Label11)
        Me.gb_cerchio.Controls.Add(Me.num_yp2)
        Me.gb_cerchio.Controls.Add(Me.Label13)
        Me.gb_cerchio.Controls.Add(Me.num_xp1)
        Me.gb_cerchio.Controls.Add(Me.Label9)
        Me.gb_cerchio.Controls.Add(Me.num_yp1)
        Me.gb_cerchio.Controls.Add(Me.Label12)
        Me.gb_cerchio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_cerchio.Location = New System.Drawing.Point(20, 265)
        Me.gb_cerchio.Name = "gb_cerchio"
        Me.gb_cerchio.Size = New System.Drawing.Size(366, 114)
        Me.gb_cerchio.TabIndex = 4
        Me.gb_cerchio.TabStop = False
        Me.gb_cerchio.Text = "Cerchio passante per un punto"
        '
        'num_xp2
        '
        Me.num_xp2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_xp2.Location = New System.Drawing.Point(92, 75)
        Me.num_xp2.Name = "num_xp2"
        Me.num_xp2.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_xp2.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_xp2.Size = New System.Drawing.Size(66, 21)
        Me.num_xp2.TabIndex = 67
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 20)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "Ascissa P2"
        '
        'num_yp2
        '
        Me.num_yp2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_yp2.Location = New System.Drawing.Point(276, 75)
        Me.num_yp2.Name = "num_yp2"
        Me.num_yp2.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_yp2.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_yp2.Size = New System.Drawing.Size(66, 21)
        Me.num_yp2.TabIndex = 65
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(195, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 20)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "Ordinata P2"
        '
        'num_xp1
        '
        Me.num_xp1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_xp1.Location = New System.Drawing.Point(92, 33)
        Me.num_xp1.Name = "num_xp1"
        Me.num_xp1.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_xp1.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_xp1.Size = New System.Drawing.Size(66, 21)
        Me.num_xp1.TabIndex = 63
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 20)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Ascissa P1"
        '
        'num_yp1
        '
        Me.num_yp1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_yp1.Location = New System.Drawing.Point(276, 33)
        Me.num_yp1.Name = "num_yp1"
        Me.num_yp1.NumGrandezza = New OmniaIS.UMisGrandezza("", CType(2, OmniaIS.UMis.Dimensione), CType(0, OmniaIS.UMis.TipoDimensione), 1.0R)
        Me.num_yp1.NumSegnala = CType(2, OmniaIS.CtrNumero.NumTipoSegnalazione)
        Me.num_yp1.Size = New System.Drawing.Size(66, 21)
        Me.num_yp1.TabIndex = 57
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(195, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 20)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Ordinata P1"
        '
        'gb_tangente
        '
        Me.gb_tangente.Controls.Add(Me.lb_segmento)
        Me.gb_tangente.Controls.Add(Me.DisegnaPunti)
        Me.gb_tangente.Controls.Add(Me.Cancella)
        Me.gb_tangente.Controls.Add(Me.Aggiungi)
        Me.gb_tangente.Controls.Add(Me.gri_segmento)
        Me.gb_tangente.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_tangente.Location = New System.Drawing.Point(555, 150)
        Me.gb_tangente.Name = "gb_tangente"
        Me.gb_tangente.Size = New System.Drawing.Size(366, 115)
        Me.gb_tangente.TabIndex = 5
        Me.gb_tangente.TabStop = False
        Me.gb_tangente.Text = "Definizione del segmento di tangenza"
        '
        'lb_segmento
        '
        Me.lb_segmento.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_segmento.Location = New System.Drawing.Point(10, 85)
        Me.lb_segmento.Name = "lb_segmento"
        Me.lb_segmento.Size = New System.Drawing.Size(162, 20)
        Me.lb_segmento.TabIndex = 90
        '
        'DisegnaPunti
        '
        Me.DisegnaPunti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DisegnaPunti.BackColor = System.Drawing.SystemColors.Control
        Me.DisegnaPunti.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisegnaPunti.Image = CType(resources.GetObject("DisegnaPunti.Image"), System.Drawing.Image)
        Me.DisegnaPunti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DisegnaPunti.Location = New System.Drawing.Point(28, 44)
        Me.DisegnaPunti.Name = "DisegnaPunti"
        Me.DisegnaPunti.Size = New System.Drawing.Size(100, 26)
        Me.DisegnaPunti.TabIndex = 89
        Me.DisegnaPunti.Text = "    Disegna"
        Me.ToolTip1.SetToolTip(Me.DisegnaPunti, "Col pulsante disegna si traccia il segmento direttamente sullo schemo.")
        Me.DisegnaPunti.UseVisualStyleBackColor = False
        '
        'Cancella
        '
        Me.Cancella.BackColor = System.Drawing.Color.Salmon
        Me.Cancella.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancella.Location = New System.Drawing.Point(192, 24)
        Me.Cancella.Name = "Cancella"
        Me.Cancella.Size = New System.Drawing.Size(20, 20)
        Me.Cancella.TabIndex = 65
        Me.Cancella.Text = "E"
        Me.ToolTip1.SetToolTip(Me.Cancella, "Consente di eliminare punti nella tabella")
        Me.Cancella.UseVisualStyleBackColor = False
        '
        'Aggiungi
        '
        Me.Aggiungi.BackColor = System.Drawing.Color.PaleGreen
        Me.Aggiungi.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Aggiungi.Location = New System.Drawing.Point(172, 24)
        Me.Aggiungi.Name = "Aggiungi"
        Me.Aggiungi.Size = New System.Drawing.Size(20, 20)
        Me.Aggiungi.TabIndex = 64
        Me.Aggiungi.Text = "A"
        Me.ToolTip1.SetToolTip(Me.Aggiungi, "Consente di aggiungere punti nella tabella")
        Me.Aggiungi.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Annulla.Location = New System.Drawing.Point(262, 396)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(100, 26)
        Me.Annulla.TabIndex = 89
        Me.Annulla.Text = "    Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Conferma.Image = CType(resources.GetObject("Conferma.Image"), System.Drawing.Image)
        Me.Conferma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Conferma.Location = New System.Drawing.Point(44, 396)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(100, 26)
        Me.Conferma.TabIndex = 88
        Me.Conferma.Text = "    Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Err
        '
        Me.Err.ContainerControl = Me
        '
        'SuperficieCirc
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(989, 439)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.gb_tangente)
        Me.Controls.Add(Me.gb_cerchio)
        Me.Controls.Add(Me.gb_raggio)
        Me.Controls.Add(Me.gb_maglia)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SuperficieCirc"
        Me.ShowInTaskbar = False
        Me.Text = "Imposta superficie circolare"
        Me.gb_maglia.ResumeLayout(False)
        Me.gb_maglia.PerformLayout()
        Me.gb_raggio.ResumeLayout(False)
        Me.gb_raggio.PerformLayout()
        Me.gb_cerchio.ResumeLayout(False)
        Me.gb_tangente.ResumeLayout(False)
        CType(Me.Err, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents gb_cerchio As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents Conferma As System.Windows.Forms.Button
    Friend WithEvents num_xorigine As OmniaIS.CtrNumero
    Friend WithEvents num_yorigine As OmniaIS.CtrNumero
    Friend WithEvents num_xpasso As OmniaIS.CtrNumero
    Friend WithEvents num_ypasso As OmniaIS.CtrNumero
    Friend WithEvents txt_xpunti As System.Windows.Forms.TextBox
    Friend WithEvents txt_ypunti As System.Windows.Forms.TextBox
    Friend WithEvents rb_variabile As System.Windows.Forms.RadioButton
    Friend WithEvents rb_costante As System.Windows.Forms.RadioButton
    Friend WithEvents num_raggio As OmniaIS.CtrNumero
    Friend WithEvents gri_segmento As OmniaIS.CtrGriStringhe
    Friend WithEvents num_xp1 As OmniaIS.CtrNumero
    Friend WithEvents num_yp1 As OmniaIS.CtrNumero
    Friend WithEvents num_xp2 As OmniaIS.CtrNumero
    Friend WithEvents num_yp2 As OmniaIS.CtrNumero
    Friend WithEvents gb_tangente As System.Windows.Forms.GroupBox
    Friend WithEvents gb_raggio As System.Windows.Forms.GroupBox
    Friend WithEvents Err As System.Windows.Forms.ErrorProvider
    Friend WithEvents txt_numincr As System.Windows.Forms.TextBox
    Friend WithEvents num_raggioincr As OmniaIS.CtrNumero
    Friend WithEvents Aggiungi As System.Windows.Forms.Button
    Friend WithEvents Cancella As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gb_maglia As System.Windows.Forms.GroupBox
    Friend WithEvents DisegnaPunti As System.Windows.Forms.Button
    Friend WithEvents lb_segmento As System.Windows.Forms.Label
End Class
