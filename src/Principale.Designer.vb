Partial Class Principale
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.sgnaps = New System.Windows.Forms.ToolStripButton()
        Me.sgnaps_griglia = New System.Windows.Forms.ToolStripButton()
        Me.sgnaps_x0 = New System.Windows.Forms.ToolStripTextBox()
        Me.sgnaps_y0 = New System.Windows.Forms.ToolStripTextBox()
        Me.sgnaps_px = New System.Windows.Forms.ToolStripTextBox()
        Me.sgnaps_py = New System.Windows.Forms.ToolStripTextBox()
        Me.sgnaps_orto = New System.Windows.Forms.ToolStripButton()
        Me.sgnaps_inte = New System.Windows.Forms.ToolStripButton()
        Me.sgnaps_elenodi = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.OrigineAssi = New System.Windows.Forms.ToolStripButton()
        Me.AssiLimiti = New System.Windows.Forms.ToolStripButton()
        Me.Vertici = New System.Windows.Forms.ToolStripButton()
        Me.NumeroVertici = New System.Windows.Forms.ToolStripButton()
        Me.CoordVertici = New System.Windows.Forms.ToolStripButton()
        Me.NomeInfo = New System.Windows.Forms.ToolStripButton()
        Me.OpzioniDisegno = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.sb_pan1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sb_pan2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sb_pan3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.m_minicad = New OmniaIS.CtrMiniCad()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.VisualizzaStrisce = New System.Windows.Forms.ToolStripButton()
        Me.CaratteristicheStrisce = New System.Windows.Forms.ToolStripButton()
        Me.SuperficiGenerate = New System.Windows.Forms.ToolStripButton()
        Me.VisualizzaRaggi = New System.Windows.Forms.ToolStripButton()
        Me.VMagliaCentri = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.FsMinimo1 = New System.Windows.Forms.ToolStripButton()
        Me.SuperficiFs = New System.Windows.Forms.ToolStripButton()
        Me.FiltroSuperfici = New System.Windows.Forms.ToolStripButton()
        Me.MappaFs = New System.Windows.Forms.ToolStripButton()
        Me.DiagrTensioni = New System.Windows.Forms.ToolStripButton()
        Me.Riassunto = New System.Windows.Forms.ToolStripButton()
        Me.Confronta = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvaConNomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColoreSfondoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.RelazioneToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaInDXFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaInDXFToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChiudiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneraliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormativaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserimentoStratiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserimentoFaldaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàTerreniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssegnaProprietàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoordinateStratiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoordinateFaldaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.PolilineaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiPuntoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpostaPuntoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaPuntoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaStratiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserisciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CarichiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaCarichiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InterventiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaInterventiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaviRinterriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaScaviRinterriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneraliCalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElaboraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrisceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaratteristicheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperficiGenerateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RaggiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MagliaCentriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RisultatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FsMinimoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperficiFsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MappaFsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiltroSuperficiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiagrammaTensioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiassuntoCalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfrontoFsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColoreMiniCadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiaImmagineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvaImmagineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalcolatriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.OrigineAssiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssiLimitiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerticiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumeroVerticiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoordinateVerticiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniDisegnoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.m_stru_opz = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContattiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvioFilePerAssistenzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModalitàDEMOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Nuovo = New System.Windows.Forms.ToolStripButton()
        Me.Apri = New System.Windows.Forms.ToolStripButton()
        Me.Salva = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Annulla = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatiGenerali = New System.Windows.Forms.ToolStripButton()
        Me.Normativa = New System.Windows.Forms.ToolStripButton()
        Me.InserimentoStrati = New System.Windows.Forms.ToolStripButton()
        Me.Falda = New System.Windows.Forms.ToolStripButton()
        Me.ProprietàTerreni = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssegnaProprietà = New System.Windows.Forms.ToolStripButton()
        Me.CoordinateStrati = New System.Windows.Forms.ToolStripButton()
        Me.CoordinateFalda = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.Polilinea = New System.Windows.Forms.ToolStripButton()
        Me.Taglia = New System.Windows.Forms.ToolStripButton()
        Me.SpostaPunto = New System.Windows.Forms.ToolStripButton()
        Me.EliminaPunto = New System.Windows.Forms.ToolStripButton()
        Me.EliminaStrati = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Carichi = New System.Windows.Forms.ToolStripButton()
        Me.EliminaCarichi = New System.Windows.Forms.ToolStripButton()
        Me.Interventi = New System.Windows.Forms.ToolStripButton()
        Me.EliminaInterventi = New System.Windows.Forms.ToolStripButton()
        Me.ScaviRinterri = New System.Windows.Forms.ToolStripButton()
        Me.EliminaScaRin = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.GeneraliCalcolo = New System.Windows.Forms.ToolStripButton()
        Me.Elabora = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreaRelazione = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Contatti = New System.Windows.Forms.ToolStripButton()
        Me.Manuale = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColoreSfondo = New System.Windows.Forms.ToolStripButton()
        Me.Calcolatrice = New System.Windows.Forms.ToolStripButton()
        Me.lb_puntatore = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cb_metodi = New System.Windows.Forms.ToolStripComboBox()
        Me.dlg_colore = New System.Windows.Forms.ColorDialog()
        Me.ttp_puntatore = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChiudiFunzioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OttimizzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomFinestraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MisuraDistanzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProprietàStratoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàFaldaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàTiranteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaTiranteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàTerraRinforzataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaTerraRinforzataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàMuroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaMuroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàCaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaCaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàGradonaturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaGradonaturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàPalificataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaPalificataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàRinterroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaRinterroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.c_msg_box = New OmniaIS.AppMsgMessageBox(Me.components)
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.RightToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.m_minicad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.ToolStrip3)
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.m_minicad)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(953, 622)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        '
        'ToolStripContainer1.RightToolStripPanel
        '
        Me.ToolStripContainer1.RightToolStripPanel.Controls.Add(Me.ToolStrip2)
        Me.ToolStripContainer1.Size = New System.Drawing.Size(977, 718)
        Me.ToolStripContainer1.TabIndex = 9
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sgnaps, Me.sgnaps_griglia, Me.sgnaps_x0, Me.sgnaps_y0, Me.sgnaps_px, Me.sgnaps_py, Me.sgnaps_orto, Me.sgnaps_inte, Me.sgnaps_elenodi, Me.ToolStripSeparator19, Me.OrigineAssi, Me.AssiLimiti, Me.Vertici, Me.NumeroVertici, Me.CoordVertici, Me.NomeInfo, Me.OpzioniDisegno})
        Me.ToolStrip3.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(573, 25)
        Me.ToolStrip3.TabIndex = 7
        '
        'sgnaps
        '
        Me.sgnaps.CheckOnClick = True
        Me.sgnaps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sgnaps.Image = CType(resources.GetObject("sgnaps.Image"), System.Drawing.Image)
        Me.sgnaps.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sgnaps.Name = "sgnaps"
        Me.sgnaps.Size = New System.Drawing.Size(23, 22)
        Me.sgnaps.Text = "Snap (trappola)"
        '
        'sgnaps_griglia
        '
        Me.sgnaps_griglia.CheckOnClick = True
        Me.sgnaps_griglia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sgnaps_griglia.Image = CType(resources.GetObject("sgnaps_griglia.Image"), System.Drawing.Image)
        Me.sgnaps_griglia.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.sgnaps_griglia.Name = "sgnaps_griglia"
        Me.sgnaps_griglia.Size = New System.Drawing.Size(23, 22)
        Me.sgnaps_griglia.Text = "Griglia"
        '
        'sgnaps_x0
        '
        Me.sgnaps_x0.Name = "sgnaps_x0"
        Me.sgnaps_x0.Size = New System.Drawing.Size(60, 25)
        Me.sgnaps_x0.ToolTipText = "Griglia: origine X"
        '
        'sgnaps_y0
        '
        Me.sgnaps_y0.Name = "sgnaps_y0"
        Me.sgnaps_y0.Size = New System.Drawing.Size(60, 25)
        Me.sgnaps_y0.ToolTipText = "Griglia: origine Y"
        '
        'sgnaps_px
        '
        Me.sgnaps_px.Name = "sgnaps_px"
        Me.sgnaps_px.Size = New System.Drawing.Size(60, 25)
        Me.sgnaps_px.ToolTipText = "Griglia: passo X"
        '
        'sgnaps_py
        '
        Me.sgnaps_py.Name = "sgnaps_py"
        Me.sgnaps_py.Size = New System.Drawing.Size(60, 25)
        Me.sgnaps_py.ToolTipText = "Griglia: passo Y"
        '
        'sgnaps_orto
        '
        Me.sgnaps_orto.CheckOnClick = True
        Me.sgnaps_orto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sgnaps_orto.Image = CType(resources.GetObject("sgnaps_orto.Image"), System.Drawing.Image)
        Me.sgnaps_orto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sgnaps_orto.Name = "sgnaps_orto"
        Me.sgnaps_orto.Size = New System.Drawing.Size(23, 22)
        Me.sgnaps_orto.Text = "Snap: Ortogonale"
        '
        'sgnaps_inte
        '
        Me.sgnaps_inte.CheckOnClick = True
        Me.sgnaps_inte.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sgnaps_inte.Image = CType(resources.GetObject("sgnaps_inte.Image"), System.Drawing.Image)
        Me.sgnaps_inte.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sgnaps_inte.Name = "sgnaps_inte"
        Me.sgnaps_inte.Size = New System.Drawing.Size(23, 22)
        Me.sgnaps_inte.Tag = ""
        Me.sgnaps_inte.Text = "Snap: Intersezione"
        '
        'sgnaps_elenodi
        '
        Me.sgnaps_elenodi.CheckOnClick = True
        Me.sgnaps_elenodi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sgnaps_elenodi.Image = CType(resources.GetObject("sgnaps_elenodi.Image"), System.Drawing.Image)
        Me.sgnaps_elenodi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sgnaps_elenodi.Name = "sgnaps_elenodi"
        Me.sgnaps_elenodi.Size = New System.Drawing.Size(23, 22)
        Me.sgnaps_elenodi.Text = "Snap: nodi elementi"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'OrigineAssi
        '
        Me.OrigineAssi.CheckOnClick = True
        Me.OrigineAssi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OrigineAssi.Image = CType(resources.GetObject("OrigineAssi.Image"), System.Drawing.Image)
        Me.OrigineAssi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OrigineAssi.Name = "OrigineAssi"
        Me.OrigineAssi.Size = New System.Drawing.Size(23, 22)
        Me.OrigineAssi.Text = "Visualizza origine globale"
        '
        'AssiLimiti
        '
        Me.AssiLimiti.CheckOnClick = True
        Me.AssiLimiti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AssiLimiti.Image = CType(resources.GetObject("AssiLimiti.Image"), System.Drawing.Image)
        Me.AssiLimiti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AssiLimiti.Name = "AssiLimiti"
        Me.AssiLimiti.Size = New System.Drawing.Size(23, 22)
        Me.AssiLimiti.Text = "Visualizza assi quotati"
        '
        'Vertici
        '
        Me.Vertici.CheckOnClick = True
        Me.Vertici.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Vertici.Image = CType(resources.GetObject("Vertici.Image"), System.Drawing.Image)
        Me.Vertici.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Vertici.Name = "Vertici"
        Me.Vertici.Size = New System.Drawing.Size(23, 22)
        Me.Vertici.Text = "Strati: visualizza vertici"
        '
        'NumeroVertici
        '
        Me.NumeroVertici.CheckOnClick = True
        Me.NumeroVertici.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NumeroVertici.Image = CType(resources.GetObject("NumeroVertici.Image"), System.Drawing.Image)
        Me.NumeroVertici.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NumeroVertici.Name = "NumeroVertici"
        Me.NumeroVertici.Size = New System.Drawing.Size(23, 22)
        Me.NumeroVertici.Text = "Strati: visualizza indici"
        '
        'CoordVertici
        '
        Me.CoordVertici.CheckOnClick = True
        Me.CoordVertici.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CoordVertici.Image = CType(resources.GetObject("CoordVertici.Image"), System.Drawing.Image)
        Me.CoordVertici.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CoordVertici.Name = "CoordVertici"
        Me.CoordVertici.Size = New System.Drawing.Size(23, 22)
        Me.CoordVertici.Text = "Strati: visualizza coordinate"
        '
        'NomeInfo
        '
        Me.NomeInfo.CheckOnClick = True
        Me.NomeInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NomeInfo.Image = CType(resources.GetObject("NomeInfo.Image"), System.Drawing.Image)
        Me.NomeInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NomeInfo.Name = "NomeInfo"
        Me.NomeInfo.Size = New System.Drawing.Size(23, 22)
        Me.NomeInfo.Text = "Strati: visualizza proprietà"
        '
        'OpzioniDisegno
        '
        Me.OpzioniDisegno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpzioniDisegno.Image = CType(resources.GetObject("OpzioniDisegno.Image"), System.Drawing.Image)
        Me.OpzioniDisegno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpzioniDisegno.Name = "OpzioniDisegno"
        Me.OpzioniDisegno.Size = New System.Drawing.Size(23, 22)
        Me.OpzioniDisegno.Text = "Opzioni grafiche"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sb_pan1, Me.sb_pan2, Me.sb_pan3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 25)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.StatusStrip1.Size = New System.Drawing.Size(977, 22)
        Me.StatusStrip1.TabIndex = 0
        '
        'sb_pan1
        '
        Me.sb_pan1.AutoSize = False
        Me.sb_pan1.Name = "sb_pan1"
        Me.sb_pan1.Size = New System.Drawing.Size(642, 17)
        Me.sb_pan1.Spring = True
        Me.sb_pan1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sb_pan2
        '
        Me.sb_pan2.AutoSize = False
        Me.sb_pan2.Name = "sb_pan2"
        Me.sb_pan2.Size = New System.Drawing.Size(160, 17)
        Me.sb_pan2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sb_pan3
        '
        Me.sb_pan3.AutoSize = False
        Me.sb_pan3.Name = "sb_pan3"
        Me.sb_pan3.Size = New System.Drawing.Size(160, 17)
        Me.sb_pan3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'm_minicad
        '
        Me.m_minicad.AllowDrop = True
        Me.m_minicad.BackColor = System.Drawing.SystemColors.Window
        Me.m_minicad.CadMarginiColoreSfondo = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.m_minicad.CadMarginiPixel = 15
        Me.m_minicad.CadModoMargini = CType(4, OmniaIS.CtrMiniCad.ModoMargini)
        Me.m_minicad.CadNodiDistanza = 15
        Me.m_minicad.CadSoloLimitiTZ = False
        Me.m_minicad.CadTrappolaDistanza = 20
        Me.m_minicad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_minicad.Location = New System.Drawing.Point(0, 0)
        Me.m_minicad.Name = "m_minicad"
        Me.m_minicad.Size = New System.Drawing.Size(953, 622)
        Me.m_minicad.TabIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisualizzaStrisce, Me.CaratteristicheStrisce, Me.SuperficiGenerate, Me.VisualizzaRaggi, Me.VMagliaCentri, Me.toolStripSeparator14, Me.FsMinimo1, Me.SuperficiFs, Me.FiltroSuperfici, Me.MappaFs, Me.DiagrTensioni, Me.Riassunto, Me.Confronta})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(24, 293)
        Me.ToolStrip2.TabIndex = 7
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'VisualizzaStrisce
        '
        Me.VisualizzaStrisce.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.VisualizzaStrisce.Image = CType(resources.GetObject("VisualizzaStrisce.Image"), System.Drawing.Image)
        Me.VisualizzaStrisce.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VisualizzaStrisce.Name = "VisualizzaStrisce"
        Me.VisualizzaStrisce.Size = New System.Drawing.Size(22, 20)
        Me.VisualizzaStrisce.Text = "Visualizza strisce"
        '
        'CaratteristicheStrisce
        '
        Me.CaratteristicheStrisce.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CaratteristicheStrisce.Image = CType(resources.GetObject("CaratteristicheStrisce.Image"), System.Drawing.Image)
        Me.CaratteristicheStrisce.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.CaratteristicheStrisce.Name = "CaratteristicheStrisce"
        Me.CaratteristicheStrisce.Size = New System.Drawing.Size(22, 20)
        Me.CaratteristicheStrisce.Text = "Caratteristiche strisce"
        '
        'SuperficiGenerate
        '
        Me.SuperficiGenerate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SuperficiGenerate.Image = CType(resources.GetObject("SuperficiGenerate.Image"), System.Drawing.Image)
        Me.SuperficiGenerate.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SuperficiGenerate.Name = "SuperficiGenerate"
        Me.SuperficiGenerate.Size = New System.Drawing.Size(22, 20)
        Me.SuperficiGenerate.Text = "Superfici generate"
        '
        'VisualizzaRaggi
        '
        Me.VisualizzaRaggi.CheckOnClick = True
        Me.VisualizzaRaggi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.VisualizzaRaggi.Image = CType(resources.GetObject("VisualizzaRaggi.Image"), System.Drawing.Image)
        Me.VisualizzaRaggi.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VisualizzaRaggi.Name = "VisualizzaRaggi"
        Me.VisualizzaRaggi.Size = New System.Drawing.Size(22, 20)
        Me.VisualizzaRaggi.Text = "Visualizza raggi"
        '
        'VMagliaCentri
        '
        Me.VMagliaCentri.CheckOnClick = True
        Me.VMagliaCentri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.VMagliaCentri.Image = CType(resources.GetObject("VMagliaCentri.Image"), System.Drawing.Image)
        Me.VMagliaCentri.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.VMagliaCentri.Name = "VMagliaCentri"
        Me.VMagliaCentri.Size = New System.Drawing.Size(22, 20)
        Me.VMagliaCentri.Text = "Maglia centri"
        '
        'toolStripSeparator14
        '
        Me.toolStripSeparator14.Name = "toolStripSeparator14"
        Me.toolStripSeparator14.Size = New System.Drawing.Size(22, 6)
        '
        'FsMinimo1
        '
        Me.FsMinimo1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FsMinimo1.Image = CType(resources.GetObject("FsMinimo1.Image"), System.Drawing.Image)
        Me.FsMinimo1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FsMinimo1.Name = "FsMinimo1"
        Me.FsMinimo1.Size = New System.Drawing.Size(22, 20)
        Me.FsMinimo1.Text = "Fs minimo"
        '
        'SuperficiFs
        '
        Me.SuperficiFs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SuperficiFs.Image = CType(resources.GetObject("SuperficiFs.Image"), System.Drawing.Image)
        Me.SuperficiFs.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SuperficiFs.Name = "SuperficiFs"
        Me.SuperficiFs.Size = New System.Drawing.Size(22, 20)
        Me.SuperficiFs.Text = "Superfici Fs"
        '
        'FiltroSuperfici
        '
        Me.FiltroSuperfici.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FiltroSuperfici.Image = CType(resources.GetObject("FiltroSuperfici.Image"), System.Drawing.Image)
        Me.FiltroSuperfici.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.FiltroSuperfici.Name = "FiltroSuperfici"
        Me.FiltroSuperfici.Size = New System.Drawing.Size(22, 20)
        Me.FiltroSuperfici.Text = "Filtro superfici"
        '
        'MappaFs
        '
        Me.MappaFs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MappaFs.Image = CType(resources.GetObject("MappaFs.Image"), System.Drawing.Image)
        Me.MappaFs.ImageTransparentColor = System.Drawing.Color.White
        Me.MappaFs.Name = "MappaFs"
        Me.MappaFs.Size = New System.Drawing.Size(22, 20)
        Me.MappaFs.Text = "Maglia Fs"
        '
        'DiagrTensioni
        '
        Me.DiagrTensioni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DiagrTensioni.Image = CType(resources.GetObject("DiagrTensioni.Image"), System.Drawing.Image)
        Me.DiagrTensioni.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.DiagrTensioni.Name = "DiagrTensioni"
        Me.DiagrTensioni.Size = New System.Drawing.Size(22, 20)
        Me.DiagrTensioni.Text = "Diagr. tensioni"
        '
        'Riassunto
        '
        Me.Riassunto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Riassunto.Image = CType(resources.GetObject("Riassunto.Image"), System.Drawing.Image)
        Me.Riassunto.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Riassunto.Name = "Riassunto"
        Me.Riassunto.Size = New System.Drawing.Size(22, 20)
        Me.Riassunto.Text = "Riassunto Fs"
        '
        'Confronta
        '
        Me.Confronta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Confronta.Image = CType(resources.GetObject("Confronta.Image"), System.Drawing.Image)
        Me.Confronta.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Confronta.Name = "Confronta"
        Me.Confronta.Size = New System.Drawing.Size(22, 20)
        Me.Confronta.Text = "Confronta Fs"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DatiToolStripMenuItem, Me.InserisciToolStripMenuItem, Me.CalcoloToolStripMenuItem, Me.StrisceToolStripMenuItem, Me.RisultatiToolStripMenuItem, Me.StrumentiToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(977, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripMenuItem, Me.ApriToolStripMenuItem, Me.SalvaConNomeToolStripMenuItem, Me.SalvaToolStripMenuItem, Me.ToolStripSeparator13, Me.ColoreSfondoToolStripMenuItem, Me.ToolStripSeparator11, Me.RelazioneToolStripMenuItem1, Me.EsportaInDXFToolStripMenuItem1, Me.EsportaInDXFToolStripMenuItem2, Me.ToolStripSeparator12, Me.ChiudiToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Image = CType(resources.GetObject("NuovoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        Me.NuovoToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.NuovoToolStripMenuItem.Text = "Nuovo"
        '
        'ApriToolStripMenuItem
        '
        Me.ApriToolStripMenuItem.Image = CType(resources.GetObject("ApriToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ApriToolStripMenuItem.Name = "ApriToolStripMenuItem"
        Me.ApriToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ApriToolStripMenuItem.Text = "Apri"
        '
        'SalvaConNomeToolStripMenuItem
        '
        Me.SalvaConNomeToolStripMenuItem.Name = "SalvaConNomeToolStripMenuItem"
        Me.SalvaConNomeToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SalvaConNomeToolStripMenuItem.Text = "Salva con nome"
        '
        'SalvaToolStripMenuItem
        '
        Me.SalvaToolStripMenuItem.Image = CType(resources.GetObject("SalvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalvaToolStripMenuItem.Name = "SalvaToolStripMenuItem"
        Me.SalvaToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SalvaToolStripMenuItem.Text = "Salva"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(184, 6)
        '
        'ColoreSfondoToolStripMenuItem
        '
        Me.ColoreSfondoToolStripMenuItem.Image = CType(resources.GetObject("ColoreSfondoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ColoreSfondoToolStripMenuItem.Name = "ColoreSfondoToolStripMenuItem"
        Me.ColoreSfondoToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ColoreSfondoToolStripMenuItem.Text = "Colore sfondo"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(184, 6)
        '
        'RelazioneToolStripMenuItem1
        '
        Me.RelazioneToolStripMenuItem1.Image = CType(resources.GetObject("RelazioneToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RelazioneToolStripMenuItem1.Name = "RelazioneToolStripMenuItem1"
        Me.RelazioneToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
        Me.RelazioneToolStripMenuItem1.Text = "Relazione"
        '
        'EsportaInDXFToolStripMenuItem1
        '
        Me.EsportaInDXFToolStripMenuItem1.Image = CType(resources.GetObject("EsportaInDXFToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.EsportaInDXFToolStripMenuItem1.Name = "EsportaInDXFToolStripMenuItem1"
        Me.EsportaInDXFToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
        Me.EsportaInDXFToolStripMenuItem1.Text = "Esporta in DXF (tutto)"
        '
        'EsportaInDXFToolStripMenuItem2
        '
        Me.EsportaInDXFToolStripMenuItem2.Image = CType(resources.GetObject("EsportaInDXFToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.EsportaInDXFToolStripMenuItem2.Name = "EsportaInDXFToolStripMenuItem2"
        Me.EsportaInDXFToolStripMenuItem2.Size = New System.Drawing.Size(187, 22)
        Me.EsportaInDXFToolStripMenuItem2.Text = "Esporta in DXF (strati)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(184, 6)
        '
        'ChiudiToolStripMenuItem
        '
        Me.ChiudiToolStripMenuItem.Image = CType(resources.GetObject("ChiudiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ChiudiToolStripMenuItem.Name = "ChiudiToolStripMenuItem"
        Me.ChiudiToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ChiudiToolStripMenuItem.Text = "Chiudi"
        '
        'DatiToolStripMenuItem
        '
        Me.DatiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeneraliToolStripMenuItem, Me.NormativaToolStripMenuItem, Me.InserimentoStratiToolStripMenuItem, Me.InserimentoFaldaToolStripMenuItem, Me.ProprietàTerreniToolStripMenuItem, Me.ToolStripSeparator20, Me.AssegnaProprietàToolStripMenuItem, Me.CoordinateStratiToolStripMenuItem, Me.CoordinateFaldaToolStripMenuItem, Me.ToolStripSeparator7, Me.PolilineaToolStripMenuItem, Me.AggiungiPuntoToolStripMenuItem, Me.SpostaPuntoToolStripMenuItem, Me.EliminaPuntoToolStripMenuItem, Me.EliminaStratiToolStripMenuItem})
        Me.DatiToolStripMenuItem.Name = "DatiToolStripMenuItem"
        Me.DatiToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.DatiToolStripMenuItem.Text = "Dati"
        '
        'GeneraliToolStripMenuItem
        '
        Me.GeneraliToolStripMenuItem.Image = CType(resources.GetObject("GeneraliToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GeneraliToolStripMenuItem.Name = "GeneraliToolStripMenuItem"
        Me.GeneraliToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.GeneraliToolStripMenuItem.Text = "Generali"
        '
        'NormativaToolStripMenuItem
        '
        Me.NormativaToolStripMenuItem.Image = CType(resources.GetObject("NormativaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NormativaToolStripMenuItem.Name = "NormativaToolStripMenuItem"
        Me.NormativaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.NormativaToolStripMenuItem.Text = "Normativa"
        '
        'InserimentoStratiToolStripMenuItem
        '
        Me.InserimentoStratiToolStripMenuItem.Image = CType(resources.GetObject("InserimentoStratiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InserimentoStratiToolStripMenuItem.Name = "InserimentoStratiToolStripMenuItem"
        Me.InserimentoStratiToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.InserimentoStratiToolStripMenuItem.Text = "Inserimento strati"
        '
        'InserimentoFaldaToolStripMenuItem
        '
        Me.InserimentoFaldaToolStripMenuItem.Image = CType(resources.GetObject("InserimentoFaldaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InserimentoFaldaToolStripMenuItem.Name = "InserimentoFaldaToolStripMenuItem"
        Me.InserimentoFaldaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.InserimentoFaldaToolStripMenuItem.Text = "Inserimento Falda"
        '
        'ProprietàTerreniToolStripMenuItem
        '
        Me.ProprietàTerreniToolStripMenuItem.Image = CType(resources.GetObject("ProprietàTerreniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàTerreniToolStripMenuItem.Name = "ProprietàTerreniToolStripMenuItem"
        Me.ProprietàTerreniToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ProprietàTerreniToolStripMenuItem.Text = "Proprietà terreni"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(166, 6)
        '
        'AssegnaProprietàToolStripMenuItem
        '
        Me.AssegnaProprietàToolStripMenuItem.Image = CType(resources.GetObject("AssegnaProprietàToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AssegnaProprietàToolStripMenuItem.Name = "AssegnaProprietàToolStripMenuItem"
        Me.AssegnaProprietàToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.AssegnaProprietàToolStripMenuItem.Text = "Assegna proprietà"
        '
        'CoordinateStratiToolStripMenuItem
        '
        Me.CoordinateStratiToolStripMenuItem.Image = CType(resources.GetObject("CoordinateStratiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CoordinateStratiToolStripMenuItem.Name = "CoordinateStratiToolStripMenuItem"
        Me.CoordinateStratiToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CoordinateStratiToolStripMenuItem.Text = "Coordinate strati"
        '
        'CoordinateFaldaToolStripMenuItem
        '
        Me.CoordinateFaldaToolStripMenuItem.Image = CType(resources.GetObject("CoordinateFaldaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CoordinateFaldaToolStripMenuItem.Name = "CoordinateFaldaToolStripMenuItem"
        Me.CoordinateFaldaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CoordinateFaldaToolStripMenuItem.Text = "Coordinate falda"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(166, 6)
        '
        'PolilineaToolStripMenuItem
        '
        Me.PolilineaToolStripMenuItem.Image = CType(resources.GetObject("PolilineaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PolilineaToolStripMenuItem.Name = "PolilineaToolStripMenuItem"
        Me.PolilineaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.PolilineaToolStripMenuItem.Text = "Polilinea"
        '
        'AggiungiPuntoToolStripMenuItem
        '
        Me.AggiungiPuntoToolStripMenuItem.Image = CType(resources.GetObject("AggiungiPuntoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AggiungiPuntoToolStripMenuItem.Name = "AggiungiPuntoToolStripMenuItem"
        Me.AggiungiPuntoToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.AggiungiPuntoToolStripMenuItem.Text = "Aggiungi punto"
        '
        'SpostaPuntoToolStripMenuItem
        '
        Me.SpostaPuntoToolStripMenuItem.Image = CType(resources.GetObject("SpostaPuntoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SpostaPuntoToolStripMenuItem.Name = "SpostaPuntoToolStripMenuItem"
        Me.SpostaPuntoToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SpostaPuntoToolStripMenuItem.Text = "Sposta punto"
        '
        'EliminaPuntoToolStripMenuItem
        '
        Me.EliminaPuntoToolStripMenuItem.Image = CType(resources.GetObject("EliminaPuntoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminaPuntoToolStripMenuItem.Name = "EliminaPuntoToolStripMenuItem"
        Me.EliminaPuntoToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.EliminaPuntoToolStripMenuItem.Text = "Elimina Punto"
        '
        'EliminaStratiToolStripMenuItem
        '
        Me.EliminaStratiToolStripMenuItem.Image = CType(resources.GetObject("EliminaStratiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminaStratiToolStripMenuItem.Name = "EliminaStratiToolStripMenuItem"
        Me.EliminaStratiToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.EliminaStratiToolStripMenuItem.Text = "Elimina Strato"
        '
        'InserisciToolStripMenuItem
        '
        Me.InserisciToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CarichiToolStripMenuItem, Me.EliminaCarichiToolStripMenuItem, Me.InterventiToolStripMenuItem, Me.EliminaInterventiToolStripMenuItem, Me.ScaviRinterriToolStripMenuItem, Me.EliminaScaviRinterriToolStripMenuItem})
        Me.InserisciToolStripMenuItem.Name = "InserisciToolStripMenuItem"
        Me.InserisciToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.InserisciToolStripMenuItem.Text = "Inserisci"
        '
        'CarichiToolStripMenuItem
        '
        Me.CarichiToolStripMenuItem.Image = CType(resources.GetObject("CarichiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CarichiToolStripMenuItem.Name = "CarichiToolStripMenuItem"
        Me.CarichiToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CarichiToolStripMenuItem.Text = "Carichi"
        '
        'EliminaCarichiToolStripMenuItem
        '
        Me.EliminaCarichiToolStripMenuItem.Image = CType(resources.GetObject("EliminaCarichiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminaCarichiToolStripMenuItem.Name = "EliminaCarichiToolStripMenuItem"
        Me.EliminaCarichiToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.EliminaCarichiToolStripMenuItem.Text = "Elimina carichi"
        '
        'InterventiToolStripMenuItem
        '
        Me.InterventiToolStripMenuItem.Image = CType(resources.GetObject("InterventiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InterventiToolStripMenuItem.Name = "InterventiToolStripMenuItem"
        Me.InterventiToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InterventiToolStripMenuItem.Text = "Interventi"
        '
        'EliminaInterventiToolStripMenuItem
        '
        Me.EliminaInterventiToolStripMenuItem.Image = CType(resources.GetObject("EliminaInterventiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminaInterventiToolStripMenuItem.Name = "EliminaInterventiToolStripMenuItem"
        Me.EliminaInterventiToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.EliminaInterventiToolStripMenuItem.Text = "Elimina interventi"
        '
        'ScaviRinterriToolStripMenuItem
        '
        Me.ScaviRinterriToolStripMenuItem.Enabled = False
        Me.ScaviRinterriToolStripMenuItem.Image = CType(resources.GetObject("ScaviRinterriToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ScaviRinterriToolStripMenuItem.Name = "ScaviRinterriToolStripMenuItem"
        Me.ScaviRinterriToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ScaviRinterriToolStripMenuItem.Text = "Rinterri"
        '
        'EliminaScaviRinterriToolStripMenuItem
        '
        Me.EliminaScaviRinterriToolStripMenuItem.Enabled = False
        Me.EliminaScaviRinterriToolStripMenuItem.Image = CType(resources.GetObject("EliminaScaviRinterriToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminaScaviRinterriToolStripMenuItem.Name = "EliminaScaviRinterriToolStripMenuItem"
        Me.EliminaScaviRinterriToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.EliminaScaviRinterriToolStripMenuItem.Text = "Elimina Rinterri"
        '
        'CalcoloToolStripMenuItem
        '
        Me.CalcoloToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeneraliCalcoloToolStripMenuItem, Me.ElaboraToolStripMenuItem})
        Me.CalcoloToolStripMenuItem.Name = "CalcoloToolStripMenuItem"
        Me.CalcoloToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.CalcoloToolStripMenuItem.Text = "Calcolo"
        '
        'GeneraliCalcoloToolStripMenuItem
        '
        Me.GeneraliCalcoloToolStripMenuItem.Image = CType(resources.GetObject("GeneraliCalcoloToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GeneraliCalcoloToolStripMenuItem.Name = "GeneraliCalcoloToolStripMenuItem"
        Me.GeneraliCalcoloToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.GeneraliCalcoloToolStripMenuItem.Text = "Generali calcolo"
        '
        'ElaboraToolStripMenuItem
        '
        Me.ElaboraToolStripMenuItem.Image = CType(resources.GetObject("ElaboraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ElaboraToolStripMenuItem.Name = "ElaboraToolStripMenuItem"
        Me.ElaboraToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ElaboraToolStripMenuItem.Text = "Elabora"
        '
        'StrisceToolStripMenuItem
        '
        Me.StrisceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisualizzaToolStripMenuItem, Me.CaratteristicheToolStripMenuItem, Me.SuperficiGenerateToolStripMenuItem, Me.RaggiToolStripMenuItem, Me.MagliaCentriToolStripMenuItem})
        Me.StrisceToolStripMenuItem.Name = "StrisceToolStripMenuItem"
        Me.StrisceToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.StrisceToolStripMenuItem.Text = "Strisce"
        '
        'VisualizzaToolStripMenuItem
        '
        Me.VisualizzaToolStripMenuItem.Image = CType(resources.GetObject("VisualizzaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VisualizzaToolStripMenuItem.Name = "VisualizzaToolStripMenuItem"
        Me.VisualizzaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.VisualizzaToolStripMenuItem.Text = "Visualizza"
        '
        'CaratteristicheToolStripMenuItem
        '
        Me.CaratteristicheToolStripMenuItem.Image = CType(resources.GetObject("CaratteristicheToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CaratteristicheToolStripMenuItem.Name = "CaratteristicheToolStripMenuItem"
        Me.CaratteristicheToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CaratteristicheToolStripMenuItem.Text = "Caratteristiche"
        '
        'SuperficiGenerateToolStripMenuItem
        '
        Me.SuperficiGenerateToolStripMenuItem.Image = CType(resources.GetObject("SuperficiGenerateToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuperficiGenerateToolStripMenuItem.Name = "SuperficiGenerateToolStripMenuItem"
        Me.SuperficiGenerateToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SuperficiGenerateToolStripMenuItem.Text = "Superfici generate"
        '
        'RaggiToolStripMenuItem
        '
        Me.RaggiToolStripMenuItem.Image = CType(resources.GetObject("RaggiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RaggiToolStripMenuItem.Name = "RaggiToolStripMenuItem"
        Me.RaggiToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.RaggiToolStripMenuItem.Text = "Raggi"
        '
        'MagliaCentriToolStripMenuItem
        '
        Me.MagliaCentriToolStripMenuItem.Image = CType(resources.GetObject("MagliaCentriToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MagliaCentriToolStripMenuItem.Name = "MagliaCentriToolStripMenuItem"
        Me.MagliaCentriToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.MagliaCentriToolStripMenuItem.Text = "Maglia centri"
        '
        'RisultatiToolStripMenuItem
        '
        Me.RisultatiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FsMinimoToolStripMenuItem, Me.SuperficiFsToolStripMenuItem, Me.MappaFsToolStripMenuItem, Me.FiltroSuperficiToolStripMenuItem, Me.DiagrammaTensioniToolStripMenuItem, Me.RiassuntoCalcoloToolStripMenuItem, Me.ConfrontoFsToolStripMenuItem})
        Me.RisultatiToolStripMenuItem.Name = "RisultatiToolStripMenuItem"
        Me.RisultatiToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.RisultatiToolStripMenuItem.Text = "Risultati"
        '
        'FsMinimoToolStripMenuItem
        '
        Me.FsMinimoToolStripMenuItem.Image = CType(resources.GetObject("FsMinimoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FsMinimoToolStripMenuItem.Name = "FsMinimoToolStripMenuItem"
        Me.FsMinimoToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.FsMinimoToolStripMenuItem.Text = "Fs minimo"
        '
        'SuperficiFsToolStripMenuItem
        '
        Me.SuperficiFsToolStripMenuItem.Image = CType(resources.GetObject("SuperficiFsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuperficiFsToolStripMenuItem.Name = "SuperficiFsToolStripMenuItem"
        Me.SuperficiFsToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SuperficiFsToolStripMenuItem.Text = "Superfici Fs"
        '
        'MappaFsToolStripMenuItem
        '
        Me.MappaFsToolStripMenuItem.Image = CType(resources.GetObject("MappaFsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MappaFsToolStripMenuItem.Name = "MappaFsToolStripMenuItem"
        Me.MappaFsToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.MappaFsToolStripMenuItem.Text = "Mappa Fs"
        '
        'FiltroSuperficiToolStripMenuItem
        '
        Me.FiltroSuperficiToolStripMenuItem.Image = CType(resources.GetObject("FiltroSuperficiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FiltroSuperficiToolStripMenuItem.Name = "FiltroSuperficiToolStripMenuItem"
        Me.FiltroSuperficiToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.FiltroSuperficiToolStripMenuItem.Text = "Filtro superfici"
        '
        'DiagrammaTensioniToolStripMenuItem
        '
        Me.DiagrammaTensioniToolStripMenuItem.Image = CType(resources.GetObject("DiagrammaTensioniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DiagrammaTensioniToolStripMenuItem.Name = "DiagrammaTensioniToolStripMenuItem"
        Me.DiagrammaTensioniToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.DiagrammaTensioniToolStripMenuItem.Text = "Diagramma tensioni"
        '
        'RiassuntoCalcoloToolStripMenuItem
        '
        Me.RiassuntoCalcoloToolStripMenuItem.Image = CType(resources.GetObject("RiassuntoCalcoloToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RiassuntoCalcoloToolStripMenuItem.Name = "RiassuntoCalcoloToolStripMenuItem"
        Me.RiassuntoCalcoloToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.RiassuntoCalcoloToolStripMenuItem.Text = "Riassunto calcolo"
        '
        'ConfrontoFsToolStripMenuItem
        '
        Me.ConfrontoFsToolStripMenuItem.Image = CType(resources.GetObject("ConfrontoFsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConfrontoFsToolStripMenuItem.Name = "ConfrontoFsToolStripMenuItem"
        Me.ConfrontoFsToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ConfrontoFsToolStripMenuItem.Text = "Confronto Fs"
        '
        'StrumentiToolStripMenuItem
        '
        Me.StrumentiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColoreMiniCadToolStripMenuItem, Me.CopiaImmagineToolStripMenuItem, Me.SalvaImmagineToolStripMenuItem, Me.CalcolatriceToolStripMenuItem, Me.ToolStripSeparator17, Me.OrigineAssiToolStripMenuItem, Me.AssiLimitiToolStripMenuItem, Me.VerticiToolStripMenuItem, Me.NumeroVerticiToolStripMenuItem, Me.CoordinateVerticiToolStripMenuItem1, Me.NomeInfoToolStripMenuItem, Me.OpzioniDisegnoToolStripMenuItem, Me.ToolStripSeparator8, Me.m_stru_opz})
        Me.StrumentiToolStripMenuItem.Name = "StrumentiToolStripMenuItem"
        Me.StrumentiToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.StrumentiToolStripMenuItem.Text = "Strumenti"
        '
        'ColoreMiniCadToolStripMenuItem
        '
        Me.ColoreMiniCadToolStripMenuItem.Image = CType(resources.GetObject("ColoreMiniCadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ColoreMiniCadToolStripMenuItem.Name = "ColoreMiniCadToolStripMenuItem"
        Me.ColoreMiniCadToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ColoreMiniCadToolStripMenuItem.Text = "Colore MiniCad"
        '
        'CopiaImmagineToolStripMenuItem
        '
        Me.CopiaImmagineToolStripMenuItem.Image = CType(resources.GetObject("CopiaImmagineToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopiaImmagineToolStripMenuItem.Name = "CopiaImmagineToolStripMenuItem"
        Me.CopiaImmagineToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CopiaImmagineToolStripMenuItem.Text = "Copia immagine"
        '
        'SalvaImmagineToolStripMenuItem
        '
        Me.SalvaImmagineToolStripMenuItem.Image = CType(resources.GetObject("SalvaImmagineToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalvaImmagineToolStripMenuItem.Name = "SalvaImmagineToolStripMenuItem"
        Me.SalvaImmagineToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SalvaImmagineToolStripMenuItem.Text = "Salva immagine"
        '
        'CalcolatriceToolStripMenuItem
        '
        Me.CalcolatriceToolStripMenuItem.Image = CType(resources.GetObject("CalcolatriceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalcolatriceToolStripMenuItem.Name = "CalcolatriceToolStripMenuItem"
        Me.CalcolatriceToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CalcolatriceToolStripMenuItem.Text = "Calcolatrice"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(183, 6)
        '
        'OrigineAssiToolStripMenuItem
        '
        Me.OrigineAssiToolStripMenuItem.Image = CType(resources.GetObject("OrigineAssiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OrigineAssiToolStripMenuItem.Name = "OrigineAssiToolStripMenuItem"
        Me.OrigineAssiToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.OrigineAssiToolStripMenuItem.Text = "Origine Assi"
        '
        'AssiLimitiToolStripMenuItem
        '
        Me.AssiLimitiToolStripMenuItem.Image = CType(resources.GetObject("AssiLimitiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AssiLimitiToolStripMenuItem.Name = "AssiLimitiToolStripMenuItem"
        Me.AssiLimitiToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AssiLimitiToolStripMenuItem.Text = "Assi Limiti"
        '
        'VerticiToolStripMenuItem
        '
        Me.VerticiToolStripMenuItem.Image = CType(resources.GetObject("VerticiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VerticiToolStripMenuItem.Name = "VerticiToolStripMenuItem"
        Me.VerticiToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.VerticiToolStripMenuItem.Text = "Vertici"
        '
        'NumeroVerticiToolStripMenuItem
        '
        Me.NumeroVerticiToolStripMenuItem.Image = CType(resources.GetObject("NumeroVerticiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NumeroVerticiToolStripMenuItem.Name = "NumeroVerticiToolStripMenuItem"
        Me.NumeroVerticiToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.NumeroVerticiToolStripMenuItem.Text = "Numero vertici"
        '
        'CoordinateVerticiToolStripMenuItem1
        '
        Me.CoordinateVerticiToolStripMenuItem1.Image = CType(resources.GetObject("CoordinateVerticiToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.CoordinateVerticiToolStripMenuItem1.Name = "CoordinateVerticiToolStripMenuItem1"
        Me.CoordinateVerticiToolStripMenuItem1.Size = New System.Drawing.Size(186, 22)
        Me.CoordinateVerticiToolStripMenuItem1.Text = "Coordinate vertici"
        '
        'NomeInfoToolStripMenuItem
        '
        Me.NomeInfoToolStripMenuItem.Image = CType(resources.GetObject("NomeInfoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NomeInfoToolStripMenuItem.Name = "NomeInfoToolStripMenuItem"
        Me.NomeInfoToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.NomeInfoToolStripMenuItem.Text = "Nome e Informazioni"
        '
        'OpzioniDisegnoToolStripMenuItem
        '
        Me.OpzioniDisegnoToolStripMenuItem.Image = CType(resources.GetObject("OpzioniDisegnoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpzioniDisegnoToolStripMenuItem.Name = "OpzioniDisegnoToolStripMenuItem"
        Me.OpzioniDisegnoToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.OpzioniDisegnoToolStripMenuItem.Text = "Opzioni disegno"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(183, 6)
        '
        'm_stru_opz
        '
        Me.m_stru_opz.Image = CType(resources.GetObject("m_stru_opz.Image"), System.Drawing.Image)
        Me.m_stru_opz.Name = "m_stru_opz"
        Me.m_stru_opz.Size = New System.Drawing.Size(186, 22)
        Me.m_stru_opz.Text = "&Opzioni"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContattiToolStripMenuItem, Me.ManualeToolStripMenuItem, Me.InvioFilePerAssistenzaToolStripMenuItem, Me.ModalitàDEMOToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ContattiToolStripMenuItem
        '
        Me.ContattiToolStripMenuItem.Image = CType(resources.GetObject("ContattiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ContattiToolStripMenuItem.Name = "ContattiToolStripMenuItem"
        Me.ContattiToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ContattiToolStripMenuItem.Text = "Contatti"
        '
        'ManualeToolStripMenuItem
        '
        Me.ManualeToolStripMenuItem.Image = CType(resources.GetObject("ManualeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualeToolStripMenuItem.Name = "ManualeToolStripMenuItem"
        Me.ManualeToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ManualeToolStripMenuItem.Text = "Manuale"
        '
        'InvioFilePerAssistenzaToolStripMenuItem
        '
        Me.InvioFilePerAssistenzaToolStripMenuItem.Image = CType(resources.GetObject("InvioFilePerAssistenzaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InvioFilePerAssistenzaToolStripMenuItem.Name = "InvioFilePerAssistenzaToolStripMenuItem"
        Me.InvioFilePerAssistenzaToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.InvioFilePerAssistenzaToolStripMenuItem.Text = "Invio file per assistenza"
        '
        'ModalitàDEMOToolStripMenuItem
        '
        Me.ModalitàDEMOToolStripMenuItem.Image = CType(resources.GetObject("ModalitàDEMOToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModalitàDEMOToolStripMenuItem.Name = "ModalitàDEMOToolStripMenuItem"
        Me.ModalitàDEMOToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ModalitàDEMOToolStripMenuItem.Text = "Modalità DEMO"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Nuovo, Me.Apri, Me.Salva, Me.ToolStripSeparator15, Me.Annulla, Me.ToolStripSeparator1, Me.DatiGenerali, Me.Normativa, Me.InserimentoStrati, Me.Falda, Me.ProprietàTerreni, Me.ToolStripSeparator10, Me.AssegnaProprietà, Me.CoordinateStrati, Me.CoordinateFalda, Me.ToolStripSeparator18, Me.Polilinea, Me.Taglia, Me.SpostaPunto, Me.EliminaPunto, Me.EliminaStrati, Me.ToolStripSeparator2, Me.Carichi, Me.EliminaCarichi, Me.Interventi, Me.EliminaInterventi, Me.ScaviRinterri, Me.EliminaScaRin, Me.ToolStripSeparator3, Me.GeneraliCalcolo, Me.Elabora, Me.ToolStripSeparator4, Me.CreaRelazione, Me.ToolStripSeparator5, Me.Contatti, Me.Manuale, Me.ToolStripSeparator6, Me.ColoreSfondo, Me.Calcolatrice, Me.lb_puntatore, Me.ToolStripSeparator9, Me.cb_metodi})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(929, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Nuovo
        '
        Me.Nuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Nuovo.Image = CType(resources.GetObject("Nuovo.Image"), System.Drawing.Image)
        Me.Nuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Nuovo.Name = "Nuovo"
        Me.Nuovo.Size = New System.Drawing.Size(23, 22)
        Me.Nuovo.Text = "Nuovo"
        '
        'Apri
        '
        Me.Apri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Apri.Image = CType(resources.GetObject("Apri.Image"), System.Drawing.Image)
        Me.Apri.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Apri.Name = "Apri"
        Me.Apri.Size = New System.Drawing.Size(23, 22)
        Me.Apri.Text = "Apri"
        '
        'Salva
        '
        Me.Salva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Salva.Image = CType(resources.GetObject("Salva.Image"), System.Drawing.Image)
        Me.Salva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Salva.Name = "Salva"
        Me.Salva.Size = New System.Drawing.Size(23, 22)
        Me.Salva.Text = "Salva"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'Annulla
        '
        Me.Annulla.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Annulla.Image = CType(resources.GetObject("Annulla.Image"), System.Drawing.Image)
        Me.Annulla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(23, 22)
        Me.Annulla.Text = "Annulla"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'DatiGenerali
        '
        Me.DatiGenerali.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DatiGenerali.Image = CType(resources.GetObject("DatiGenerali.Image"), System.Drawing.Image)
        Me.DatiGenerali.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DatiGenerali.Name = "DatiGenerali"
        Me.DatiGenerali.Size = New System.Drawing.Size(23, 22)
        Me.DatiGenerali.Text = "Dati generali"
        '
        'Normativa
        '
        Me.Normativa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Normativa.Image = CType(resources.GetObject("Normativa.Image"), System.Drawing.Image)
        Me.Normativa.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Normativa.Name = "Normativa"
        Me.Normativa.Size = New System.Drawing.Size(23, 22)
        Me.Normativa.Text = "Normativa"
        '
        'InserimentoStrati
        '
        Me.InserimentoStrati.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.InserimentoStrati.Image = CType(resources.GetObject("InserimentoStrati.Image"), System.Drawing.Image)
        Me.InserimentoStrati.ImageTransparentColor = System.Drawing.Color.White
        Me.InserimentoStrati.Name = "InserimentoStrati"
        Me.InserimentoStrati.Size = New System.Drawing.Size(23, 22)
        Me.InserimentoStrati.Text = "Inserimento strati"
        '
        'Falda
        '
        Me.Falda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Falda.Image = CType(resources.GetObject("Falda.Image"), System.Drawing.Image)
        Me.Falda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Falda.Name = "Falda"
        Me.Falda.Size = New System.Drawing.Size(23, 22)
        Me.Falda.Text = "Inserimento Falda"
        '
        'ProprietàTerreni
        '
        Me.ProprietàTerreni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ProprietàTerreni.Image = CType(resources.GetObject("ProprietàTerreni.Image"), System.Drawing.Image)
        Me.ProprietàTerreni.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ProprietàTerreni.Name = "ProprietàTerreni"
        Me.ProprietàTerreni.Size = New System.Drawing.Size(23, 22)
        Me.ProprietàTerreni.Text = "Proprietà terreni"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'AssegnaProprietà
        '
        Me.AssegnaProprietà.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AssegnaProprietà.Image = CType(resources.GetObject("AssegnaProprietà.Image"), System.Drawing.Image)
        Me.AssegnaProprietà.ImageTransparentColor = System.Drawing.Color.White
        Me.AssegnaProprietà.Name = "AssegnaProprietà"
        Me.AssegnaProprietà.Size = New System.Drawing.Size(23, 22)
        Me.AssegnaProprietà.Text = "Assegna proprietà"
        '
        'CoordinateStrati
        '
        Me.CoordinateStrati.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CoordinateStrati.Image = CType(resources.GetObject("CoordinateStrati.Image"), System.Drawing.Image)
        Me.CoordinateStrati.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CoordinateStrati.Name = "CoordinateStrati"
        Me.CoordinateStrati.Size = New System.Drawing.Size(23, 22)
        Me.CoordinateStrati.Text = "Coordinate strati"
        '
        'CoordinateFalda
        '
        Me.CoordinateFalda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CoordinateFalda.Image = CType(resources.GetObject("CoordinateFalda.Image"), System.Drawing.Image)
        Me.CoordinateFalda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CoordinateFalda.Name = "CoordinateFalda"
        Me.CoordinateFalda.Size = New System.Drawing.Size(23, 22)
        Me.CoordinateFalda.Text = "Coordinate falda"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'Polilinea
        '
        Me.Polilinea.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Polilinea.Image = CType(resources.GetObject("Polilinea.Image"), System.Drawing.Image)
        Me.Polilinea.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Polilinea.Name = "Polilinea"
        Me.Polilinea.Size = New System.Drawing.Size(23, 22)
        Me.Polilinea.Text = "Polilinea"
        '
        'Taglia
        '
        Me.Taglia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Taglia.Image = CType(resources.GetObject("Taglia.Image"), System.Drawing.Image)
        Me.Taglia.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Taglia.Name = "Taglia"
        Me.Taglia.Size = New System.Drawing.Size(23, 22)
        Me.Taglia.Text = "Aggiungi punto"
        '
        'SpostaPunto
        '
        Me.SpostaPunto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpostaPunto.Image = CType(resources.GetObject("SpostaPunto.Image"), System.Drawing.Image)
        Me.SpostaPunto.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.SpostaPunto.Name = "SpostaPunto"
        Me.SpostaPunto.Size = New System.Drawing.Size(23, 22)
        Me.SpostaPunto.Text = "Sposta punto"
        '
        'EliminaPunto
        '
        Me.EliminaPunto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EliminaPunto.Image = CType(resources.GetObject("EliminaPunto.Image"), System.Drawing.Image)
        Me.EliminaPunto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EliminaPunto.Name = "EliminaPunto"
        Me.EliminaPunto.Size = New System.Drawing.Size(23, 22)
        Me.EliminaPunto.Text = "Elimina punto"
        '
        'EliminaStrati
        '
        Me.EliminaStrati.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EliminaStrati.Image = CType(resources.GetObject("EliminaStrati.Image"), System.Drawing.Image)
        Me.EliminaStrati.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EliminaStrati.Name = "EliminaStrati"
        Me.EliminaStrati.Size = New System.Drawing.Size(23, 22)
        Me.EliminaStrati.Text = "Elimina strato"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'Carichi
        '
        Me.Carichi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Carichi.Image = CType(resources.GetObject("Carichi.Image"), System.Drawing.Image)
        Me.Carichi.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Carichi.Name = "Carichi"
        Me.Carichi.Size = New System.Drawing.Size(23, 22)
        Me.Carichi.Text = "Carichi"
        '
        'EliminaCarichi
        '
        Me.EliminaCarichi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EliminaCarichi.Image = CType(resources.GetObject("EliminaCarichi.Image"), System.Drawing.Image)
        Me.EliminaCarichi.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EliminaCarichi.Name = "EliminaCarichi"
        Me.EliminaCarichi.Size = New System.Drawing.Size(23, 22)
        Me.EliminaCarichi.Text = "Elimina carichi"
        '
        'Interventi
        '
        Me.Interventi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Interventi.Image = CType(resources.GetObject("Interventi.Image"), System.Drawing.Image)
        Me.Interventi.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Interventi.Name = "Interventi"
        Me.Interventi.Size = New System.Drawing.Size(23, 22)
        Me.Interventi.Text = "Interventi"
        '
        'EliminaInterventi
        '
        Me.EliminaInterventi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EliminaInterventi.Image = CType(resources.GetObject("EliminaInterventi.Image"), System.Drawing.Image)
        Me.EliminaInterventi.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.EliminaInterventi.Name = "EliminaInterventi"
        Me.EliminaInterventi.Size = New System.Drawing.Size(23, 22)
        Me.EliminaInterventi.Text = "Elimina interventi"
        '
        'ScaviRinterri
        '
        Me.ScaviRinterri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ScaviRinterri.Enabled = False
        Me.ScaviRinterri.Image = CType(resources.GetObject("ScaviRinterri.Image"), System.Drawing.Image)
        Me.ScaviRinterri.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ScaviRinterri.Name = "ScaviRinterri"
        Me.ScaviRinterri.Size = New System.Drawing.Size(23, 22)
        Me.ScaviRinterri.Text = "Rinterri"
        '
        'EliminaScaRin
        '
        Me.EliminaScaRin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EliminaScaRin.Enabled = False
        Me.EliminaScaRin.Image = CType(resources.GetObject("EliminaScaRin.Image"), System.Drawing.Image)
        Me.EliminaScaRin.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EliminaScaRin.Name = "EliminaScaRin"
        Me.EliminaScaRin.Size = New System.Drawing.Size(23, 22)
        Me.EliminaScaRin.Text = "Elimina rinterri"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'GeneraliCalcolo
        '
        Me.GeneraliCalcolo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GeneraliCalcolo.Image = CType(resources.GetObject("GeneraliCalcolo.Image"), System.Drawing.Image)
        Me.GeneraliCalcolo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GeneraliCalcolo.Name = "GeneraliCalcolo"
        Me.GeneraliCalcolo.Size = New System.Drawing.Size(23, 22)
        Me.GeneraliCalcolo.Text = "Generali calcolo"
        '
        'Elabora
        '
        Me.Elabora.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Elabora.Image = CType(resources.GetObject("Elabora.Image"), System.Drawing.Image)
        Me.Elabora.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Elabora.Name = "Elabora"
        Me.Elabora.Size = New System.Drawing.Size(23, 22)
        Me.Elabora.Text = "Elabora"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'CreaRelazione
        '
        Me.CreaRelazione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CreaRelazione.Image = CType(resources.GetObject("CreaRelazione.Image"), System.Drawing.Image)
        Me.CreaRelazione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CreaRelazione.Name = "CreaRelazione"
        Me.CreaRelazione.Size = New System.Drawing.Size(23, 22)
        Me.CreaRelazione.Text = "Crea relazione"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'Contatti
        '
        Me.Contatti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Contatti.Image = CType(resources.GetObject("Contatti.Image"), System.Drawing.Image)
        Me.Contatti.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.Contatti.Name = "Contatti"
        Me.Contatti.Size = New System.Drawing.Size(23, 22)
        Me.Contatti.Text = "Contatti"
        '
        'Manuale
        '
        Me.Manuale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Manuale.Image = CType(resources.GetObject("Manuale.Image"), System.Drawing.Image)
        Me.Manuale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Manuale.Name = "Manuale"
        Me.Manuale.Size = New System.Drawing.Size(23, 22)
        Me.Manuale.Text = "Manuale utente"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ColoreSfondo
        '
        Me.ColoreSfondo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColoreSfondo.Image = CType(resources.GetObject("ColoreSfondo.Image"), System.Drawing.Image)
        Me.ColoreSfondo.ImageTransparentColor = System.Drawing.Color.White
        Me.ColoreSfondo.Name = "ColoreSfondo"
        Me.ColoreSfondo.Size = New System.Drawing.Size(23, 22)
        Me.ColoreSfondo.Text = "Colore sfondo"
        '
        'Calcolatrice
        '
        Me.Calcolatrice.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Calcolatrice.Image = CType(resources.GetObject("Calcolatrice.Image"), System.Drawing.Image)
        Me.Calcolatrice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Calcolatrice.Name = "Calcolatrice"
        Me.Calcolatrice.Size = New System.Drawing.Size(23, 22)
        Me.Calcolatrice.Text = "Calcolatrice"
        '
        'lb_puntatore
        '
        Me.lb_puntatore.Name = "lb_puntatore"
        Me.lb_puntatore.Size = New System.Drawing.Size(0, 22)
        Me.lb_puntatore.ToolTipText = "Posizione mouse"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'cb_metodi
        '
        Me.cb_metodi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_metodi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_metodi.Name = "cb_metodi"
        Me.cb_metodi.Size = New System.Drawing.Size(165, 25)
        '
        'dlg_colore
        '
        Me.dlg_colore.Color = System.Drawing.Color.White
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChiudiFunzioneToolStripMenuItem, Me.OttimizzaToolStripMenuItem, Me.ZoomFinestraToolStripMenuItem, Me.MisuraDistanzaToolStripMenuItem, Me.ToolStripSeparator16, Me.ProprietàStratoToolStripMenuItem, Me.ProprietàFaldaToolStripMenuItem, Me.ProprietàTiranteToolStripMenuItem, Me.CancellaTiranteToolStripMenuItem, Me.ProprietàTerraRinforzataToolStripMenuItem, Me.CancellaTerraRinforzataToolStripMenuItem, Me.ProprietàMuroToolStripMenuItem, Me.CancellaMuroToolStripMenuItem, Me.ProprietàCaricoToolStripMenuItem, Me.CancellaCaricoToolStripMenuItem, Me.ProprietàGradonaturaToolStripMenuItem, Me.CancellaGradonaturaToolStripMenuItem, Me.ProprietàPalificataToolStripMenuItem, Me.CancellaPalificataToolStripMenuItem, Me.ProprietàRinterroToolStripMenuItem, Me.CancellaRinterroToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(203, 450)
        '
        'ChiudiFunzioneToolStripMenuItem
        '
        Me.ChiudiFunzioneToolStripMenuItem.Image = CType(resources.GetObject("ChiudiFunzioneToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ChiudiFunzioneToolStripMenuItem.Name = "ChiudiFunzioneToolStripMenuItem"
        Me.ChiudiFunzioneToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ChiudiFunzioneToolStripMenuItem.Text = "Chiudi funzione"
        '
        'OttimizzaToolStripMenuItem
        '
        Me.OttimizzaToolStripMenuItem.Image = CType(resources.GetObject("OttimizzaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OttimizzaToolStripMenuItem.Name = "OttimizzaToolStripMenuItem"
        Me.OttimizzaToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.OttimizzaToolStripMenuItem.Text = "Ottimizza"
        '
        'ZoomFinestraToolStripMenuItem
        '
        Me.ZoomFinestraToolStripMenuItem.Image = CType(resources.GetObject("ZoomFinestraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomFinestraToolStripMenuItem.Name = "ZoomFinestraToolStripMenuItem"
        Me.ZoomFinestraToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ZoomFinestraToolStripMenuItem.Text = "Zoom finestra"
        '
        'MisuraDistanzaToolStripMenuItem
        '
        Me.MisuraDistanzaToolStripMenuItem.Image = CType(resources.GetObject("MisuraDistanzaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MisuraDistanzaToolStripMenuItem.Name = "MisuraDistanzaToolStripMenuItem"
        Me.MisuraDistanzaToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.MisuraDistanzaToolStripMenuItem.Text = "Misura distanza"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(199, 6)
        '
        'ProprietàStratoToolStripMenuItem
        '
        Me.ProprietàStratoToolStripMenuItem.Image = CType(resources.GetObject("ProprietàStratoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàStratoToolStripMenuItem.Name = "ProprietàStratoToolStripMenuItem"
        Me.ProprietàStratoToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàStratoToolStripMenuItem.Text = "Proprietà strato"
        '
        'ProprietàFaldaToolStripMenuItem
        '
        Me.ProprietàFaldaToolStripMenuItem.Image = CType(resources.GetObject("ProprietàFaldaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàFaldaToolStripMenuItem.Name = "ProprietàFaldaToolStripMenuItem"
        Me.ProprietàFaldaToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàFaldaToolStripMenuItem.Text = "Proprietà falda"
        '
        'ProprietàTiranteToolStripMenuItem
        '
        Me.ProprietàTiranteToolStripMenuItem.Image = CType(resources.GetObject("ProprietàTiranteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàTiranteToolStripMenuItem.Name = "ProprietàTiranteToolStripMenuItem"
        Me.ProprietàTiranteToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàTiranteToolStripMenuItem.Text = "Proprietà tirante"
        '
        'CancellaTiranteToolStripMenuItem
        '
        Me.CancellaTiranteToolStripMenuItem.Image = CType(resources.GetObject("CancellaTiranteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaTiranteToolStripMenuItem.Name = "CancellaTiranteToolStripMenuItem"
        Me.CancellaTiranteToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CancellaTiranteToolStripMenuItem.Text = "Cancella tirante"
        '
        'ProprietàTerraRinforzataToolStripMenuItem
        '
        Me.ProprietàTerraRinforzataToolStripMenuItem.Image = CType(resources.GetObject("ProprietàTerraRinforzataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàTerraRinforzataToolStripMenuItem.Name = "ProprietàTerraRinforzataToolStripMenuItem"
        Me.ProprietàTerraRinforzataToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàTerraRinforzataToolStripMenuItem.Text = "Proprietà terra rinforzata"
        '
        'CancellaTerraRinforzataToolStripMenuItem
        '
        Me.CancellaTerraRinforzataToolStripMenuItem.Image = CType(resources.GetObject("CancellaTerraRinforzataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaTerraRinforzataToolStripMenuItem.Name = "CancellaTerraRinforzataToolStripMenuItem"
        Me.CancellaTerraRinforzataToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CancellaTerraRinforzataToolStripMenuItem.Text = "Cancella terra rinforzata"
        '
        'ProprietàMuroToolStripMenuItem
        '
        Me.ProprietàMuroToolStripMenuItem.Image = CType(resources.GetObject("ProprietàMuroToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàMuroToolStripMenuItem.Name = "ProprietàMuroToolStripMenuItem"
        Me.ProprietàMuroToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàMuroToolStripMenuItem.Text = "Proprietà muro"
        '
        'CancellaMuroToolStripMenuItem
        '
        Me.CancellaMuroToolStripMenuItem.Image = CType(resources.GetObject("CancellaMuroToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaMuroToolStripMenuItem.Name = "CancellaMuroToolStripMenuItem"
        Me.CancellaMuroToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CancellaMuroToolStripMenuItem.Text = "Cancella muro"
        '
        'ProprietàCaricoToolStripMenuItem
        '
        Me.ProprietàCaricoToolStripMenuItem.Image = CType(resources.GetObject("ProprietàCaricoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàCaricoToolStripMenuItem.Name = "ProprietàCaricoToolStripMenuItem"
        Me.ProprietàCaricoToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàCaricoToolStripMenuItem.Text = "Proprietà carico"
        '
        'CancellaCaricoToolStripMenuItem
        '
        Me.CancellaCaricoToolStripMenuItem.Image = CType(resources.GetObject("CancellaCaricoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaCaricoToolStripMenuItem.Name = "CancellaCaricoToolStripMenuItem"
        Me.CancellaCaricoToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CancellaCaricoToolStripMenuItem.Text = "Cancella carico"
        '
        'ProprietàGradonaturaToolStripMenuItem
        '
        Me.ProprietàGradonaturaToolStripMenuItem.Image = CType(resources.GetObject("ProprietàGradonaturaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàGradonaturaToolStripMenuItem.Name = "ProprietàGradonaturaToolStripMenuItem"
        Me.ProprietàGradonaturaToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàGradonaturaToolStripMenuItem.Text = "Proprietà gradonatura"
        '
        'CancellaGradonaturaToolStripMenuItem
        '
        Me.CancellaGradonaturaToolStripMenuItem.Image = CType(resources.GetObject("CancellaGradonaturaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaGradonaturaToolStripMenuItem.Name = "CancellaGradonaturaToolStripMenuItem"
        Me.CancellaGradonaturaToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CancellaGradonaturaToolStripMenuItem.Text = "Cancella gradonatura"
        '
        'ProprietàPalificataToolStripMenuItem
        '
        Me.ProprietàPalificataToolStripMenuItem.Image = CType(resources.GetObject("ProprietàPalificataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàPalificataToolStripMenuItem.Name = "ProprietàPalificataToolStripMenuItem"
        Me.ProprietàPalificataToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàPalificataToolStripMenuItem.Text = "Proprietà palificata"
        '
        'CancellaPalificataToolStripMenuItem
        '
        Me.CancellaPalificataToolStripMenuItem.Image = CType(resources.GetObject("CancellaPalificataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaPalificataToolStripMenuItem.Name = "CancellaPalificataToolStripMenuItem"
        Me.CancellaPalificataToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CancellaPalificataToolStripMenuItem.Text = "Cancella palificata"
        '
        'ProprietàRinterroToolStripMenuItem
        '
        Me.ProprietàRinterroToolStripMenuItem.Enabled = False
        Me.ProprietàRinterroToolStripMenuItem.Image = CType(resources.GetObject("ProprietàRinterroToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProprietàRinterroToolStripMenuItem.Name = "ProprietàRinterroToolStripMenuItem"
        Me.ProprietàRinterroToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ProprietàRinterroToolStripMenuItem.Text = "Proprietà rinterro"
        '
        'CancellaRinterroToolStripMenuItem
        '
        Me.CancellaRinterroToolStripMenuItem.Enabled = False
        Me.CancellaRinterroToolStripMenuItem.Image = CType(resources.GetObject("CancellaRinterroToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaRinterroToolStripMenuItem.Name = "CancellaRinterroToolStripMenuItem"
        Me.CancellaRinterroToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CancellaRinterroToolStripMenuItem.Text = "Cancella rinterro"
        '
        'Principale
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(977, 718)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Principale"
        Me.Text = "Principale"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.RightToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.RightToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.m_minicad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
