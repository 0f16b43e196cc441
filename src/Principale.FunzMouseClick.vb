' Routes each mouse click on the drawing surface to the active drawing tool and lets the user
' cancel that tool. f_funatt names the active tool, f_pun collects its points and f_indat counts
' the picks already accepted. f_i0, f_s0 and f_s1 are scratch fields shared with FunzChiudi. With
' no tool active, a click only pre-selects a node or an entity. With a tool active, the click adds
' point(s) or an index and advances f_indat. Once the tool has enough input, control passes to
' FunzChiudi. FunzAnnulla clears the state a click leaves behind and resets the status bar and the
' tool check marks.
Imports OmniaIS.Cad
Imports OmniaIS
Imports OmniaIS03
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Code "

    Private Sub FunzAnnulla()

        ' A tool cancelled before its first pick has changed nothing: the backup its start made
        ' is dropped, so that Annulla goes back to the state before the last change.
        If f_funatt <> NumeroFunzione.Nessuna AndAlso f_indat = 0 AndAlso f_pun.Numero = 0 Then backUpEliminaUltimo()

        ' Clears the key point that every click stores at the start of FunzMouseClick.
        m_minicad.CadTrappolaPuntoChiave = G2dPunto.Zero
        f_funatt = NumeroFunzione.Nessuna
        ' Panel 1 goes back from a tool prompt to the selected norm. Any norm value other than the
        ' three listed shows that none is selected.
        Select Case gp_norma
            Case Norma.dm88
                sb_pan1.Text = "Normativa selezionata: D.M. 1988 + D.M. 1996"
            Case Norma.ec7
                sb_pan1.Text = "Normativa selezionata: Eurocodice 7 + Ordinanza 3274"
            Case Norma.ntc08
                sb_pan1.Text = "Normativa selezionata: Nuove Norme Tecniche 2008"
            Case Else
                sb_pan1.Text = "Nessuna normativa selezionata"
        End Select
        ' The redraw comes after the trap point and the active tool are reset, so the redrawn view
        ' already reflects both.
        m_minicad.CadFormRidisegna()
        ' These seven toggles are the only check marks reset here. Any other tool button keeps its
        ' state.
        Polilinea.Checked = False
        Taglia.Checked = False
        SpostaPunto.Checked = False
        EliminaPunto.Checked = False
        EliminaStrati.Checked = False
        Vertici.Checked = False
        VisualizzaRaggi.Checked = False
        ' Panels 2 and 3 are only blanked. Panel 1 was already set above.
        sb_pan2.Text = ""
        sb_pan3.Text = ""

    End Sub

    ''' <summary>
    ''' Most tools use TrappolaPuntoReale. Ray drawing, window zoom and point deletion use the raw
    ''' PuntoReale. Info lookups for loads, works and backfills use the pixel PuntoMouse with a
    ''' 10-unit tolerance.
    ''' </summary>
    Private Sub FunzMouseClick(ByVal e As CtrMiniCad.ISCadMouseEventArgs)

        ' The key point is stored on every click before any branching, so pre-selection clicks
        ' update it too.
        m_minicad.CadTrappolaPuntoChiave = e.TrappolaPuntoReale

        Dim dp As G2dPunto
        Dim c As G2dPunto
        Dim i0 As Integer

        ' With no tool active, nodes near the click are locked first, and their coordinates go to
        ' f_d0/f_d1. Only if no node locks is a single entity picked; if none is hit, the
        ' selection is cleared. Exit Sub keeps the tool Select from running.
        If f_funatt = NumeroFunzione.Nessuna Then
            ' pre-selezione
            dp = m_minicad.CadNodiBlocca(e.PuntoReale)
            i0 = m_minicad.CadNodiBloccati()
            If i0 > 0 Then
                f_d0 = dp.x
                f_d1 = dp.y
            Else
                ' The 10-unit form distance is converted to real length, so the hit radius stays
                ' the same on screen at any zoom.
                i0 = m_minicad.CadSelCreaUno(e.PuntoReale.x, e.PuntoReale.y, m_minicad.CadLunghezzaRealeDaForm(10), MCSelezione.senza_tsta)
                If i0 = 0 Then
                    m_minicad.CadSelNessuno()
                End If
            End If
            Exit Sub
        End If

        ' comandi funzione semiattivi
        Select Case f_funatt
            ' creazione

            Case NumeroFunzione.DisegnaStratoPolilinea
                ' disegna polilinea
                c = New G2dPunto(e.TrappolaPuntoReale.x, e.TrappolaPuntoReale.y)
                ' è un punto generico
                ' punto di chiusura (prossimo iniziale?)
                If f_pun.Numero >= 1 Then
                    ' The closing test is a box of 0.1 real units on each axis around the first
                    ' vertex, not a radius. For example, with a first point at (0,0), a click at
                    ' (0.05,-0.08) closes the polyline, while (0.05,0.12) adds a vertex. The
                    ' closing click is not added.
                    If System.Math.Abs(e.TrappolaPuntoReale.x - f_pun.Punto(0).x) < 0.1 And _
                       System.Math.Abs(e.TrappolaPuntoReale.y - f_pun.Punto(0).y) < 0.1 Then
                        FunzChiudi()
                        Exit Sub
                    End If
                End If
                f_pun.Aggiungi(c)         ' aggiunge punto
                ' f_indat counts the vertices already taken, so the prompt asks for the next one:
                ' after the first vertex f_indat=1 and the prompt says "punto 2".
                f_indat += 1
                sb_pan1.Text = String.Format("Inserire coordinate del punto {0}:", f_indat + 1)
            ' A single click completes this tool.
            Case NumeroFunzione.AggiungiPuntoForbice
                ' inserisce punto cliccato in interpolazione
                f_pun.Aggiungi(e.TrappolaPuntoReale)
                FunzChiudi()
            ' In this handler no click count ends this tool. Each click only adds a point and
            ' moves the prompt on.
            Case NumeroFunzione.DisegnaSegmentoTangente
                f_pun.Aggiungi(e.TrappolaPuntoReale) ' aggiunge punto
                f_indat += 1
                sb_pan1.Text = String.Format("Inserire coordinate del punto {0}:", f_indat + 1)
            ' Uses the raw click point, not the trapped one. After finishing, the tool is started
            ' again, so rays can be drawn one after another.
            Case NumeroFunzione.DisegnaRaggio
                f_pun.Aggiungi(e.PuntoReale)
                ' disegna raggio
                FunzChiudi()
                ' funzione pulita ma semiattiva
                FunzAvvia(NumeroFunzione.DisegnaRaggio)
            ' gp_tipcar(gp_carsel) picks a one-click load (0) or a two-click load (1). Any other
            ' value ignores the click.
            Case NumeroFunzione.DisegnaCarico
                ' disegna carico
                If gp_tipcar(gp_carsel) = 0 Then
                    ' inserimento carico con un click
                    f_pun.Aggiungi(e.TrappolaPuntoReale)
                    ' TrovaySuperiore returns +Infinity when there is no ground surface at that x.
                    ' The point then keeps the clicked y and its x goes through Correggix.
                    ' Otherwise it drops onto the surface: a click at (12,3) with the surface at
                    ' y=5.4 there gives (12,5.4). The overwrite of Punto(0) relies on f_pun being
                    ' empty when the tool starts.
                    If TrovaySuperiore(e.TrappolaPuntoReale.x) = Double.PositiveInfinity Then
                        ' punto generico
                        f_pun.Punto(0) = New G2dPunto(Correggix(e.TrappolaPuntoReale.x, e.TrappolaPuntoReale.y), e.TrappolaPuntoReale.y)
                    Else
                        ' punto su superficie terreno
                        f_pun.Punto(0) = New G2dPunto(e.TrappolaPuntoReale.x, TrovaySuperiore(e.TrappolaPuntoReale.x))
                    End If
                    FunzChiudi()
                ElseIf gp_tipcar(gp_carsel) = 1 Then
                    ' inserimento carico con due click
                    Select Case f_indat
                        ' The first click fixes the start point at index 0 and waits for the end
                        ' point.
                        Case 0
                            f_pun.Aggiungi(e.TrappolaPuntoReale)
                            If TrovaySuperiore(e.TrappolaPuntoReale.x) = Double.PositiveInfinity Then
                                f_pun.Punto(0) = New G2dPunto(Correggix(e.TrappolaPuntoReale.x, e.TrappolaPuntoReale.y), e.TrappolaPuntoReale.y)
                            Else
                                f_pun.Punto(0) = New G2dPunto(e.TrappolaPuntoReale.x, TrovaySuperiore(e.TrappolaPuntoReale.x))
                            End If
                            f_indat += 1
                            sb_pan1.Text = "Selezionare il punto finale:"
                        ' The second click goes to index 1 and is adjusted to the surface in the
                        ' same way as the first.
                        Case 1
                            f_pun.Aggiungi(e.TrappolaPuntoReale)
                            If TrovaySuperiore(e.TrappolaPuntoReale.x) = Double.PositiveInfinity Then
                                f_pun.Punto(1) = New G2dPunto(Correggix(e.TrappolaPuntoReale.x, e.TrappolaPuntoReale.y), e.TrappolaPuntoReale.y)
                            Else
                                f_pun.Punto(1) = New G2dPunto(e.TrappolaPuntoReale.x, TrovaySuperiore(e.TrappolaPuntoReale.x))
                            End If
                            FunzChiudi()
                    End Select
                End If

            ' f_s0 is reused: it first receives "tipo" and is then overwritten by "indice", so the
            ' AndAlso order matters. f_i0 hands the load index on to FunzChiudi.
            Case NumeroFunzione.CancellaCarico
                ' cancella carico
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If FunzioniBanali.EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") AndAlso f_s0 = "carico" AndAlso FunzioniBanali.EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") Then
                    f_i0 = Integer.Parse(f_s0)
                    FunzChiudi()
                Else
                    MessageBox.Show("Cliccare un carico", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            ' Follows the same vertex and closing rules as the layer polyline above.
            Case NumeroFunzione.DisegnaFaldaPolilinea
                ' digitalizza falda
                ' disegna polilinea
                c = New G2dPunto(e.TrappolaPuntoReale.x, e.TrappolaPuntoReale.y) ' è un punto generico
                ' punto di chiusura (prossimo iniziale?)
                If f_pun.Numero >= 1 Then
                    If System.Math.Abs(e.TrappolaPuntoReale.x - f_pun.Punto(0).x) < 0.1 And _
                       System.Math.Abs(e.TrappolaPuntoReale.y - f_pun.Punto(0).y) < 0.1 Then
                        FunzChiudi()
                        Exit Sub
                    End If
                End If
                f_pun.Aggiungi(c)         ' aggiunge punto
                f_indat += 1
                sb_pan1.Text = String.Format("Inserire coordinate del punto {0}:", f_indat + 1)

            ' modifica
            Case NumeroFunzione.ZoomFinestra
                ' seleziona la finestra 
                Select Case f_indat
                    ' The two window corners are taken from raw click points, not trapped ones.
                    Case 0
                        f_pun.Aggiungi(e.PuntoReale)
                        f_indat += 1
                        sb_pan1.Text = "Inserire coordinate del secondo punto:"
                    Case 1
                        f_pun.Aggiungi(e.PuntoReale)
                        FunzChiudi()
                End Select

            ' With gp_snap on, the clicked position is ignored. Each point comes from
            ' gp_xistra/gp_yistra at the indices gp_indTrovP and gp_indTrovS as they stand at
            ' click time.
            Case NumeroFunzione.MisuraDistanza
                ' misura distanza
                Select Case f_indat
                    Case 0
                        If gp_snap Then
                            f_pun.Aggiungi(gp_xistra(gp_indTrovP, gp_indTrovS), gp_yistra(gp_indTrovP, gp_indTrovS))
                        ElseIf gp_snap = False Then
                            f_pun.Aggiungi(e.TrappolaPuntoReale)
                        End If
                        f_indat += 1
                        sb_pan1.Text = "Selezionare il secondo punto:"
                    Case 1
                        If gp_snap Then
                            f_pun.Aggiungi(gp_xistra(gp_indTrovP, gp_indTrovS), gp_yistra(gp_indTrovP, gp_indTrovS))
                        ElseIf gp_snap = False Then
                            f_pun.Aggiungi(e.TrappolaPuntoReale)
                        End If
                        FunzChiudi()
                End Select

            ' The five kinds are tried in order, and each branch extracts "tipo" again. If a kind
            ' matches but "indice" is missing, the later branches fail and the message is shown.
            ' gp_interv records the kind and f_i0 the index for FunzChiudi.
            Case NumeroFunzione.CancellaIntervento
                ' cancella intervento
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If FunzioniBanali.EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") AndAlso f_s0 = "tirante" AndAlso FunzioniBanali.EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") Then
                    ' puntatore a tirante
                    gp_interv = InsIntervento.tirante
                ElseIf FunzioniBanali.EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") AndAlso f_s0 = "terrarinf" AndAlso FunzioniBanali.EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") Then
                    ' puntatore a terreno rinforzato
                    gp_interv = InsIntervento.terrarinf
                ElseIf FunzioniBanali.EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") AndAlso f_s0 = "muro" AndAlso FunzioniBanali.EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") Then
                    ' puntatore a muro
                    gp_interv = InsIntervento.muro
                ElseIf FunzioniBanali.EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") AndAlso f_s0 = "gradonatura" AndAlso FunzioniBanali.EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") Then
                    ' puntatore a gradonatura
                    gp_interv = InsIntervento.gradonatura
                ElseIf FunzioniBanali.EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") AndAlso f_s0 = "palificata" AndAlso FunzioniBanali.EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") Then
                    ' puntatore a palificata
                    gp_interv = InsIntervento.palificata
                Else
                    MessageBox.Show("Cliccare un intervento", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' Integer.Parse throws if the "indice" text is not an integer.
                f_i0 = Integer.Parse(f_s0)
                FunzChiudi()

            ' The first click must hit a layer point within 0.001, or else a work point. Otherwise
            ' the tool stays on that step. The second click gives the destination.
            Case NumeroFunzione.SpostaPunto
                ' sposta punto
                Select Case f_indat
                    Case 0
                        TrovaPuntoStrati(e.TrappolaPuntoReale, f_ipunistr, 200, False, 0.001)
                        If f_ipunistr.Numero <= 0 Then
                            TrovaPuntoInterventi(e.TrappolaPuntoReale, f_ipuninte, 0.001)
                            If f_ipuninte.Numero <= 0 Then
                                MessageBox.Show("Cliccare un punto", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                ' ha trovato intervento: blocca cadmini ai livelli attivi contenenti strati
                                m_minicad.CadLivelli.StatoIntrappolabile("Muri") = False
                                m_minicad.CadLivelli.StatoIntrappolabile("Paratie") = False
                                m_minicad.CadLivelli.StatoIntrappolabile("Tiranti") = False
                                m_minicad.CadLivelli.StatoIntrappolabile("Terre") = False
                                m_minicad.CadLivelli.StatoIntrappolabile("Gradoni") = False
                            End If
                        End If
                        f_pun.Aggiungi(e.TrappolaPuntoReale)
                        f_indat += 1
                        sb_pan1.Text = "Inserire coordinate del secondo punto:"
                    Case 1
                        f_pun.Aggiungi(e.TrappolaPuntoReale)
                        FunzChiudi()
                End Select

            ' A single click both checks for a layer point and completes the tool, storing the raw
            ' click point.
            Case NumeroFunzione.EliminaPunto
                ' cancella punto
                Select Case f_indat
                    Case 0
                        TrovaPuntoStrati(e.TrappolaPuntoReale, f_ipunistr, 1, True, 0.001)
                        If f_ipunistr.Numero <= 0 Then
                            MessageBox.Show("Cliccare un punto", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        Else
                            f_pun.Aggiungi(e.PuntoReale)
                            f_indat += 1
                            FunzChiudi()
                        End If
                End Select

            ' Layers are scanned by index and the first one containing the click wins. FunzChiudi
            ' runs in both cases, with f_i0 left at -1 when no layer contains the point.
            Case NumeroFunzione.EliminaStrati
                ' elimina strati
                Select Case f_indat
                    Case 0
                        f_i0 = -1
                        For i As Integer = 0 To gp_numstra - 1
                            If PuntoEntroStrato(e.TrappolaPuntoReale, i, 0.001) Then
                                f_i0 = i
                                f_indat += 1
                                Exit For
                            End If
                        Next i
                        If f_i0 < 0 Then
                            MessageBox.Show("Cliccare un punto entro uno strato", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        FunzChiudi()
                End Select

            Case NumeroFunzione.CancellaRinterro
                ' cancella rinterro
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                ' Only the failed match matters: the empty Then lets a valid backfill fall through
                ' to the parse below.
                If FunzioniBanali.EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") AndAlso f_s0 = "rinterro" AndAlso FunzioniBanali.EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") Then
                Else
                    MessageBox.Show("Cliccare un rinterro", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                f_i0 = Integer.Parse(f_s0)
                FunzChiudi()

            ' Each click only adds a point. This handler never closes this tool.
            Case NumeroFunzione.DisegnaSuperficieGener
                ' digitalizza superficieGener
                f_pun.Aggiungi(e.TrappolaPuntoReale)
                f_indat += 1
                sb_pan1.Text = String.Format("Inserire coordinate del punto {0}:", f_indat + 1)

        End Select

    End Sub
#End Region

End Class
