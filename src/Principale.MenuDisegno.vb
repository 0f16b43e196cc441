' Handles the m_minicad drawing surface of the main form. Dropping items from the side lists adds
' rinterri or interventions, or assigns a terrain to a layer. Mouse movement updates the
' coordinate readout, the vertex snap state and which context-menu entries are visible, and the
' context-menu clicks open property dialogs or delete objects. The mouse-move handler is the hub:
' its hit tests store the index of the object under the pointer in shared fields such as
' gp_tirind, gp_murind or gp_carsel, and the Proprietà and Cancella handlers act on whatever those
' fields hold when the menu item is clicked. Drops and deletions call BackUpCrea before changing
' data and CadDisegnaTutto(False) after the change.
Imports OmniaIS
Imports OmniaIS03.FunzioniBanali

Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the type of the dragged object (ScaRinLista, InterventoLista or TerreniLista)
    ''' and ignores any other payload. Each recognised drop converts the drop position into drawing
    ''' coordinates before adding or changing data.
    ''' </summary>
    Private Sub m_minicad_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_minicad.DragDrop

        ' DragEventArgs gives X and Y in screen coordinates, so they are converted to m_minicad
        ' client coordinates before being mapped to drawing coordinates.
        Dim l_punto As New Point(e.X, e.Y)
        Dim l_puntoc As Point

        l_puntoc = m_minicad.PointToClient(l_punto)
        ' The backup runs before the payload type is checked, so it also runs for drops that are
        ' later ignored or refused because a limit is reached.
        BackUpCrea()

        If e.Data.GetDataPresent(GetType(ScaRinLista)) Then

            Dim l_sr As ScaRinLista
            Dim l_sp As G2dPunto

            l_sr = e.Data.GetData(GetType(ScaRinLista))
            ' Converts the client pixel position into a point in drawing coordinates. The drop
            ' position is used as given for rinterri, with no snapping to the ground surface.
            l_sp = m_minicad.CadPuntoRealeDaForm(l_puntoc.X, l_puntoc.Y, True)

            Select Case l_sr.Tipo
                ' Only Tipo 0 is handled. Any other Tipo adds nothing, but the method still falls
                ' through to the redraw at the end.
                Case 0

                    ' The count is checked before adding, so at most 20 rinterri can be placed by
                    ' dropping. At 19 one more is added, and at 20 the drop is refused.
                    If gp_nrin < 20 Then
                        AggiungiRinterro(l_sp.x, l_sp.y, l_sr.Indice)
                        ' The new rinterro is kept even when the check fails. The message only
                        ' tells the user whether the calculation will consider it.
                        If Not ModuloCalcoli.ControllaRinterro(l_sr.Indice) Then
                            MessageBox.Show("Posizione del rinterro " & gp_rinnom(gp_punrin(l_sr.Indice)) & " non valida." & _
                                            vbCr + vbLf + "Non verrà considerato in fase di calcolo", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("Posizione del rinterro " & gp_rinnom(gp_punrin(l_sr.Indice)) & " valida." & _
                                            vbCr + vbLf + "Verrà considerato in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    Else
                        MessageBox.Show("E' stato inserito il numero massimo previsto di rinterri.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Leaving here skips the final redraw. Nothing was added in this branch.
                        Exit Sub
                    End If
            End Select
        ElseIf e.Data.GetDataPresent(GetType(InterventoLista)) Then

            Dim interv As InterventoLista
            Dim l_ptocad As G2dPunto

            interv = e.Data.GetData(GetType(InterventoLista))
            l_ptocad = m_minicad.CadPuntoRealeDaForm(l_puntoc.X, l_puntoc.Y, True)

            ' Muro, tirante and palificata have their y replaced by the surface height at the
            ' dropped x. Terra rinforzata and gradonatura keep the dropped y.
            Select Case interv.Tipo
                Case InsIntervento.muro

                    ' For example, a drop at (12.0, 3.5) becomes (12.0, TrovaySuperiore(12.0)), so
                    ' the wall sits on the upper profile whatever height the mouse was at.
                    l_ptocad.y = ModuleStrati.TrovaySuperiore(l_ptocad.x)
                    AggiungiMuro(l_ptocad.x, l_ptocad.y, interv.Indice)
                    ' The check receives gp_nmur - 1, the last index, so it targets the wall just
                    ' added only as long as AggiungiMuro appends it at the end and increments
                    ' gp_nmur.
                    If Not ModuloCalcoli.ControllaMuro(gp_nmur - 1) Then
                        MessageBox.Show("Posizione del muro " & gp_murnom(interv.Indice) & " non valida." & _
                                        vbCr + vbLf + "Non verrà considerato in fase di calcolo", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("Posizione del muro " & gp_murnom(interv.Indice) & " valida." & _
                                        vbCr + vbLf + "Verrà considerato in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Case InsIntervento.tirante

                    'Stesso comando di CadInizioMovimentoTirante
                    l_ptocad.y = ModuleStrati.TrovaySuperiore(l_ptocad.x)
                    ' A dropped tirante is added without any position check or message, unlike the
                    ' other interventions.
                    AggiungiTirante2(l_ptocad.x, l_ptocad.y, interv.Indice)
                Case InsIntervento.terrarinf

                    AggiungiTerraRinforzata(l_ptocad.x, l_ptocad.y, interv.Indice)
                    ' The check uses the last index, gp_nter - 1, as the wall branch does. The
                    ' message states the rule: the whole reinforced soil must lie inside the
                    ' slope.
                    If Not ModuloCalcoli.ControllaTerraRinforzata(gp_nter - 1) Then
                        MessageBox.Show("Posizione della terra rinforzata " & gp_ternom(interv.Indice) & " non valida" + vbCr + vbLf + _
                                        " perchè si deve trovare tutta all'interno del pendio." + vbCr + vbLf + "Non verrà considerata in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("Posizione della terra rinforzata " & gp_ternom(interv.Indice) & " valida." & _
                                        vbCr + vbLf + "Verrà considerata in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Case InsIntervento.gradonatura

                    ' Gradonature are capped at 30, with the same before-add check as for
                    ' rinterri: a drop is refused when gp_ngra is already 30.
                    If gp_ngra < 30 Then
                        AggiungiGradone(l_ptocad.x, l_ptocad.y, interv.Indice)
                        If Not ModuloCalcoli.ControllaGradonatura(gp_ngra - 1) Then
                            MessageBox.Show("Posizione della gradonatura " & gp_granom(interv.Indice) & " non valida." & _
                                            vbCr + vbLf + "Non verrà considerata in fase di calcolo", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("Posizione della gradonatura " & gp_granom(interv.Indice) & " valida." & _
                                            vbCr + vbLf + "Verrà considerata in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("E' stato inserito il numero massimo previsto di gradonature.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                Case InsIntervento.palificata
                    'Stesso comando di CadInizioMovimentoTirante
                    l_ptocad.y = ModuleStrati.TrovaySuperiore(l_ptocad.x)
                    ' Like tirante, a palificata is added without a position check or message.
                    AggiungiPalificata(l_ptocad.x, l_ptocad.y, interv.Indice)

            End Select
        ElseIf e.Data.GetDataPresent(GetType(TerreniLista)) Then
            Dim ml_terr As TerreniLista

            ml_terr = e.Data.GetData(GetType(TerreniLista))
            Dim indstr As Integer
            Dim ptostr As G2dPunto
            ' No third argument is passed here, unlike the two calls above.
            ptostr = m_minicad.CadPuntoRealeDaForm(l_puntoc.X, l_puntoc.Y)
            ' TrovaStrato returns the index of the layer containing the point, and -1 when the
            ' point falls outside every layer.
            indstr = ModuleStrati.TrovaStrato(ptostr.x, ptostr.y, 0)
            If indstr > -1 Then
                ' Assigns the dropped terrain to that layer by storing its list index in
                ' gp_terstr.
                gp_terstr(indstr) = ml_terr.Indice
                CadDisegnaTutto(False)
            Else
                MessageBox.Show("Il punto selezionato non appartiene ad uno strato.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            ' Unknown payloads exit without a redraw, although BackUpCrea has already run.
            Exit Sub
        End If
        CadDisegnaTutto(False)
    End Sub

    '---INPUT DATI---
    Private Sub m_minicad_ISCadMouseMove(sender As Object, e As CtrMiniCad.ISCadMouseEventArgs) Handles m_minicad.ISCadMouseMove

        'variabili di utilita'
        Dim im, ip As Integer
        ' Fixed search radius of 0.5 drawing units for vertex snapping (see the loop below).
        Dim pt As G2dPunto
        Dim ptocad1, ptocad2 As G2dPunto
        Dim stmp As String

        'Inserisce il punto del puntatore nel pannello
        ptocad1 = e.PuntoReale
        ' Drawing coordinates are multiplied by 100 and shown as centimetres with N0 formatting.
        ' For example, x = 12.3456 becomes 1234.56 and is shown as 1,235, with the culture's group
        ' separator.
        stmp = String.Format("x = {0:N0} cm, y = {1:N0} cm", ptocad1.x * 100, e.PuntoReale.y * 100)
        lb_puntatore.Text = stmp
        lb_puntatore.Invalidate()

        ' The snap state and the found point and layer indices are reset on every move. Only a
        ' vertex within range during this move can set them.
        gp_snap = False
        gp_indTrovP = -1
        gp_indTrovS = -1
        ptocad1 = e.PuntoReale
        pt = New G2dPunto(ptocad1.x, ptocad1.y)

        ' Scans every vertex of every layer and stops at the first one closer than 0.5. For
        ' example, with the pointer at (3.0, 2.0), a vertex at (3.3, 2.4) is exactly 0.5 away and
        ' does not snap, while one at (3.3, 2.3) is about 0.42 away and does.
        For im = 0 To gp_numstra - 1
            For ip = 0 To gp_punstr(im) - 1
                ptocad2 = New G2dPunto(gp_xistra(ip, im), gp_yistra(ip, im))
                ' The squared distance is square-rooted before comparing with 0.5.
                If (Math.Sqrt(G2d.DistanzaPuntoPunto2(pt, ptocad2))) < 0.5 Then
                    gp_snap = True
                    gp_indTrovP = ip
                    gp_indTrovS = im
                    ' Exit For leaves only the inner loop over points. The check after the loop
                    ' then stops the outer loop over layers.
                    Exit For
                Else
                    gp_snap = False
                End If
            Next
            If gp_snap Then Exit For
        Next

        ' Shows Chiudi Funzione only while f_funatt holds a function other than Nessuna.
        If (f_funatt = NumeroFunzione.Nessuna) Then
            ChiudiFunzioneToolStripMenuItem.Visible = False
        Else
            ChiudiFunzioneToolStripMenuItem.Visible = True
        End If

        ' Zoom, view fit and distance measuring stay available whether or not there are layers.
        OttimizzaToolStripMenuItem.Visible = True
        ZoomFinestraToolStripMenuItem.Visible = True
        MisuraDistanzaToolStripMenuItem.Visible = True

        ' With no layers, every object-specific entry is hidden and no hit tests run, so the
        ' selected-object indices keep whatever values they had.
        If gp_numstra <= 0 Then
            ProprietàStratoToolStripMenuItem.Visible = False
            ProprietàStratoToolStripMenuItem.Visible = False
            ProprietàTiranteToolStripMenuItem.Visible = False
            ProprietàTerraRinforzataToolStripMenuItem.Visible = False
            ProprietàMuroToolStripMenuItem.Visible = False
            CancellaMuroToolStripMenuItem.Visible = False
            ProprietàPalificataToolStripMenuItem.Visible = False
            CancellaPalificataToolStripMenuItem.Visible = False
            ProprietàGradonaturaToolStripMenuItem.Visible = False
            ProprietàCaricoToolStripMenuItem.Visible = False
            CancellaRinterroToolStripMenuItem.Visible = False
            ProprietàRinterroToolStripMenuItem.Visible = False
            CancellaTiranteToolStripMenuItem.Visible = False
            CancellaTerraRinforzataToolStripMenuItem.Visible = False
            CancellaCaricoToolStripMenuItem.Visible = False
            CancellaGradonaturaToolStripMenuItem.Visible = False
            ProprietàFaldaToolStripMenuItem.Visible = False
        Else
            ProprietàStratoToolStripMenuItem.Visible = True
            ' When the pointer lies within the stratigraphy, the layer under it is looked up.
            ' gp_strclik is passed along, and the Proprietà Strato handler tests it against -1.
            If PuntoEntroStrati(pt.x, pt.y) Then
                ProprietàStratoToolStripMenuItem.Visible = True
                ptocad1 = e.PuntoReale

                ModuleStrati.TrovaStratoDiCompetenza(ptocad1.x, ptocad1.y, gp_numstra, gp_strclik, im)

            Else
                ProprietàStratoToolStripMenuItem.Visible = False
            End If

            'Nuova gestione tiranti

            If gp_ntir > 0 Then
                ' The hit test uses the mouse position in pixels with a tolerance of 10. The
                ' information text of the object found comes back in f_s1 as key=value pairs. f_s0
                ' is then reused as the output of each EstraiStringaDaTesto call: first for the
                ' "tipo" value, then for the "indice" value.
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                ' The index is parsed only if both keys are present and tipo matches.
                ' Integer.Parse throws if the indice text is not an integer.
                If EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") = True AndAlso f_s0 = "tirante" AndAlso EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") = True Then
                    'è stato cliccato su un tirante
                    gp_tirind = Integer.Parse(f_s0)
                    ProprietàTiranteToolStripMenuItem.Visible = True
                    CancellaTiranteToolStripMenuItem.Visible = True
                Else
                    ProprietàTiranteToolStripMenuItem.Visible = False
                    CancellaTiranteToolStripMenuItem.Visible = False
                End If
            Else
                ProprietàTiranteToolStripMenuItem.Visible = False
                CancellaTiranteToolStripMenuItem.Visible = False
            End If

            'Terra rinforzata
            If gp_nter > 0 Then
                ' Every object kind repeats the same hit test at the same position and tolerance.
                ' Each block only accepts a result whose tipo matches its own kind.
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") = True AndAlso f_s0 = "terrarinf" AndAlso EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") = True Then
                    gp_terind = Integer.Parse(f_s0)
                    ProprietàTerraRinforzataToolStripMenuItem.Visible = True
                    CancellaTerraRinforzataToolStripMenuItem.Visible = True
                Else
                    ProprietàTerraRinforzataToolStripMenuItem.Visible = False
                    CancellaTerraRinforzataToolStripMenuItem.Visible = False
                End If
            Else
                ProprietàTerraRinforzataToolStripMenuItem.Visible = False
                CancellaTerraRinforzataToolStripMenuItem.Visible = False
            End If

            'MURO---
            If gp_nmur > 0 Then
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") = True AndAlso f_s0 = "muro" AndAlso EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") = True Then
                    ' gp_murind is read later by the wall properties and delete handlers.
                    gp_murind = Integer.Parse(f_s0)
                    ProprietàMuroToolStripMenuItem.Visible = True
                    CancellaMuroToolStripMenuItem.Visible = True
                Else
                    ProprietàMuroToolStripMenuItem.Visible = False
                    CancellaMuroToolStripMenuItem.Visible = False
                End If
            Else
                ProprietàMuroToolStripMenuItem.Visible = False
                CancellaMuroToolStripMenuItem.Visible = False
            End If

            'GRADONATURA---
            If gp_ngra > 0 Then
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") = True AndAlso f_s0 = "gradonatura" AndAlso EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") = True Then
                    gp_graind = Integer.Parse(f_s0)
                    ProprietàGradonaturaToolStripMenuItem.Visible = True
                    CancellaGradonaturaToolStripMenuItem.Visible = True
                Else
                    ProprietàGradonaturaToolStripMenuItem.Visible = False
                    CancellaGradonaturaToolStripMenuItem.Visible = False
                End If
            Else
                ProprietàGradonaturaToolStripMenuItem.Visible = False
                CancellaGradonaturaToolStripMenuItem.Visible = False
            End If

            'PALIFICATA---
            If gp_npal > 0 Then
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") = True AndAlso f_s0 = "palificata" AndAlso EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") = True Then
                    ' gp_palind is set here when the pointer is over a palificata.
                    gp_palind = Integer.Parse(f_s0)
                    ProprietàPalificataToolStripMenuItem.Visible = True
                    CancellaPalificataToolStripMenuItem.Visible = True
                Else
                    ProprietàPalificataToolStripMenuItem.Visible = False
                    CancellaPalificataToolStripMenuItem.Visible = False
                End If
            Else
                ProprietàPalificataToolStripMenuItem.Visible = False
                CancellaPalificataToolStripMenuItem.Visible = False
            End If

            'CARICO---
            If gp_numcar > 0 Then
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") = True AndAlso f_s0 = "carico" AndAlso EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") = True Then
                    ' gp_carsel is the load that the Cancella Carico handler passes to
                    ' EliminaTipoCarico.
                    gp_carsel = Integer.Parse(f_s0)
                    ProprietàCaricoToolStripMenuItem.Visible = True
                    CancellaCaricoToolStripMenuItem.Visible = True
                Else
                    ProprietàCaricoToolStripMenuItem.Visible = False
                    CancellaCaricoToolStripMenuItem.Visible = False
                End If
            Else
                ProprietàCaricoToolStripMenuItem.Visible = False
                CancellaCaricoToolStripMenuItem.Visible = False
            End If

            'RINTERRO---
            If gp_nrin > 0 Then
                m_minicad.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, f_s0, f_s1)
                If EstraiStringaDaTesto(f_s1, "tipo", f_s0, "=") = True AndAlso f_s0 = "rinterro" AndAlso EstraiStringaDaTesto(f_s1, "indice", f_s0, "=") = True Then
                    ' gp_rinind is set here when the pointer is over a rinterro.
                    gp_rinind = Integer.Parse(f_s0)
                    ProprietàRinterroToolStripMenuItem.Visible = True
                    CancellaRinterroToolStripMenuItem.Visible = True
                Else
                    ProprietàRinterroToolStripMenuItem.Visible = False
                    CancellaRinterroToolStripMenuItem.Visible = False
                End If
            Else
                ProprietàRinterroToolStripMenuItem.Visible = False
                CancellaRinterroToolStripMenuItem.Visible = False
            End If

            'FALDA---
            Dim ptocad As New G2dPunto(e.PuntoReale.x, e.PuntoReale.y)
            ' The water-table entry appears when there are water-table points and the pointer lies
            ' within 0.01 of the water table.
            If gp_npfalda > 0 And PuntoEntroFalda(ptocad, 0.01) Then
                ProprietàFaldaToolStripMenuItem.Visible = True
            Else
                ProprietàFaldaToolStripMenuItem.Visible = False
            End If

        End If


        ' The menu state is updated before the active function gets the move event.
        FunzMouseMove(e)

        Return
    End Sub


    Private Sub m_minicad_ISCadMouseClick(sender As Object, e As CtrMiniCad.ISCadMouseEventArgs) Handles m_minicad.ISCadMouseClick
        ' Clicks go straight to the active-function logic. Menu selection here relies on the state
        ' left by the last mouse move.
        FunzMouseClick(e)
    End Sub


    Private Sub ChiudiFunzioneToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChiudiFunzioneToolStripMenuItem.Click

        ' With no active function there is nothing to close, so the entry is just hidden.
        If f_funatt = NumeroFunzione.Nessuna Then
            ChiudiFunzioneToolStripMenuItem.Visible = False
            Exit Sub
        End If

        ' After the function is closed, the status bar goes back to showing the selected standard.
        FunzChiudi()
        Select Case gp_norma
            ' Each value of gp_norma maps to a fixed status text, and any other value shows that
            ' no standard is selected.
            Case Norma.dm88
                'Normativa selezionata: D.M. 1988 + D.M. 1996
                sb_pan1.Text = "Normativa selezionata: D.M. 1988 + D.M. 1996"
            Case Norma.ec7
                'Normativa selezionata: Eurocodice 7 + Ordinanza 3274
                sb_pan1.Text = "Normativa selezionata: Eurocodice 7 + Ordinanza 3274"
            Case Norma.ntc08
                'Normativa selezionata: Nuove Norme Tecniche 2008
                sb_pan1.Text = "Normativa selezionata: Nuove Norme Tecniche 2008"
            Case Else
                'Nessuna normativa selezionata
                sb_pan1.Text = "Nessuna normativa selezionata"
        End Select
    End Sub

    Private Sub ZoomFinestraToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ZoomFinestraToolStripMenuItem.Click
        ' Starts the window-zoom function through FunzAvvia. Its clicks and moves then arrive
        ' through FunzMouseClick and FunzMouseMove.
        FunzAvvia(NumeroFunzione.ZoomFinestra)
    End Sub

    Private Sub OttimizzaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OttimizzaToolStripMenuItem.Click
        ' Fits the view to the drawing at once, without starting a function.
        m_minicad.CadVistaOttimizza()
    End Sub

    Private Sub MisuraDistanzaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MisuraDistanzaToolStripMenuItem.Click
        FunzAvvia(NumeroFunzione.MisuraDistanza)
    End Sub

    Private Sub ProprietàStratoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProprietàStratoToolStripMenuItem.Click

        ' gp_strclik is -1 when the last click fell outside the stratigraphy, so no dialog is
        ' opened.
        If gp_strclik = -1 Then
            MessageBox.Show("Punto al di fuori della stratigrafia.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim l_puntmous As G2dPunto

        Dim Prs As New ProprStrato
        ' MousePosition is in screen coordinates, which is what a Manual start position expects,
        ' so the dialog opens at the pointer.
        l_puntmous = New G2dPunto(MousePosition.X, MousePosition.Y)

        Prs.StartPosition = FormStartPosition.Manual
        Prs.Location = New Point(CInt(l_puntmous.x), CInt(l_puntmous.y))
        Prs.ShowDialog(Me)
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it is
        ' disposed explicitly.
        Prs.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the properties of the tirante at index gp_tirind, which the last mouse move set.
    ''' </summary>
    Private Sub ProprietàTiranteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProprietàTiranteToolStripMenuItem.Click

        Dim l_puntmous As G2dPunto

        Dim Prs As New ProprTirante
        l_puntmous = New G2dPunto(MousePosition.X, MousePosition.Y)

        Prs.StartPosition = FormStartPosition.Manual
        Prs.Location = New Point(CInt(l_puntmous.x), CInt(l_puntmous.y))
        Prs.ShowDialog(Me)
        ' The drawing is redrawn only when the dialog returns Yes. Any other result leaves the
        ' view as it was.
        If (Prs.DialogResult = Windows.Forms.DialogResult.Yes) Then
            CadDisegnaTutto(False)
        End If
        Prs.Dispose()
    End Sub

    Private Sub CancellaTiranteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancellaTiranteToolStripMenuItem.Click
        ' The backup is taken before the tirante is removed.
        BackUpCrea()

        ' gp_tirind comes from the last hit test, so the tirante deleted is the one last hovered.
        Call Module1.CancellaTirante(gp_tirind)
        CadDisegnaTutto(False)
    End Sub

    Private Sub ProprietàTerraRinforzataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProprietàTerraRinforzataToolStripMenuItem.Click

        Dim l_puntmous As G2dPunto

        Dim Prs As New ProprTerreRin
        l_puntmous = New G2dPunto(MousePosition.X, MousePosition.Y)

        Prs.StartPosition = FormStartPosition.Manual
        Prs.Location = New Point(CInt(l_puntmous.x), CInt(l_puntmous.y))
        Prs.ShowDialog(Me)
        If (Prs.DialogResult = Windows.Forms.DialogResult.Yes) Then
            CadDisegnaTutto(False)
            ' After an accepted edit, the reinforced soil at gp_terind is checked again and the
            ' user is told whether the calculation will consider it.
            If Not ModuloCalcoli.ControllaTerraRinforzata(gp_terind) Then
                MessageBox.Show("Posizione della terra rinforzata " & gp_ternom(gp_punter(gp_terind)) & " non valida" + vbCr + vbLf + _
                        " perchè si deve trovare tutta all'interno del pendio." + vbCr + vbLf + "Non verrà considerata in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Posizione della terra rinforzata " & gp_ternom(gp_punter(gp_terind)) & " valida." & _
                                vbCr + vbLf + "Verrà considerata in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Prs.Dispose()
    End Sub

    Private Sub CancellaTerraRinforzataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancellaTerraRinforzataToolStripMenuItem.Click
        BackUpCrea()

        ' Deletes the reinforced soil last found under the pointer.
        Call Module1.CancellaTerrarinf(gp_terind)
        CadDisegnaTutto(False)
    End Sub

    Private Sub ProprietàMuroToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProprietàMuroToolStripMenuItem.Click


        Dim l_puntmous As G2dPunto

        Dim Prs As New ProprMuro
        l_puntmous = New G2dPunto(MousePosition.X, MousePosition.Y)

        Prs.StartPosition = FormStartPosition.Manual
        Prs.Location = New Point(CInt(l_puntmous.x), CInt(l_puntmous.y))
        Prs.ShowDialog(Me)
        If (Prs.DialogResult = Windows.Forms.DialogResult.Yes) Then
            CadDisegnaTutto(False)
            ' The wall is checked again after its properties change, because the edit may move it
            ' out of a valid position.
            If Not ModuloCalcoli.ControllaMuro(gp_murind) Then
                MessageBox.Show("Posizione del muro " & gp_murnom(gp_punmur(gp_murind)) & " non valida." & _
                                 vbCr + vbLf + "Non verrà considerato in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Posizione del muro " & gp_murnom(gp_punmur(gp_murind)) & " valida." & _
                                vbCr + vbLf + "Verrà considerato in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Prs.Dispose()
    End Sub

    Private Sub CancellaMuroToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancellaMuroToolStripMenuItem.Click
        BackUpCrea()

        ' Deletes the wall at gp_murind, as set by the last mouse move.
        Module1.CancellaMuro(gp_murind)
        CadDisegnaTutto(False)
    End Sub


    Private Sub ProprietàCaricoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProprietàCaricoToolStripMenuItem.Click


        Dim l_puntmous As G2dPunto

        Dim Prs As New ProprCarico
        l_puntmous = New G2dPunto(MousePosition.X, MousePosition.Y)

        Prs.StartPosition = FormStartPosition.Manual
        Prs.Location = New Point(CInt(l_puntmous.x), CInt(l_puntmous.y))
        Prs.ShowDialog(Me)
        ' Load edits only trigger a redraw, with no position check, unlike walls and reinforced
        ' soil.
        If (Prs.DialogResult = Windows.Forms.DialogResult.Yes) Then
            CadDisegnaTutto(False)
        End If
        Prs.Dispose()
    End Sub

    Private Sub CancellaCaricoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancellaCaricoToolStripMenuItem.Click
        ' The backup runs before the confirmation, so it is taken even if the user then declines.
        BackUpCrea()

        ' When results have already been calculated, deleting a load makes them stale. The user
        ' must confirm, and the results are cleared before the load is removed.
        If gp_calces Then
            Dim result As System.Windows.Forms.DialogResult
            result = MessageBox.Show("Eliminando un carico dovrà essere ripetuto il calcolo" & vbCr + vbLf + "del fattore di sicurezza. Continuare?", g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If (result = Windows.Forms.DialogResult.Yes) Then
                'elimina il carico
                ModuloCalcoli.CancellaRisultati(True)
            ElseIf result = Windows.Forms.DialogResult.No Then
                'esci senza fare niente
                Exit Sub
            End If
        End If
        'azzera...
        EliminaTipoCarico(gp_carsel)
        ' The redraw happens before the default load below is rebuilt, so that default appears on
        ' the next redraw.
        CadDisegnaTutto(False)

        ' If the last load was deleted, a default load "Carico 1" is rebuilt at index 0, so
        ' gp_numcar stays at least 1.
        If gp_numcar = 0 Then
            ' These values describe the default load kept at index 0 whenever the last load is
            ' deleted.
            gp_numcar = 1
            gp_caratt(0) = False
            gp_nomcar(0) = "Carico 1"
            gp_colcar(0) = Drawing.Color.Coral
            gp_tipcar(0) = 1
            gp_durcar(0) = DurataCarico.permanente
            gp_xinizi(0) = 10
            gp_xfinal(0) = 20
            gp_qinizi(0) = 1
            gp_qfinal(0) = 1.2
            gp_inserx(0) = 1
            gp_insery(0) = 0
            gp_yinizi(0) = 50
            gp_yfinal(0) = 50
            gp_dircar(0) = DirezCarico.normale
            gp_inccar(0) = 30
        End If
    End Sub

    ''' <summary>
    ''' Opens the properties of the gradonatura at gp_graind.
    ''' </summary>
    Private Sub ProprietàGradonaturaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProprietàGradonaturaToolStripMenuItem.Click


        Dim l_puntmous As G2dPunto

        Dim Prs As New ProprGradon
        l_puntmous = New G2dPunto(MousePosition.X, MousePosition.Y)

        Prs.StartPosition = FormStartPosition.Manual
        Prs.Location = New Point(CInt(l_puntmous.x), CInt(l_puntmous.y))
        Prs.ShowDialog(Me)
        If (Prs.DialogResult = Windows.Forms.DialogResult.Yes) Then
            CadDisegnaTutto(False)
            ' The gradonatura is checked again after an accepted edit, as for walls and reinforced
            ' soil. The name shown is looked up through gp_pungra.
            If Not ModuloCalcoli.ControllaGradonatura(gp_graind) Then
                MessageBox.Show("Posizione della gradonatura " & gp_granom(gp_pungra(gp_graind)) & " non valida." & _
                                vbCr + vbLf + "Non verrà considerata in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Posizione della gradonatura " & gp_granom(gp_pungra(gp_graind)) & " valida." & _
                                vbCr + vbLf + "Verrà considerata in fase di calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        ' The dialog is disposed whatever result it returned.
        Prs.Dispose()
    End Sub


End Class
