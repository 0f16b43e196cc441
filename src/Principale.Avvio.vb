Imports OmniaIS
Imports OmniaIS.Risorse
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True for the whole constructor and is set to False only as its last event-related
    ''' step, so the object event handlers are meant to be off while the form and the drawing are
    ''' being built.
    ''' </summary>
    Private m_eventoff As Boolean = True
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this holds the state from before the
    ''' constructor may maximise the window, and the first resize to Maximized counts as a state
    ''' change.
    ''' </summary>
    Private m_wsold As FormWindowState = WindowState

    Public Sub New()
        '
        ' questa chiamata è richiesta dalla finestra di progettazione.
        '
        InitializeComponent()

        ' Mono's tool-strip panels neither turn the right-hand toolbar upright nor move the status
        ' bar into its row: both are set here, so that they show as designed. Nor do they lay a strip
        ' out again when its items grow or appear, nor keep a panel two rows high once its strips would
        ' fit side by side: the top and right toolbars span their rows, each panel keeps the height of
        ' its two rows, the grid boxes keep their designed width and the status panels fit their text.
        ToolStrip2.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        StatusStrip1.Location = New Point(0, 0)
        ToolStrip1.Stretch = True
        ToolStrip2.Stretch = True
        ToolStripContainer1.TopToolStripPanel.MinimumSize = New Size(0, MenuStrip1.Height + ToolStrip1.Height)
        ToolStripContainer1.BottomToolStripPanel.MinimumSize = New Size(0, StatusStrip1.Height + ToolStrip3.Height)
        For Each t As ToolStripTextBox In {sgnaps_x0, sgnaps_y0, sgnaps_px, sgnaps_py}
            t.TextBox.MinimumSize = New Size(60, 0)
        Next
        sb_pan2.AutoSize = True
        sb_pan3.AutoSize = True

        ' The window opens maximised only when this global flag is set.
        If g_dp.ParGlo(0).ParBoolean(0) = True Then Me.WindowState = FormWindowState.Maximized

        If g_dp.DemoAttiva Then
            ModalitàDEMOToolStripMenuItem.Enabled = True
        Else
            ModalitàDEMOToolStripMenuItem.Enabled = False
        End If

        ' backup eliminazione tutti gli oggetti
        backUpEliminaTutti()

        'spegniamo tutte le modalità per il disegno
        CadSpegniTrappola()
        'impostiamo trappole al valore di riferimento
        sgnaps_x0.Text = String.Format("{0}", 0.0)
        sgnaps_y0.Text = String.Format("{0}", 0.0)
        sgnaps_px.Text = String.Format("{0}", 1.0)
        sgnaps_py.Text = String.Format("{0}", 1.0)
        sgnaps.Checked = True

        sgnaps_griglia.Checked = True
        sgnaps_elenodi.Checked = True

        'accendiamo tutte le modalità per il disegno
        CadImpostaTrappola()
        OrigineAssi.Checked = True
        AssiLimiti.Checked = True
        'da svuotare cad
        m_minicad.CadSvuotaTutto(False)
        'disegna il sistema di coordinate 
        ModuloDisegni.CadCreaLayer(m_minicad)

        'genera dati di esempio
        GeneraDatiEsempio()

        ' impostazione della scala del cad
        CadImpostaScala()
        ' visualizzazione del disegno
        CadDisegnaTutto(True)

        ' funzione selezionata
        f_funatt = NumeroFunzione.Nessuna
        ' info su tasso di interazione dell'utente con il programma
        sb_pan1.Text = "Nessuna normativa selezionata"
        'rende invisibile parte di comando testuale
        cb_metodi.Visible = False

        ' The text-command combo stays hidden for the whole life of the form set up here.
        cb_metodi.Visible = False

        'ottimizza vista
        If g_dp.DemoAttiva Then m_minicad.CadVistaOttimizza()

        '
        '--- Inizializzazione delle variabili del programma
        ' Visualizzazione nel titolo del tipo di programma
        '
        Me.Text = g_dp.IntestazioneProgramma()


        '--- Abilitazione gestori degli eventi degli oggetti
        m_eventoff = False


        ' Fonts are rescaled against the 96 DPI baseline only after every control has been created
        ' and laid out, and only when this global flag is set.
        If g_dp.ParGlo(0).ParBoolean(1) Then WGui.ScalaFontDpi(Me, 96)

    End Sub
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        'ogni volta che viene ridimensionata la finestra, il disegno si adatta con la funzione ottimizza
        MyBase.OnResize(e)
        ' OnResize fires repeatedly while the border is dragged, so the view is re-optimised here
        ' only when the window state changes (maximise, minimise, restore); a drag is handled once
        ' in OnResizeEnd.
        If WindowState <> m_wsold Then
            m_minicad.CadVistaOttimizza()
            m_wsold = WindowState
        End If
    End Sub
    Protected Overrides Sub OnResizeEnd(ByVal e As EventArgs)
        'ogni volta che viene ridimensionata la finestra, il disegno si adatta con la funzione ottimizza
        MyBase.OnResizeEnd(e)
        ' Runs once when a drag resize finishes, which OnResize skips because the window state
        ' does not change during a drag.
        m_minicad.CadVistaOttimizza()
    End Sub
#Region "DEMO"

#End Region

#Region "Dati della funzione attiva"
    ' numero di dato che si sta richiedendo all'utente (la numerazione parte da zero)

    ' doppio ottenuto dalla funzione attiva

    ' indici ottenuti dalla funzione attiva 

    ' stringhe ottenute dalla funzione attiva

    ' insieme di punti ottenuto dalla funzione attiva
    Private f_pun As New G2dInsPunti
    Private f_ipunistr As New SDaTBuffer(Of GenCoppiaStr(Of Integer, Integer))
    Private f_ipuninte As New SDaTBuffer(Of GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer)))
#End Region

    '----
    '---- Inizio e fine funzione
    '----

    ' avvia la funzione specificata
    Private Sub FunzAvvia(ByVal inf As NumeroFunzione)

        ' backup della gestione del CAD
        BackUpCrea()

        ' se esiste una funzione attiva viene annullata
        If f_funatt <> NumeroFunzione.Nessuna Then
            ' The previous function is cancelled before its data below is reset, so its cleanup
            ' still sees its own state.
            FunzAnnulla()
        End If

        ' impedisce la selezione di punti chiave nel CAD
        m_minicad.CadTrappolaPuntoChiave = G2dPunto.Zero

        ' inizializza i dati della funzione da avviare
        f_indat = 0
        f_pun.Svuota()
        f_ipunistr.Svuota()
        f_ipuninte.Svuota()
        f_d0 = 0
        f_d1 = 0
        ' -1 means no index chosen yet, because 0 is a valid index.
        f_i0 = -1
        f_i1 = -1
        f_s0 = String.Empty
        f_s1 = String.Empty

        ' funzione attiva
        f_funatt = inf

        ' Functions not listed here start with no status text of their own.
        Select Case f_funatt

            Case NumeroFunzione.DisegnaStratoPolilinea
                If g_dp.DemoAttiva Then
                    ' In demo mode two layers are allowed: with gp_numstra = 2 a third layer is
                    ' refused.
                    If gp_numstra > 1 Then
                        MessageBox.Show("In versione demo non è possibile inserire" & vbCrLf & "più di due strati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' f_funatt already holds the refused function, so FunzAnnulla cancels that
                        ' function, and Exit Sub leaves its toolbar button unchecked. FunzAnnulla
                        ' also drops the backup taken at the start of this routine.
                        FunzAnnulla()
                        Exit Sub
                    End If
                End If

                Polilinea.Checked = True
                sb_pan1.Text = "Inserire coordinate del punto 1"

            Case NumeroFunzione.AggiungiPuntoForbice
                ' Adding, moving or deleting points and deleting layers all need at least one
                ' layer to exist.
                If gp_numstra <= 0 Then
                    MessageBox.Show("Impossibile aggiungere punti perchè" & vbCrLf & "non è stata definita la stratigrafia.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    FunzAnnulla()
                    Exit Sub
                End If

                Taglia.Checked = True
                sb_pan1.Text = "Selezionare il punto da aggiungere"

            Case NumeroFunzione.SpostaPunto
                If gp_numstra <= 0 Then
                    MessageBox.Show("Impossibile spostare punti perchè" & vbCrLf & "non è stata definita la stratigrafia.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    FunzAnnulla()
                    Exit Sub
                End If

                SpostaPunto.Checked = True
                sb_pan1.Text = "Selezionare il punto da spostare"

            Case NumeroFunzione.EliminaPunto
                If gp_numstra <= 0 Then
                    MessageBox.Show("Impossibile eliminare punti perchè" & vbCrLf & "non è stata definita la stratigrafia.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    FunzAnnulla()
                    Exit Sub
                End If

                EliminaPunto.Checked = True
                sb_pan1.Text = "Selezionare il punto da eliminare"

            Case NumeroFunzione.EliminaStrati
                If gp_numstra <= 0 Then
                    MessageBox.Show("Impossibile eliminare strati perchè" & vbCrLf & "non è stata definita la stratigrafia.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    FunzAnnulla()
                    Exit Sub
                End If

                EliminaStrati.Checked = True
                sb_pan1.Text = "Selezionare lo strato da eliminare"

            Case NumeroFunzione.DisegnaSegmentoTangente
                sb_pan1.Text = "Inserire le coordinate del primo punto"

            Case NumeroFunzione.DisegnaRaggio
                sb_pan1.Text = "Selezionare centro"

            Case NumeroFunzione.DisegnaCarico

                ' The prompt depends on the type of the selected load: type 1 starts from an
                ' initial point and type 0 from an application point. Any other type leaves the
                ' previous status text in place.
                If gp_tipcar(gp_carsel) = 1 Then
                    sb_pan1.Text = "Selezionare punto iniziale"
                ElseIf gp_tipcar(gp_carsel) = 0 Then
                    sb_pan1.Text = "Selezionare punto di applicazione del carico"
                End If
            Case NumeroFunzione.CancellaCarico
                sb_pan1.Text = "Selezionare il carico da cancellare"
            Case NumeroFunzione.DisegnaFaldaPolilinea
                sb_pan1.Text = "Inserire coordinate del primo punto"
            Case NumeroFunzione.ZoomFinestra
                sb_pan1.Text = "Cliccare primo punto."
            Case NumeroFunzione.MisuraDistanza
                sb_pan1.Text = "Cliccare sul primo punto"
            Case NumeroFunzione.CancellaIntervento
                sb_pan1.Text = "Selezionare l'intervento da cancellare"
            Case NumeroFunzione.CancellaRinterro
                sb_pan1.Text = "Selezionare il rinterro da cancellare"

            Case NumeroFunzione.DisegnaSuperficieGener
                sb_pan1.Text = "Inserire le coordinate del primo punto"
        End Select

    End Sub

    ' bk_nomefile
    Private bk_nomefile As New SDaVetStringhe

End Class
