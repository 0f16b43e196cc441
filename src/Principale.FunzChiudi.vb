' Completes whichever interactive CAD function is active in f_funatt once its picks are done. It
' uses the picked points in f_pun and the selections in f_ipunistr, f_ipuninte and f_i0 to edit
' the shared gp_ model arrays: layers, walls, steps, anchors, reinforced earth, piles, loads,
' water table and slip surfaces. Several editing cases redraw and then restart the same function
' through FunzAvvia while elements of that kind remain, and exit early so the common tail does not
' run. Otherwise the tail resets f_funatt to Nessuna, restores the standard text in the first
' status panel and refreshes the canvas. The slip-surface cases open the analysis dialogs and
' generate and draw surfaces only when those dialogs return OK.
#Region "Imports"

Imports System.IO
Imports Microsoft.Win32

Imports OmniaIS
Imports OmniaISCond03
Imports OmniaISExtra
Imports IS_OmniaISBase
Imports IS_Geotecnica
Imports IS_Norme
Imports IS_Esterni
Imports IS_Risorse


#End Region

Partial Public Class Principale
    Inherits Form

#Region "Gestione menù e toolbar"

#Region "File"

    Private Sub FunzChiudi()
        Dim wg As Double
        Dim dg As Double

        Dim i As Integer
        Dim s As String
        Dim xi As Double
        Dim yi As Double
        Dim p As G2dPoligono
        Dim j As Integer
        Dim ii As Integer
        Dim sp As Boolean
        Dim frms As AnalisiGenerali
        Dim frmcar As Carichi
        Dim frms1 As SuperficieGen
        Dim er As Exception
        Dim rs As AnalisiGenerali

        ' Clears the key point held by the minicad trap before the picks are processed, so a point
        ' left from the finished function is not reused.
        m_minicad.CadTrappolaPuntoChiave = G2dPunto.Zero

        ' Functions not listed here do nothing in this Select and go straight to the common reset
        ' at the end.
        Select Case f_funatt
            Case NumeroFunzione.DisegnaStratoPolilinea
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Disegna strato a Polilinea"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                p = New G2dPoligono(f_pun.Numero)

                ' Copies the picked points in order, so the polygon has exactly as many vertices
                ' as points were clicked.
                For i = 0 To f_pun.Numero - 1
                    p.Vertice(i) = f_pun.Punto(i)
                Next

                ' When AggiungiStrato rejects the polygon, FunzAnnulla is called and the sub
                ' exits, so the common tail below is skipped for this path.
                If AggiungiStrato(p, True) = False Then
                    Call FunzAnnulla()
                    Exit Sub
                End If

                Call CadDisegnaTutto(False)

                ' Unchecks the toolbar button because this function is not restarted.
                Polilinea.Checked = False

            Case NumeroFunzione.AggiungiPuntoForbice
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Aggiungi vertice"
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                If f_pun.Numero = 1 Then    'controllo punto selezionato per sicurezza 09-10-09
                    ' Exactly one picked point is required; both a wrong point count and a False
                    ' result from AggiungiPuntoStrati give the same warning.
                    If AggiungiPuntoStrati(f_pun.Punto(0).x, f_pun.Punto(0).y) = True Then
                    Else
                        MessageBox.Show("Punto non selezionato correttamente", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    MessageBox.Show("Punto non selezionato correttamente", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Call CadDisegnaTutto(False)
                ' While any layer exists, the same function is restarted so the user can keep
                ' adding vertices, and Exit Sub skips the tail reset; with no layers left, the
                ' button is unchecked and the tail runs.
                If gp_numstra > 0 Then 'aggiunto 03-02-11
                    FunzAvvia(NumeroFunzione.AggiungiPuntoForbice)
                    Exit Sub
                Else
                    Taglia.Checked = False
                End If
            Case NumeroFunzione.SpostaPunto
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Sposta punto"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                If f_ipunistr.Numero <= 0 AndAlso f_ipuninte.Numero <= 0 OrElse f_pun.Numero <> 2 Then
                    ' And binds tighter than OrElse, so the warning appears when neither a layer
                    ' vertex nor an intervention point is selected, or when the picks are not
                    ' exactly two (grabbed point, then destination).
                    MessageBox.Show("Punto non selezionato correttamente", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf f_ipunistr.Numero > 0 Then
                    ' Every selected layer vertex is moved to the second picked point, so vertices
                    ' shared by adjacent layers move together; the second element is the layer
                    ' index, as the deletion case below also compares it with the layer counter.
                    For i = 0 To f_ipunistr.Numero - 1
                        gp_xistra(f_ipunistr(i).[Ele1], f_ipunistr(i).Ele2) = f_pun.Punto(1).x
                        gp_yistra(f_ipunistr(i).[Ele1], f_ipunistr(i).Ele2) = f_pun.Punto(1).y
                    Next

                    ' After the move, coincident vertices are merged and any layer left with fewer
                    ' than 3 points is deleted; ii advances only when the layer is kept, so after
                    ' a deletion the same index is examined again and the loop relies on
                    ' EliminaStrato lowering gp_numstra.
                    ii = 0
                    While ii < gp_numstra
                        CancellaPuntiUguali(ii)   'aggiunto 04-02-11
                        If gp_punstr(ii) < 3 Then
                            EliminaStrato(ii)
                        Else

                            ii += 1
                        End If
                    End While
                ElseIf f_ipuninte.Numero > 0 Then
                    ' Only the first selected intervention point is moved; its first element picks
                    ' the kind of intervention, Ele2.Ele1 indexes that kind's coordinate arrays
                    ' and Ele2.Ele2 says which characteristic point was grabbed, so the stored
                    ' reference point is the destination minus that point's offset.
                    Select Case f_ipuninte(0).[Ele1]
                        Case 0     'strati
                            ' Grabbed point 1 lies gp_suoalt above the stored point; for example a
                            ' destination of (10, 5) with gp_suoalt 1.5 stores (10, 3.5).
                            If f_ipuninte(0).Ele2.Ele2 = 1 Then
                                gp_xmur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x
                                gp_ymur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_suoalt(gp_punmur(f_ipuninte(0).Ele2.Ele1))
                            ElseIf f_ipuninte(0).Ele2.Ele2 = 2 Then
                                gp_xmur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_suoval(gp_punmur(f_ipuninte(0).Ele2.Ele1))
                                gp_ymur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_suoalt(gp_punmur(f_ipuninte(0).Ele2.Ele1))
                            ElseIf f_ipuninte(0).Ele2.Ele2 = 3 Then
                                ' Angles are in degrees and converted to radians; for example
                                ' gp_suoval 0.5, gp_muralt 3 and gp_murval 10 give an x shift of
                                ' 0.5 + 3·tan(10°) ≈ 1.029, and y is lowered by gp_suoalt plus 3.
                                gp_xmur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_suoval(gp_punmur(f_ipuninte(0).Ele2.Ele1)) + gp_muralt(gp_punmur(f_ipuninte(0).Ele2.Ele1)) * Math.Tan(gp_murval(gp_punmur(f_ipuninte(0).Ele2.Ele1)) * Math.PI / 180)
                                gp_ymur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_suoalt(gp_punmur(f_ipuninte(0).Ele2.Ele1)) - gp_muralt(gp_punmur(f_ipuninte(0).Ele2.Ele1))
                            ElseIf f_ipuninte(0).Ele2.Ele2 = 4 Then
                                ' Grabbed point 4 is reached from the stored point by gp_murbas
                                ' minus gp_suomon minus the height times the tangent of gp_murmon,
                                ' so that sum is added back to x.
                                gp_xmur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_murbas(gp_punmur(f_ipuninte(0).Ele2.Ele1)) - gp_suomon(gp_punmur(f_ipuninte(0).Ele2.Ele1)) - gp_muralt(gp_punmur(f_ipuninte(0).Ele2.Ele1)) * Math.Tan(gp_murmon(gp_punmur(f_ipuninte(0).Ele2.Ele1)) * Math.PI / 180)
                                gp_ymur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_suoalt(gp_punmur(f_ipuninte(0).Ele2.Ele1)) - gp_muralt(gp_punmur(f_ipuninte(0).Ele2.Ele1))
                            ElseIf f_ipuninte(0).Ele2.Ele2 = 7 Then
                                ' Grabbed point 7 sits gp_murbas along x at the same height as the
                                ' stored point.
                                gp_xmur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_murbas(gp_punmur(f_ipuninte(0).Ele2.Ele1))
                                gp_ymur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y
                            Else
                                ' Any other grabbed point number is the stored point itself.
                                gp_xmur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x
                                gp_ymur(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y
                            End If
                        Case 1     'gradoni
                            If f_ipuninte(0).Ele2.Ele2 = 1 Then
                                ' Point 1 is offset by gp_grangr·gp_graxgr along the gp_grainc
                                ' direction; with 2, 1.5 and an angle of 0 the stored x is 3 less
                                ' than the destination and y is unchanged.
                                gp_xgra(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x - gp_grangr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * gp_graxgr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.Cos(gp_grainc(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.PI / 180)
                                gp_ygra(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_grangr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * gp_graxgr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.Sin(gp_grainc(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.PI / 180)
                            ElseIf f_ipuninte(0).Ele2.Ele2 = 2 Then
                                ' Point 2 is offset by gp_grangr·gp_grahgr perpendicular to the
                                ' inclination; with an angle of 0, x is unchanged and the stored y
                                ' is that product below the destination.
                                gp_xgra(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_grangr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * gp_grahgr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.Sin(gp_grainc(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.PI / 180)
                                gp_ygra(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_grangr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * gp_grahgr(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.Cos(gp_grainc(gp_pungra(f_ipuninte(0).Ele2.Ele1)) * Math.PI / 180)
                            Else
                                gp_xgra(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x
                                gp_ygra(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y
                            End If
                        Case 2     'tirante
                            ' Anchor and pile points are stored exactly where they are dropped,
                            ' with no offset.
                            gp_xtir(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x
                            gp_ytir(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y
                        Case 3     'terre
                            If f_ipuninte(0).Ele2.Ele2 = 1 Then
                                ' j is the parameter index that gp_punter gives for this point; dg
                                ' and wg below both hold gp_terinc(j) in radians.
                                j = gp_punter(f_ipuninte(0).Ele2.Ele1)
                                dg = gp_terinc(j) * Math.PI / 180
                                ' For example gp_ternel 4, gp_terint 0.5 and an angle of 0 keep x
                                ' and lower y by 2.
                                gp_xter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_ternel(j) * gp_terint(j) * Math.Tan(dg)
                                gp_yter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_ternel(j) * gp_terint(j)
                            ElseIf f_ipuninte(0).Ele2.Ele2 = 2 Then
                                j = gp_punter(f_ipuninte(0).Ele2.Ele1)
                                wg = gp_terinc(j) * Math.PI / 180
                                ' Point 2 adds gp_terlun to the horizontal shift of point 1; the
                                ' vertical shift is the same.
                                gp_xter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_terlun(j) + gp_ternel(j) * gp_terint(j) * Math.Tan(wg)
                                gp_yter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y - gp_ternel(j) * gp_terint(j)
                            ElseIf f_ipuninte(0).Ele2.Ele2 = 3 Then
                                j = gp_punter(f_ipuninte(0).Ele2.Ele1)
                                ' Point 3 is gp_terlun along x at the same height as the stored
                                ' point.
                                gp_xter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x + gp_terlun(j)
                                gp_yter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y
                            Else
                                gp_xter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x
                                gp_yter(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y
                            End If
                        Case 4     'palificata
                            gp_xpal(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).x
                            gp_ypal(f_ipuninte(0).Ele2.Ele1) = f_pun.Punto(1).y
                    End Select
                End If

                ' Snapping is re-enabled on all six named levels so the restarted function can
                ' grab a point on any of them.
                m_minicad.CadLivelli.StatoIntrappolabile("Strati") = True
                m_minicad.CadLivelli.StatoIntrappolabile("Muri") = True
                m_minicad.CadLivelli.StatoIntrappolabile("Paratie") = True
                m_minicad.CadLivelli.StatoIntrappolabile("Tiranti") = True
                m_minicad.CadLivelli.StatoIntrappolabile("Terre") = True
                m_minicad.CadLivelli.StatoIntrappolabile("Gradoni") = True

                Call CadDisegnaTutto(False)
                ' The restart depends only on gp_numstra, even when an intervention point was
                ' moved.
                If gp_numstra > 0 Then 'aggiunto 03-02-11
                    FunzAvvia(NumeroFunzione.SpostaPunto)
                    Exit Sub
                Else
                    SpostaPunto.Checked = False
                End If
            Case NumeroFunzione.EliminaPunto
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Elimina vertice di strato"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                ii = 0
                ' For each layer, the first selected vertex in that layer is found; a layer with
                ' more than 3 points loses only that vertex, while a layer with 3 or fewer is
                ' deleted whole because removing a vertex would leave fewer than 3.
                While ii < gp_numstra
                    sp = False
                    For j = 0 To f_ipunistr.Numero - 1
                        If f_ipunistr(j).Ele2 = ii Then
                            If gp_punstr(ii) > 3 Then
                                EliminaPuntoStrato(f_ipunistr(j).Ele2, f_ipunistr(j).[Ele1])
                                Exit For
                            Else
                                EliminaStrato(f_ipunistr(j).Ele2)
                                sp = True
                                Exit For
                            End If
                        End If
                    Next
                    ' sp marks a deleted layer, so the index is not advanced and the layer now at
                    ' ii is checked next.
                    If sp = False Then
                        ii += 1
                    End If
                End While

                Call CadDisegnaTutto(False)

                If gp_numstra > 0 Then 'aggiunto il 03-02-11
                    FunzAvvia(NumeroFunzione.EliminaPunto)
                    Exit Sub
                Else
                    EliminaPunto.Checked = False
                End If
            Case NumeroFunzione.EliminaStrati
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Elimina strato"
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                If f_i0 >= 0 Then
                    ' A negative f_i0 means no layer was picked; nothing is deleted, but the
                    ' function is still restarted while layers exist.
                    EliminaStrato(f_i0)

                    Call CadDisegnaTutto(False)

                End If

                If gp_numstra > 0 Then 'aggiunto il 03-02-11
                    FunzAvvia(NumeroFunzione.EliminaStrati)
                    Exit Sub
                Else
                    EliminaStrati.Checked = False
                End If
            Case NumeroFunzione.DisegnaSegmentoTangente
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Disegna segmento tangente"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                gp_segnum = f_pun.Numero

                ' The polyline is stored in gp_segmex, gp_segmey and gp_segnum for the surface
                ' generation and drawing below.
                For i = 0 To f_pun.Numero - 1
                    gp_segmex(i) = f_pun.Punto(i).x
                    gp_segmey(i) = f_pun.Punto(i).y
                Next

                ' The active function and the status panel are reset before the modal dialog
                ' opens; the tail repeats the same reset.
                f_funatt = NumeroFunzione.Nessuna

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

                frms = New AnalisiGenerali
                ' gp_segmtg is set before the dialog opens, whatever the dialog returns.
                gp_segmtg = True
                If frms.ShowDialog(Me) = DialogResult.OK Then

                    ' Surfaces are generated here only for the circular type; after OK with any
                    ' other type nothing is drawn in this case.
                    If gp_suprot = SuperficiRottura.circolare Then

                        ' Drawing is suspended while the center grid and circles are added, and
                        ' resumed only after the tangent segment is drawn.
                        m_minicad.CadSospendiDisegno = True

                        Call DisegnaMagliaCentri(m_minicad, True)

                        m_minicad.CadLivelli.Attiva("Superfici")
                        ' The level must be activated first because the clear acts on the active
                        ' level; this removes previously drawn surfaces.
                        m_minicad.CadSvuotaLivelloAttivo()
                        ' PuntiCerchi runs for center indices 0 to gp_ncentri − 1 (upper bound
                        ' exclusive) concurrently; Parallel.For returns only when all of them
                        ' finish, so the sequential drawing loop below sees every result.
                        Call Parallel.For(0, gp_ncentri, AddressOf PuntiCerchi)

                        ' Each center's gp_numsup(i) is added to gp_nsuptot, which drives the
                        ' summary message.
                        For i = 0 To gp_ncentri - 1
                            Call DisegnaCerchi(m_minicad, i)
                            gp_nsuptot = gp_nsuptot + gp_numsup(i)
                        Next

                        Call DisegnaSegmentoTangente(m_minicad)

                        m_minicad.CadSospendiDisegno = False

                        ' The wording is chosen by count: plural above 1, singular at 1, a none
                        ' message at 0.
                        If gp_nsuptot > 1 Then
                            MessageBox.Show("Sono state generate " & gp_nsuptot & " superfici di scivolamento." + vbCrLf + _
                                            "Il numero di centri è pari a " & gp_ncentri & ".", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf gp_nsuptot = 1 Then
                            MessageBox.Show("E' stata generata 1 superficie di scivolamento." + vbCrLf + _
                                            "Il numero di centri è pari a " & gp_ncentri & ".", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf gp_nsuptot = 0 Then
                            MessageBox.Show("Non sono state generate superfici di scivolamento." + vbCrLf + _
                                            "Il numero di centri è pari a " & gp_ncentri & ".", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            Case NumeroFunzione.DisegnaRaggio
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Disegna raggio"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                If f_pun.Numero = 1 Then    'controllo punto selezionato per sicurezza 09-10-09
                    ' i is the index of the center nearest the picked point, used for both drawing
                    ' and the safety factor lookup.
                    i = TrovaCentroVicino(f_pun.Punto(0).x, f_pun.Punto(0).y)

                    m_minicad.CadSospendiDisegno = True

                    Call DisegnaCentro(m_minicad, i, Color.Black)
                    Call DisegnaRaggi(m_minicad, i)

                    m_minicad.CadSospendiDisegno = False

                    ' When results exist, dg and wg take the factors of the first (index 0) and
                    ' last (gp_numsup(i) − 1) surface of that center for the selected method; if
                    ' no method matches, they stay at the default of 0.
                    If gp_calces = True Then
                        If gp_metodo = MetodiStrisce.fellenius Then
                            dg = gp_fsfellen(0, i)
                            wg = gp_fsfellen(gp_numsup(i) - 1, i)
                        End If

                        If gp_metodo = MetodiStrisce.bishop Then
                            dg = gp_fsbishop(0, i)
                            wg = gp_fsbishop(gp_numsup(i) - 1, i)
                        End If

                        If gp_metodo = MetodiStrisce.janbusem Then
                            dg = gp_fsjanbus(0, i)
                            wg = gp_fsjanbus(gp_numsup(i) - 1, i)
                        End If

                        If gp_metodo = MetodiStrisce.janbucom Then
                            dg = gp_fsjanbuc(0, i)
                            wg = gp_fsjanbuc(gp_numsup(i) - 1, i)
                        End If

                        If gp_metodo = MetodiStrisce.morgprice Then
                            dg = gp_fsmorpri(0, i)
                            wg = gp_fsmorpri(gp_numsup(i) - 1, i)
                        End If

                        If gp_metodo = MetodiStrisce.spencer Then
                            dg = gp_fsspence(0, i)
                            wg = gp_fsspence(gp_numsup(i) - 1, i)
                        End If

                        If gp_metodo = MetodiStrisce.sarma Then
                            dg = gp_fssarma(0, i)
                            wg = gp_fssarma(gp_numsup(i) - 1, i)
                        End If

                        ' The radius is multiplied by 100 to show centimetres, so a radius of
                        ' 12.34 is shown as 1,234 cm, and the factor is shown with 3 decimals.
                        s = String.Format("FS sup 1= {0:N3}, r = {1:N0} cm", dg, gp_ragsup(0, i) * 100)
                        sb_pan2.Text = s

                        ' The second panel is filled only when the center has more than one
                        ' surface; otherwise it is cleared.
                        If gp_numsup(i) > 1 Then
                            s = String.Format("FS sup 2= {0:N3}, r = {1:N0} cm", wg, gp_ragsup(gp_numsup(i) - 1, i) * 100)
                            sb_pan3.Text = s
                        Else
                            sb_pan3.Text = ""
                        End If
                    End If
                End If
            Case NumeroFunzione.DisegnaCarico
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "aggiungi carico"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                If gp_inserx(gp_carsel) = 1 Then
                    ' The load is placed from the picks only when its gp_inserx flag is 1;
                    ' otherwise this case does nothing and the tail runs.
                    gp_xinizi(gp_carsel) = f_pun.Punto(0).x
                    gp_yinizi(gp_carsel) = f_pun.Punto(0).y

                    ' Type 1 uses the two picked points; type 0 collapses the load to its first
                    ' point.
                    If gp_tipcar(gp_carsel) = 1 Then
                        gp_xfinal(gp_carsel) = f_pun.Punto(1).x
                        gp_yfinal(gp_carsel) = f_pun.Punto(1).y
                    ElseIf gp_tipcar(gp_carsel) = 0 Then
                        gp_xfinal(gp_carsel) = gp_xinizi(gp_carsel)
                        gp_yfinal(gp_carsel) = gp_yinizi(gp_carsel)
                    End If

                    Call CadDisegnaTutto(False)

                    ' The endpoints are ordered so that the initial x is the smaller; picks of
                    ' (30, 50) then (10, 50) store initial (10, 50) and final (30, 50). Only the
                    ' coordinates are swapped here.
                    If gp_xinizi(gp_carsel) > gp_xfinal(gp_carsel) Then
                        xi = gp_xfinal(gp_carsel)
                        yi = gp_yfinal(gp_carsel)
                        gp_xfinal(gp_carsel) = gp_xinizi(gp_carsel)
                        gp_yfinal(gp_carsel) = gp_yinizi(gp_carsel)
                        gp_xinizi(gp_carsel) = xi
                        gp_yinizi(gp_carsel) = yi
                    End If

                    ' The idle state is restored before the Carichi dialog opens, because Exit Sub
                    ' below skips the tail.
                    f_funatt = NumeroFunzione.Nessuna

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

                    m_minicad.CadFormRidisegna()

                    frmcar = New Carichi
                    ' The dialog receives a reference to this form.
                    frmcar.m_prc = Me
                    frmcar.ShowDialog(Me)

                    If (frmcar.DialogResult = DialogResult.OK) Then
                        Call CadDisegnaTutto(False)
                    End If

                    ' Retry restarts the placement, but only while the load's flag is still 1;
                    ' every outcome of this branch exits before the tail.
                    If (frmcar.DialogResult = DialogResult.Retry) Then
                        If gp_inserx(gp_carsel) = 1 Then
                            FunzAvvia(NumeroFunzione.DisegnaCarico)
                        End If
                    End If
                    Exit Sub
                End If
            Case NumeroFunzione.CancellaCarico
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Elimina carico"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                EliminaTipoCarico(f_i0)

                Call CadDisegnaTutto(False)

                ' When the last load is deleted, one default load named "Carico 1" is rebuilt with
                ' fixed values so the load arrays never end up empty; otherwise the function
                ' restarts.
                If gp_numcar = 0 Then
                    gp_numcar = 1

                    gp_caratt(0) = False
                    gp_nomcar(0) = "Carico 1"
                    gp_colcar(0) = Color.Coral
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
                Else
                    FunzAvvia(NumeroFunzione.CancellaCarico)
                    Exit Sub
                End If
            Case NumeroFunzione.DisegnaFaldaPolilinea
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Disegna falda a Polilinea"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                p = New G2dPoligono(f_pun.Numero)

                For i = 0 To f_pun.Numero - 1
                    p.Vertice(i) = f_pun.Punto(i)
                Next

                ' As for layers, a rejected water-table polygon cancels the function and skips the
                ' tail.
                If AggiungiFalda(p, True) = False Then
                    Call FunzAnnulla()
                    Exit Sub
                End If

                Call CadDisegnaTutto(False)

            Case NumeroFunzione.ZoomFinestra
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "zoom finestra"
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                ZoomFinestra(f_pun.Punto(0), f_pun.Punto(1))
            Case NumeroFunzione.MisuraDistanza
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "misura distanza"
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                Try
                    ' An exception from the measurement, such as reading a second point that was
                    ' not picked, is shown as an invalid point count; f_pun is emptied only when
                    ' the measurement succeeds.
                    MisuraDistanza(f_pun.Punto(0), f_pun.Punto(1))
                    f_pun.Svuota()
                    '//////////////////////////////////////////////////////////////////////////////////////////////////
                Catch er
                    MessageBox.Show("Numero punti non valido.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Case NumeroFunzione.CancellaIntervento
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Elimina Intervento"
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                Select Case gp_interv
                    Case InsIntervento.tirante   'tirante
                        CancellaTirante(f_i0)

                    Case InsIntervento.terrarinf  'terra rinf.
                        CancellaTerrarinf(f_i0)

                    Case InsIntervento.muro    'muro in c.a.
                        CancellaMuro(f_i0)

                    Case InsIntervento.gradonatura    'gradonatura
                        CancellaGradonatura(f_i0)

                    Case InsIntervento.palificata   'palificata
                        CancellaPalificata(f_i0)
                End Select

                Call CadDisegnaTutto(False)

                ' The restart depends on gp_ntir, gp_nter, gp_nmur and gp_ngra; gp_palificata
                ' counts are not part of this test.
                If gp_ntir > 0 Or gp_nter > 0 Or gp_nmur > 0 Or gp_ngra > 0 Then
                    FunzAvvia(NumeroFunzione.CancellaIntervento)
                    Exit Sub
                End If

            Case NumeroFunzione.CancellaRinterro
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Elimina Rinterro"
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                CancellaRinterro(f_i0)
                ' Backfill deletion is not restarted, so the tail resets the function after one
                ' deletion.
                Call CadDisegnaTutto(False)

            Case NumeroFunzione.DisegnaSuperficieGener
                '//////////////////////////////////////////////////////////////////////////////////////////////////
                '   "Disegna superficie generica"
                '//////////////////////////////////////////////////////////////////////////////////////////////////

                gp_numpunt(0) = f_pun.Numero

                ' The polyline is stored as surface 0, with its point count in gp_numpunt(0).
                For i = 0 To f_pun.Numero - 1
                    gp_xspunto(i, 0) = f_pun.Punto(i).x
                    gp_yspunto(i, 0) = f_pun.Punto(i).y
                Next

                f_funatt = NumeroFunzione.Nessuna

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


                frms1 = New SuperficieGen
                ' Generation needs two dialogs in sequence, SuperficieGen and then AnalisiGenerali
                ' opened at the fixed screen position (100, 100); both must return OK.
                If frms1.ShowDialog(Me) = DialogResult.OK Then
                    rs = New AnalisiGenerali

                    rs.StartPosition = FormStartPosition.Manual
                    rs.Location = New Drawing.Point(100, 100) ' setta location finestra

                    Dim merc As DialogResult = rs.ShowDialog(Me)
                    If rs.DialogResult = DialogResult.OK Then
                        m_minicad.CadSospendiDisegno = True

                        ' The surface points are computed before they are drawn, with drawing
                        ' suspended around both calls.
                        Call PuntiSuperficiGeneriche()
                        Call DisegnaSuperficiGenriche(m_minicad)

                        m_minicad.CadSospendiDisegno = False

                        If gp_nsuper > 1 Then
                            MessageBox.Show("Sono state generate " & gp_nsuper & " superfici di scivolamento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf gp_nsuper = 1 Then
                            MessageBox.Show("E' stata generata 1 superficie di scivolamento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf gp_nsuper = 0 Then
                            MessageBox.Show("Non sono state generate superfici di scivolamento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If

        End Select

        ' Only cases that did not exit early reach this shared reset.
        f_funatt = NumeroFunzione.Nessuna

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

        ' The canvas is repainted once with drawing suspended and then re-enabled.
        m_minicad.CadSospendiDisegno = True
        m_minicad.CadFormRidisegna()
        m_minicad.CadSospendiDisegno = False

    End Sub

#End Region

#End Region

End Class
