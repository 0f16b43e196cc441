' Draws every active load of the model onto the "Carichi" layer of a CAD drawing, clearing that
' layer first so each call redraws from scratch. Each load is read by index from the gp_ arrays. A
' distributed load is split into segments at the points TrovaPuntiSuperiori finds between its
' ends, and each segment goes to DisegnaCarico. A concentrated load is drawn at a single point.
' Value labels are then placed at the ends, oriented by the load direction.
Imports OmniaIS
Imports OmniaIS.G2d
Imports System.Drawing
Partial Public Module ModuloDisegni
    Public Sub DisegnaCarichi(dis As ICadDisegno)
        Dim pf As G2dPunto
        ' The load arrays are not read when either count is zero, and the existing layer is left
        ' as is.
        If gp_numcar = 0 Or gp_numstra = 0 Then 'se non ci sono carichi esce
            Exit Sub
        End If
        ' Emptying the active layer stops loads from an earlier call from piling up under the new
        ' ones.
        dis.Livelli.Attiva("Carichi")
        dis.SvuotaLivelloAttivo()
        For i As Integer = 0 To gp_numcar - 1 'Ciclo sui carichi
            If gp_caratt(i) Then
                'carico attivo
                Dim retp As G2dInsPunti
                ' A text style is added for each active load, and its border takes that load's
                ' colour.
                Dim stl As CadStileTesto = dis.Stili.AggiungiStileTesto(3, "Arial", True)
                stl.UsaBordo = True 'per disegnare o meno il bordo al testo
                stl.UsaSfondo = True
                stl.RiempimentoSfondo.Tipo = CadDatiTinta.TipoRetino.Pieno 'il colore pieno e la tinta solida sono 2 cose distinte
                stl.RiempimentoSfondo.Colore = Color.WhiteSmoke
                stl.RiempimentoBordo.Tipo = CadDatiTinta.TipoRetino.Pieno 'il colore pieno e la tinta solida sono 2 cose distinte
                stl.RiempimentoBordo.Colore = gp_colcar(i)
                ' Vertical loads place the start label with cc and the end label with ll, so both
                ' labels hang toward the inside of the span.
                Dim ll As New G2d.Allineamento(G2d.AllinOriz.Destra, G2d.AllinVert.Basso)
                Dim cc As New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Basso)
                Dim rr As New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Alto)
                Dim pi As New G2dPunto(gp_xinizi(i), gp_yinizi(i))
                If gp_tipcar(i) = 1 Then
                    pf = New G2dPunto(gp_xfinal(i), gp_yfinal(i))
                    retp = TrovaPuntiSuperiori(pi.x, pi.y, pf.x, pf.y)
                    ' When intermediate points exist and an insert flag is set, the load is drawn
                    ' as a chain: start to first point, point to point, then last point to end.
                    ' The last argument numbers the segments 0, 1, 2 and so on.
                    If retp.Numero > 0 And (gp_insery(i) = 1 Or gp_inserx(i) = 1) Then 'piano inclinato con spessore dello strato minore della profondità del carico
                        DisegnaCarico(dis, i, pi, retp.Punto(0), 0)
                        For k1 As Integer = 0 To retp.Numero - 2
                            DisegnaCarico(dis, i, retp.Punto(k1), retp.Punto(k1 + 1), k1 + 1)
                        Next
                        ' The closing segment is skipped when the last found point is exactly the
                        ' end point, so no zero-length segment is drawn.
                        If retp.Punto(retp.Numero - 1).x = pf.x And retp.Punto(retp.Numero - 1).y = pf.y Then
                            'vuol dire praticamente che ho la coincidenza dei punti e siccome il nodo viene già disegnato dopo lo metto come commento in quanto è la stessa coordinata
                        Else
                            DisegnaCarico(dis, i, retp.Punto(retp.Numero - 1), pf, retp.Numero)
                        End If
                    ElseIf retp.Numero = 0 Or gp_insery(i) = 0 Then
                        DisegnaCarico(dis, i, pi, pf, 0)
                    End If
                Else
                    ' A load whose type is not 1 is concentrated, so the same point is passed as
                    ' both ends.
                    DisegnaCarico(dis, i, pi, pi, 0)
                End If

                If gp_dircar(i) = DirezCarico.verticale Then
                    ' Values are divided by 100 and shown with three decimals, so 1250 is shown as
                    ' 12.500.
                    dis.AggiungiTesto(pi, String.Format("{0:n3}", gp_qinizi(i) / 100), 0, cc, "", Color.Black)
                    If gp_tipcar(i) = 1 Then
                        dis.AggiungiTesto(pf, String.Format("{0:n3}", gp_qfinal(i) / 100), 0, ll, "", Color.Black)
                    End If
                ElseIf gp_dircar(i) = DirezCarico.orizzontale Or gp_dircar(i) = DirezCarico.normale Then
                    dis.AggiungiTesto(pi, String.Format("{0:n3}", gp_qinizi(i) / 100), 0, cc, "", Color.Black)
                    If gp_tipcar(i) = 1 Then
                        dis.AggiungiTesto(pf, String.Format("{0:n3}", gp_qfinal(i) / 100), 0, cc, "", Color.Black)
                    End If
                ElseIf gp_dircar(i) = DirezCarico.inclinato Then
                    ' The angle in degrees becomes radians for the text rotation, so 30° gives
                    ' about 0.5236.
                    Dim a As Double = gp_inccar(i) * Math.PI / 180
                    If gp_inccar(i) <= 90 Then
                        dis.AggiungiTesto(pi, String.Format("{0:n3}", gp_qinizi(i) / 100), a, ll, "", Color.Black)
                        If gp_tipcar(i) = 1 Then
                            dis.AggiungiTesto(pf, String.Format("{0:n3}", gp_qfinal(i) / 100), a, ll, "", Color.Black)
                        End If
                    Else
                        ' Above 90° the text is turned a further half turn and aligned top-left.
                        ' For example, 120° is drawn at 300°.
                        dis.AggiungiTesto(pi, String.Format("{0:n3}", gp_qinizi(i) / 100), a + Math.PI, rr, "", Color.Black)
                        If gp_tipcar(i) = 1 Then
                            dis.AggiungiTesto(pf, String.Format("{0:n3}", gp_qfinal(i) / 100), a + Math.PI, rr, "", Color.Black)
                        End If
                    End If
                End If

            End If
        Next

    End Sub

End Module
