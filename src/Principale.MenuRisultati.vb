' Handles the results menu and toolbar commands of the main form. Each command first checks shared
' global state: whether slip surfaces exist and what shape they have, whether the safety factor
' was computed, and whether a surface was selected. It then either warns with a message box, opens
' a dialog, or redraws the m_minicad drawing. Most toolbar buttons forward to the matching menu
' handler so both paths share the same checks, and gp_cosdisegn records the current view so a
' change of method in cb_metodi can redraw it. The class also keeps an undo list of saved
' temporary files in bk_nomefile, appends intervention points to parallel global arrays, resets
' the slope data and reapplies snap settings.
Partial Public Class Principale
    Inherits System.Windows.Forms.Form


    '************************************
    '***** OPERAZIONI SU MENU E BARRA ****
    '************************************

    '************************************************************
    'L'utente ha cliccato sul comando Visualizza Strisce dal Menu
    'oppure dalla Toolbar
    '************************************************************
    Private Sub VisualizzaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VisualizzaToolStripMenuItem.Click

        'verifico che sia stata generata una superficie
        If gp_nsuptot = 0 And gp_suprot = SuperficiRottura.circolare Then
            ' Circular surfaces are counted in gp_nsuptot and generic ones in gp_nsuper, so each
            ' shape is checked against its own counter, and the command stops only when the
            ' counter for the current shape is zero.
            MessageBox.Show("Non sono state generale superfici di scorrimento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If gp_nsuper = 0 And gp_suprot = SuperficiRottura.generica Then
            MessageBox.Show("Non sono state generale superfici di scorrimento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'visualizza le strisce delle curve di scorrimento
        Dim ff As New VisualizzaStrisce()
        ' The view is marked as strips before the dialog opens, so a later method change in
        ' cb_metodi sees this view and does not recolour surfaces or the mesh.
        gp_cosdisegn = CosaDisegno.strisce
        ' The dialog receives the main drawing control so it can work on the same drawing shown by
        ' the form.
        ff.Minicad = m_minicad
        ff.ShowDialog(Me)
        ' gp_selez becomes True once the dialog closes, whatever the user did there; this is the
        ' flag that unlocks Caratteristiche Strisce and Diagramma Tensioni.
        gp_selez = True

    End Sub

    Private Sub VisualizzaStrisce_Click(sender As System.Object, e As System.EventArgs) Handles VisualizzaStrisce.Click
        ' The toolbar button has no logic of its own and reuses the menu handler, so the surface
        ' checks stay in one place.
        VisualizzaToolStripMenuItem_Click(sender, e)
    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Caratteristiche Strisce
    'oppure dalla Toolbar
    '************************************************************
    Private Sub CaratteristicheToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CaratteristicheToolStripMenuItem.Click

        'verifico che sia stata scelta la superficie di sctivolamento
        If gp_selez = False Then
            ' gp_selez is only set by the strips viewer and is cleared whenever the calculation
            ' method changes, so the strip characteristics always refer to a surface chosen under
            ' the current method.
            MessageBox.Show("Non è stata scelta la superficie di scorrimento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' gp_datast is set before the dialog opens, so it is True even if the user closes the
        ' dialog without changing anything.
        gp_datast = True
        Dim ff As New CarattStrisce()
        ff.Minicad = m_minicad
        ff.ShowDialog(Me)

    End Sub

    Private Sub CaratteristicheStrisce_Click(sender As System.Object, e As System.EventArgs) Handles CaratteristicheStrisce.Click
        CaratteristicheToolStripMenuItem_Click(sender, e)
    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Superfici Generate
    'oppure dalla Toolbar
    '************************************************************
    Private Sub SuperficiGenerateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SuperficiGenerateToolStripMenuItem.Click

        'verifica la presenza di almeno una superficie
        'visualizza tutte le supefici di scorrimento generate
        If gp_nsuptot = 0 And gp_suprot = SuperficiRottura.circolare Then
            MessageBox.Show("Non sono state generate supefici di scivolamento", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If gp_nsuper = 0 And gp_suprot = SuperficiRottura.generica Then
            MessageBox.Show("Non sono state generate supefici di scivolamento", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        gp_cosdisegn = CosaDisegno.superfici
        ' DisegnaSuperfici runs between setting CadSospendiDisegno to True and back to False, the
        ' same bracket used around every redraw in this class.
        m_minicad.CadSospendiDisegno = True
        DisegnaSuperfici(m_minicad)
        m_minicad.CadSospendiDisegno = False

    End Sub

    Private Sub SuperficiGenerate_Click(sender As System.Object, e As System.EventArgs) Handles SuperficiGenerate.Click
        ' Forwards to the menu handler, so the toolbar and the menu apply identical checks.
        SuperficiGenerateToolStripMenuItem_Click(sender, e)
    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Raggi 
    'oppure sulla  Toolbar
    '************************************************************
    Private Sub RaggiToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RaggiToolStripMenuItem.Click

        'verifica della superficie a forma circolare
        If gp_suprot = SuperficiRottura.generica Then
            ' Radii exist only for circular surfaces. The toolbar check state is cleared on every
            ' early exit so the button does not stay pressed while nothing is drawn.
            MessageBox.Show("Funzione non disponibile per le" + Chr(13) + Chr(10) + "superfici di forma generica", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            VisualizzaRaggi.Checked = False
            Exit Sub
        End If

        'verifica della presenza di supeicii di scivolamento
        If gp_nsuptot = 0 And gp_suprot = SuperficiRottura.circolare Then
            MessageBox.Show("Non sono state generale superfici di scorrimento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            VisualizzaRaggi.Checked = False
            Exit Sub
        End If

        ' The toolbar button is checked here even when the command came from the menu, which keeps
        ' the menu and the toolbar showing the same state.
        VisualizzaRaggi.Checked = True
        'disegna il raggio nella superficie movimentata
        m_minicad.CadSospendiDisegno = True
        ' FunzAvvia starts the interactive function whose code is DisegnaRaggio (500 in
        ' NumeroFunzione); the view is recorded as raggi only after that call returns.
        FunzAvvia(NumeroFunzione.DisegnaRaggio)
        gp_cosdisegn = CosaDisegno.raggi
        m_minicad.CadSospendiDisegno = False

    End Sub

    Private Sub VisualizzaRaggi_Click(sender As System.Object, e As System.EventArgs) Handles VisualizzaRaggi.Click
        ' Both the toolbar and the menu end in the same handler, which also sets the button's
        ' check state.
        RaggiToolStripMenuItem_Click(sender, e)
    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Maglia dei Centri
    'oppure sulla  Toolbar
    '************************************************************
    Private Sub MagliaCentriToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MagliaCentriToolStripMenuItem.Click

        'verifica della superficie a forma circolare
        If gp_suprot = SuperficiRottura.generica Then
            MessageBox.Show("Funzione non disponibile per le" + Chr(13) + Chr(10) + "superfici di forma generica", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'verifica della presenza di supeicii di scivolamento
        If gp_nsuptot = 0 And gp_suprot = SuperficiRottura.circolare Then
            MessageBox.Show("Non sono state generale superfici di scorrimento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'visualizza la maglia dei centri
        m_minicad.CadSospendiDisegno = True
        ' The menu command always passes True, while the toolbar handler below passes True or
        ' False depending on its check state.
        DisegnaMagliaCentri(m_minicad, True)
        m_minicad.CadSospendiDisegno = False

    End Sub

    ''' <summary>
    ''' The toolbar version repeats the checks instead of forwarding to the menu handler, because it
    ''' must pass its own check state to DisegnaMagliaCentri and clear that state on every early
    ''' exit.
    ''' </summary>
    Private Sub VMagliaCentri_Click(sender As System.Object, e As System.EventArgs) Handles VMagliaCentri.Click

        'verifica della superficie a forma circolare
        If gp_suprot = SuperficiRottura.generica Then
            MessageBox.Show("Funzione non disponibile per le" + Chr(13) + Chr(10) + "superfici di forma generica", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            VMagliaCentri.Checked = False
            Exit Sub
        End If

        'verifica della presenza di supeicii di scivolamento
        If gp_nsuptot = 0 And gp_suprot = SuperficiRottura.circolare Then
            MessageBox.Show("Non sono state generale superfici di scorrimento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            VMagliaCentri.Checked = False
            Exit Sub
        End If

        'visualizza la maglia dei centri
        If VMagliaCentri.Checked = True Then
            ' With the button checked the mesh is drawn with True; with it unchecked the same call
            ' receives False.
            m_minicad.CadSospendiDisegno = True
            DisegnaMagliaCentri(m_minicad, True)
            m_minicad.CadSospendiDisegno = False
        Else
            m_minicad.CadSospendiDisegno = True
            DisegnaMagliaCentri(m_minicad, False)
            m_minicad.CadSospendiDisegno = False
        End If


    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Riassunto Calcolo
    'oppure sulla Toolbar
    '************************************************************
    Private Sub RiassuntoCalcoloToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RiassuntoCalcoloToolStripMenuItem.Click

        ' The summary needs computed results, so it opens only when gp_calces is True; the view is
        ' recorded as riassunto before the dialog is shown.
        If gp_calces Then
            Dim ff As New Riassunto()
            gp_cosdisegn = CosaDisegno.riassunto
            ff.ShowDialog(Me)
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" + Chr(13) + Chr(10) + "del fattore di sicurezza", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same body as the menu handler rather than a forward, so any change to one must be copied to
    ''' the other.
    ''' </summary>
    Private Sub Riassunto_Click(sender As System.Object, e As System.EventArgs) Handles Riassunto.Click

        If gp_calces Then
            Dim ff As New Riassunto()
            gp_cosdisegn = CosaDisegno.riassunto
            ff.ShowDialog(Me)
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" + Chr(13) + Chr(10) + "del fattore di sicurezza", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Superfici Fs
    'oppure sulla  Toolbar
    '************************************************************
    Private Sub SuperficiFsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SuperficiFsToolStripMenuItem.Click

        'verifica che sia stato calcolato il fs
        If gp_calces Then
            ' The view is recorded as coloraefiltro, so a later method change repaints the
            ' coloured surfaces; True asks for the filter to be applied.
            gp_cosdisegn = CosaDisegno.coloraefiltro
            SuperficiColorate(True)
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" + Chr(13) + Chr(10) + "del fattore di sicurezza", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    Private Sub SuperficiFs_Click(sender As System.Object, e As System.EventArgs) Handles SuperficiFs.Click
        SuperficiFsToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Colours the surfaces using the results of the method in gp_metodo, passing filtok through,
    ''' then draws the colour scale. The scale gets the value 10 and the real length that
    ''' CadLunghezzaRealeDaFoglio returns for 10, so it is sized from a sheet measure rather than
    ''' from a fixed drawing length.
    ''' </summary>
    Public Sub SuperficiColorate(ByVal filtok As Boolean)

        m_minicad.CadSospendiDisegno = True
        DisegnaColoriSuperfici(m_minicad, gp_metodo, filtok)
        DisegnaScalaColori(m_minicad, 10, m_minicad.CadLunghezzaRealeDaFoglio(10), gp_metodo)
        m_minicad.CadSospendiDisegno = False

    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Maglia Fs
    'oppure sulla  Toolbar
    '************************************************************
    Private Sub MappaFsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MappaFsToolStripMenuItem.Click

        'verifica della superficie a forma circolare
        If gp_suprot = SuperficiRottura.circolare And gp_supcir = SuperficiCircolari.perduepunti Then
            ' The Fs map is refused for circular surfaces defined through two points and for
            ' generic surfaces, so only the other circular definitions reach the gp_calces check.
            MessageBox.Show("Funzione non disponibile per le" + Chr(13) + Chr(10) + "superfici circolari passanti per due punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'verifica della superficie a forma circolare
        If gp_suprot = SuperficiRottura.generica Then
            MessageBox.Show("Funzione non disponibile per le" + Chr(13) + Chr(10) + "superfici di forma generica", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
      
        'verifica che sia stato calcolato il fs
        If gp_calces Then
            gp_cosdisegn = CosaDisegno.maglia
            ' ColoraMaglia is also called from cb_metodi when the recorded view is maglia, which
            ' is why the view is set before it runs.
            ColoraMaglia()
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" + Chr(13) + Chr(10) + "del fattore di sicurezza", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    Private Sub MappaFs_Click(sender As System.Object, e As System.EventArgs) Handles MappaFs.Click
        MappaFsToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Draws the colour scale first and then colours the mesh of centres for gp_metodo, with
    ''' drawing suspended for both steps. The cursor is put back to the default before drawing
    ''' resumes.
    ''' </summary>
    Public Sub ColoraMaglia()

        m_minicad.CadSospendiDisegno = True
        'colora la maglia
        DisegnaScalaColori(m_minicad, 10, m_minicad.CadLunghezzaRealeDaFoglio(10), gp_metodo)
        ColoraMagliaCentri(m_minicad, gp_metodo)
        Cursor = Cursors.Default
        m_minicad.CadSospendiDisegno = False

    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando Filtro Superfici
    'oppure sulla  Toolbar
    '************************************************************
    Private Sub FiltroSuperficiToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FiltroSuperficiToolStripMenuItem.Click

        'verifica che sia stato calcolato il fs
        If gp_calces Then

            'scelta del filtro
            Dim ff As New FiltroSup
            ' The dialog is modal, so its result can be read as soon as ShowDialog returns.
            ff.ShowDialog(Me)
            ' Only an OK result switches the view and recolours with the filter; a cancel leaves
            ' the drawing as it was.
            If ff.DialogResult = Windows.Forms.DialogResult.OK Then
                gp_cosdisegn = CosaDisegno.coloraefiltro
                SuperficiColorate(True)
            End If
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" + Chr(13) + Chr(10) + "del fattore di sicurezza", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    Private Sub FiltroSuperfici_Click(sender As System.Object, e As System.EventArgs) Handles FiltroSuperfici.Click
        FiltroSuperficiToolStripMenuItem_Click(sender, e)
    End Sub

    '************************************************************
    'L'utente ha cliccato sul comando di Confronto tra due fs
    'oppure sulla  Toolbar
    '************************************************************
    Private Sub ConfrontoFsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfrontoFsToolStripMenuItem.Click

        'verifica che sia stato calcolato il fs
        If gp_calces = False Then
            ' The comparison needs computed results before the calculation count is even looked
            ' at.
            MessageBox.Show("Non è stato eseguito il calcolo" + Chr(13) + Chr(10) + "del fattore di sicurezza", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'verifica che piu di un calcolo sia stato effettuato
        If gp_nfs = 1 Then
            ' The comparison needs more than one stored calculation, so exactly one (gp_nfs = 1)
            ' is rejected with its own message.
            MessageBox.Show("Impossibile fare un confronto in presenza di" + Chr(13) + Chr(10) + "un solo calcolo effettuato", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'confronto del calcolo appena effettuato con quelli precedenti
        Dim ff As New ConfrontaFs()
        ff.ShowDialog(Me)

    End Sub

    Private Sub Confronta_Click(sender As System.Object, e As System.EventArgs) Handles Confronta.Click
        ConfrontoFsToolStripMenuItem_Click(sender, e)
    End Sub

    '************************************************************
    'L'utente ha cliccato per visualizzare le tensioni all'interno 
    'della superficie  mediante Diagramma Tensioni
    'oppure sulla  Toolbar
    '************************************************************
    Private Sub DiagrammaTensioniToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DiagrammaTensioniToolStripMenuItem.Click

        'verifica la presenza del calcolo del fs
        If gp_calces Then
            'verifica la presenza di almeno una superficie
            If gp_selez = False Then
                ' The safety factor is checked before the selection, so with neither in place the
                ' user sees the selection message only after a calculation exists.
                MessageBox.Show("Non è stata scelta la superficie di scorrimento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            'diagramma delle tensioni
            Dim ff As New DiagrTensioni()
            ff.ShowDialog(Me)
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" + Chr(13) + Chr(10) + "del fattore di sicurezza", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    Private Sub DiagrTensioni_Click(sender As System.Object, e As System.EventArgs) Handles DiagrTensioni.Click
        ' Forwards so the toolbar shares the nested safety factor and selection checks.
        DiagrammaTensioniToolStripMenuItem_Click(sender, e)
    End Sub

    '************************************************************
    'L'utente ha cliccato sulla casella combinata cb_metodi per
    'scegliere il metodo di calcolo
    '************************************************************
    Private Sub cb_metodi_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cb_metodi.SelectedIndexChanged

        ' m_eventoff is raised below while the drawing is repainted, so any SelectedIndexChanged
        ' raised during that work returns here at once instead of starting a second redraw.
        If m_eventoff Then Return

        'determina il metodo utilizzato per il calcolo
        Select Case cb_metodi.SelectedItem.ToString
            ' The labels must match the combo items exactly; an item not listed leaves gp_metodo
            ' unchanged but still runs the rest of the handler.
            Case "FELLENIUS"
                gp_metodo = MetodiStrisce.fellenius
            Case "BISHOP"
                gp_metodo = MetodiStrisce.bishop
            Case "JANBU SEMPLIFICATO"
                gp_metodo = MetodiStrisce.janbusem
            Case "JANBU COMPLETO"
                gp_metodo = MetodiStrisce.janbucom
            Case "GLE/Morgestern-Price"
                gp_metodo = MetodiStrisce.morgprice
            Case "SPENCER"
                gp_metodo = MetodiStrisce.spencer
            Case "SARMA"
                gp_metodo = MetodiStrisce.sarma
        End Select
        ' A new method invalidates the chosen surface, so strip characteristics and the stress
        ' diagram stay locked until the strips viewer is used again.
        gp_selez = False
        'pulizia della mappa
        m_eventoff = True
        ' Only the recorded views fsminimo, coloraefiltro and maglia are repainted with the new
        ' method; any other view is left as drawn.
        If gp_cosdisegn = CosaDisegno.fsminimo Then
            FsMinimo()
        ElseIf gp_cosdisegn = CosaDisegno.coloraefiltro Then
            SuperficiColorate(True)
            ' For circular surfaces the coloured view also redraws the mesh of centres on top of
            ' the surfaces.
            If gp_suprot = SuperficiRottura.circolare Then
                m_minicad.CadSospendiDisegno = True
                DisegnaMagliaCentri(m_minicad, True)
                m_minicad.CadSospendiDisegno = False
            End If
        ElseIf gp_cosdisegn = CosaDisegno.maglia And gp_suprot = SuperficiRottura.circolare Then
            ColoraMaglia()
            ' After the mesh is coloured, the SuperficiFS layer is activated, emptied and hidden,
            ' so only the mesh colours stay visible in this view.
            m_minicad.CadLivelli.Attiva("SuperficiFS")
            m_minicad.CadSvuotaLivelloAttivo()
            m_minicad.CadLivelli.StatoVisibile("SuperficiFS") = False
        End If
        m_eventoff = False

    End Sub

    ''' <summary>
    ''' Appends one wall at index gp_nmur of the three parallel arrays and then increments the
    ''' count. For example, with gp_nmur = 2 the values go to slot 2 and the count becomes 3. The
    ''' arrays must already have room for that index.
    ''' </summary>
    Public Sub AggiungiMuro(ByVal x As Double, ByVal y As Double, ByVal ind As Integer)
        gp_xmur(gp_nmur) = x
        gp_ymur(gp_nmur) = y
        gp_punmur(gp_nmur) = ind
        gp_nmur = gp_nmur + 1
        MessageBox.Show("Aggiunto un muro")
    End Sub

    ''' <summary>
    ''' Same append pattern as AggiungiMuro, using the tie arrays and the gp_ntir counter.
    ''' </summary>
    Public Sub AggiungiTirante2(ByVal x As Double, ByVal y As Double, ByVal ind As Integer)
        gp_xtir(gp_ntir) = x
        gp_ytir(gp_ntir) = y
        gp_puntir(gp_ntir) = ind
        gp_ntir = gp_ntir + 1
        MessageBox.Show("Aggiunto un tirante")
    End Sub

    ''' <summary>
    ''' Same append pattern, using the reinforced earth arrays and the gp_nter counter.
    ''' </summary>
    Public Sub AggiungiTerraRinforzata(ByVal x As Double, ByVal y As Double, ByVal ind As Integer)
        gp_xter(gp_nter) = x
        gp_yter(gp_nter) = y
        gp_punter(gp_nter) = ind
        gp_nter = gp_nter + 1
        MessageBox.Show("Aggiunta una terra rinforzata")
    End Sub

    ''' <summary>
    ''' Same append pattern, using the step arrays and the gp_ngra counter.
    ''' </summary>
    Public Sub AggiungiGradone(ByVal x As Double, ByVal y As Double, ByVal ind As Integer)
        gp_xgra(gp_ngra) = x
        gp_ygra(gp_ngra) = y
        gp_pungra(gp_ngra) = ind
        gp_ngra = gp_ngra + 1
        MessageBox.Show("Aggiunto un gradone")
    End Sub

    ''' <summary>
    ''' Same append pattern, using the backfill arrays and the gp_nrin counter.
    ''' </summary>
    Public Sub AggiungiRinterro(ByVal x As Double, ByVal y As Double, ByVal ind As Integer)
        gp_xrin(gp_nrin) = x
        gp_yrin(gp_nrin) = y
        gp_punrin(gp_nrin) = ind
        gp_nrin = gp_nrin + 1
        MessageBox.Show("Aggiunto un rinterro")
    End Sub

    ''' <summary>
    ''' Same append pattern, using the pile arrays and the gp_npal counter; each of these six
    ''' methods confirms with a plain message box.
    ''' </summary>
    Public Sub AggiungiPalificata(ByVal x As Double, ByVal y As Double, ByVal ind As Integer)
        gp_xpal(gp_npal) = x
        gp_ypal(gp_npal) = y
        gp_punpal(gp_npal) = ind
        gp_npal = gp_npal + 1
        MessageBox.Show("Aggiunta una palificata")
    End Sub

    ''' <summary>
    ''' Keeps at most 30 backup files. Below 30 entries a new temporary file is used. At 30, the
    ''' oldest entry (index 0) is removed and its file is overwritten with the current state and
    ''' appended at the end. For example, with 30 entries the file from position 0 moves to position
    ''' 29, so the newest state is always last.
    ''' </summary>
    Public Sub BackUpCrea()

        Dim nomefile As String
        If bk_nomefile.Numero < 30 Then
            ' GetTempFileName creates an empty file with a unique name and returns its path, which
            ' FileSalva then fills.
            nomefile = System.IO.Path.GetTempFileName
        Else
            nomefile = bk_nomefile.Elemento(0)
            bk_nomefile.Elimina(0)
        End If
        FileSalva(nomefile)
        bk_nomefile.Aggiungi(nomefile)

        ' Undo becomes available as soon as one backup is stored.
        Annulla.Enabled = True

    End Sub

    Public Function BackUpDisponibile() As Boolean
        ' The backup list counts as available when it holds at least one entry.
        If bk_nomefile.Numero > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub backUpEliminaTutti()

        ' Empties the backup list and disables undo, since nothing is left to restore.
        bk_nomefile.Svuota()
        Annulla.Enabled = False

    End Sub

    Public Sub backUpEliminaUltimo()
        ' With an empty list nothing is done; otherwise one entry is dropped and undo is disabled
        ' once the list is empty.
        If BackUpDisponibile() = False Then Return
        bk_nomefile.Rimuovi()
        If bk_nomefile.Numero = 0 Then
            Annulla.Enabled = False
        End If

    End Sub

    Public Function BackUpRipristina() As Boolean

        If BackUpDisponibile() = False Then Return False
        Try
            ' The newest backup (index Numero - 1) is opened first. Its entry is removed only
            ' after FileApri returns, so if opening throws, the entry stays in the list and the
            ' method returns False after the message.
            FileApri(bk_nomefile.Elemento(bk_nomefile.Numero - 1))
            bk_nomefile.Rimuovi()
            If bk_nomefile.Numero = 0 Then
                Annulla.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show("Impossibile ripristinare lo stato precedente." + Chr(13) + Chr(10) + ex.Message, g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        'verifica dei carichi
        If gp_numcar = 1 And gp_nomcar(0) = "Carico 1" And gp_tipcar(0) = DirezCarico.verticale And gp_durcar(0) = DurataCarico.permanente Then
            ' After loading, gp_caratt(0) is cleared only when the single load matches every one
            ' of these values: name, vertical direction, permanent duration, x 10 to 20, q 1 to
            ' 1.2 and y 50 at both ends. Any other load set keeps the flag it was loaded with.
            If gp_xinizi(0) = 10 And gp_xfinal(0) = 20 And gp_qinizi(0) = 1 And gp_qfinal(0) = 1.2 Then
                If gp_yinizi(0) = 50 And gp_yfinal(0) = 50 Then
                    gp_caratt(0) = False
                End If
            End If
        End If

        ' The whole drawing is rebuilt from the restored data before reporting success.
        CadDisegnaTutto(False)
        Return True

    End Function

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click


        ' Restoring replaces the data the results were computed from, so the user must confirm
        ' when results exist; answering No leaves everything unchanged.
        If gp_calces Then
            Dim dResult As DialogResult = MessageBox.Show("Annullando andranno persi i risultati. Continuare?", _
                                                          g_dp.TitoloProg, _
                                                          MessageBoxButtons.YesNo, _
                                                          MessageBoxIcon.Exclamation)

            If dResult = Windows.Forms.DialogResult.No Then Exit Sub
            ' gp_calces is cleared before BackUpRipristina runs, so it stays False even when the
            ' restore returns False.
            gp_calces = False
        End If



        ' The returned Boolean is not used here; a failed restore has already shown its own error
        ' message.
        BackUpRipristina()

    End Sub

    ''' <summary>
    ''' Draws the mesh of centres, empties the Superfici layer, then computes each centre's circles
    ''' in parallel through PuntiCerchi. Parallel.For returns only when every index has run, so the
    ''' sequential loop that follows sees complete data. Drawing and the running surface count stay
    ''' in that single-threaded loop.
    ''' </summary>
    Public Sub DisegnaSuperficiPerMagliaCentri()

        m_minicad.CadSospendiDisegno = True
        DisegnaMagliaCentri(m_minicad, True)
        m_minicad.CadLivelli.Attiva("Superfici")
        m_minicad.CadSvuotaLivelloAttivo()
        ' PuntiCerchi receives indices 0 to gp_ncentri - 1 concurrently, so each call must write
        ' only the data of its own centre.
        Parallel.For(0, gp_ncentri, AddressOf PuntiCerchi)
        For i As Integer = 0 To gp_ncentri - 1
            DisegnaCerchi(m_minicad, i)
            ' gp_numsup(i) holds the number of surfaces for centre i and is added to the total
            ' after that centre is drawn.
            gp_nsuptot = gp_nsuptot + gp_numsup(i)
        Next i
        m_minicad.CadSospendiDisegno = False
        gp_cosdisegn = CosaDisegno.superfici

        ' The message wording follows the count: more than one, exactly one, or none; each case
        ' also reports gp_ncentri.
        If gp_nsuptot > 1 Then
            MessageBox.Show("Sono state generate " & gp_nsuptot & " superfici di scivolamento." & vbCrLf & "Il numero di centri è pari a " & gp_ncentri & ".", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf gp_nsuptot = 1 Then
            MessageBox.Show("E' stata generata 1 superficie di scivolamento." & vbCrLf & "Il numero di centri è pari a " & gp_ncentri & ".", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf gp_nsuptot = 0 Then
            MessageBox.Show("Non sono state generate superfici di scivolamento." & vbCrLf & "Il numero di centri è pari a " & gp_ncentri & ".", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Codes for interactive functions, grouped by hundreds. 100s edit points and layers, 200 draws
    ''' a layer polyline, 300 adds a point, 400s draw tangents and generic surfaces, 500 draws a
    ''' radius, 600s handle loads, 700 draws the water table, 800s are utilities and 900s cancel
    ''' interventions. Zero means no function.
    ''' </summary>
    Private Enum NumeroFunzione As Integer
        ' Disegno:
        Nessuna = 0
        SpostaPunto = 100
        EliminaPunto = 101
        EliminaStrati = 102
        DisegnaStratoPolilinea = 201
        AggiungiPuntoForbice = 300
        DisegnaSegmentoTangente = 400
        DisegnaSuperficieGener = 401
        DisegnaRaggio = 500

        DisegnaCarico = 600
        CancellaCarico = 601

        DisegnaFaldaPolilinea = 700
        CancellaIntervento = 900
        CancellaRinterro = 901

        'Utilità:
        ZoomFinestra = 800
        MisuraDistanza = 801
    End Enum

    Public Sub RipristinaPendio()

        '...elimina l'archivio strati
        gp_numstra = 0
        ' Clears strata indices 0 to 50 and point indices 0 to 200 (51 by 201 coordinates), so the
        ' arrays must be at least that large.
        For i As Integer = 0 To 50
            gp_terstr(i) = 0
            gp_punstr(i) = 0
            For j As Integer = 0 To 200
                gp_xistra(j, i) = 0.0
                gp_yistra(j, i) = 0.0
            Next j
        Next i

        '..ripristina le altre variabili
        gp_npfalda = 0
        ' The load count is reset to 1 rather than 0, keeping one load whose gp_caratt flag is
        ' cleared.
        gp_numcar = 1
        gp_caratt(0) = False
        ' All intervention counters return to zero, so the next Aggiungi call writes again from
        ' slot 0.
        gp_ntir = 0
        gp_nter = 0
        gp_nmur = 0
        gp_npal = 0
        gp_ngra = 0
        gp_nrin = 0

    End Sub

#Region " Metodi per controllo snap e ane "

    ''' <summary>
    ''' Every snap control reapplies the whole snap setup through CadImpostaTrappola; the text boxes
    ''' do so on each text change, including each keystroke.
    ''' </summary>
    Private Sub sgnaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps.Click
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_griglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_griglia.Click
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_x0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_x0.TextChanged
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_y0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_y0.TextChanged
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_px_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_px.TextChanged
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_py_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_py.TextChanged
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_orto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_orto.Click
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_elenodi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_elenodi.Click
        CadImpostaTrappola()
    End Sub

    Private Sub sgnaps_inte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgnaps_inte.Click
        CadImpostaTrappola()
    End Sub

#End Region

End Class
