' Replaces the painting part of the framework's drawing control (OmniaIS.CtrMiniCad): own code written
' from its callers. Plain stand-in: paints the elements of a CadDisegno with a world-to-pixel transform
' (y up); hatches are a fill in the element colour with a simple generated tile, line widths and fonts
' are approximate. Also measures the distance of a point from an element (for searches and selection).

Imports System.Drawing.Drawing2D

Namespace OmniaIS

    ''' <summary>Disegna un CadDisegno su un Graphics con una vista data (zoom e centro reale).</summary>
    Friend Class CadPittore
        Private ReadOnly m_dis As CadDisegno
        Private ReadOnly m_zoom As Double
        Private ReadOnly m_cx As Double
        Private ReadOnly m_cy As Double
        Private ReadOnly m_w As Integer
        Private ReadOnly m_h As Integer
        Private ReadOnly m_dpi As Double

        Private Const LimiteCoord As Double = 1000000.0

        Friend Sub New(dis As CadDisegno, zoom As Double, cx As Double, cy As Double, w As Integer, h As Integer, dpi As Double)
            m_dis = dis
            m_zoom = zoom
            m_cx = cx
            m_cy = cy
            m_w = w
            m_h = h
            m_dpi = dpi
        End Sub

#Region "Trasformazioni"
        Friend Function Form(x As Double, y As Double) As PointF
            Dim px As Double = m_w / 2.0 + (x - m_cx) * m_zoom
            Dim py As Double = m_h / 2.0 - (y - m_cy) * m_zoom
            Return New PointF(CSng(Limita(px)), CSng(Limita(py)))
        End Function

        Friend Function Form(p As G2dPunto) As PointF
            Return Form(p.x, p.y)
        End Function

        Private Shared Function Limita(v As Double) As Double
            If Double.IsNaN(v) Then Return 0
            Return Math.Max(-LimiteCoord, Math.Min(LimiteCoord, v))
        End Function

        Friend Function Reale(px As Double, py As Double) As G2dPunto
            Return New G2dPunto(m_cx + (px - m_w / 2.0) / m_zoom, m_cy - (py - m_h / 2.0) / m_zoom)
        End Function

        ''' <summary>Pixel di una lunghezza in mm del foglio (scala del disegno).</summary>
        Private Function PixelDaMm(mm As Double) As Double
            Return mm / m_dis.Scala * m_zoom
        End Function

        Private Shared Function Tra(v As Double, a As Double, b As Double) As Single
            If Double.IsNaN(v) Then Return CSng(a)
            Return CSng(Math.Max(a, Math.Min(b, v)))
        End Function
#End Region

#Region "Disegno"
        ''' <summary>Disegna sfondo, elementi dei livelli visibili e gli elementi selezionati evidenziati.</summary>
        Friend Sub Disegna(g As Graphics, sfondo As Color, selezione As List(Of CadPrimitiva))
            g.Clear(sfondo)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            m_dis.InvalidaBlocchi()
            For Each l As CadLivello In m_dis.Livelli.Lista
                If Not l.Visibile Then Continue For
                For Each pr As CadPrimitiva In m_dis.PrimitiveLivello(l)
                    DisegnaPrimitiva(g, pr, Nothing)
                Next
            Next
            If selezione IsNot Nothing Then
                For Each el As CadPrimitiva In selezione
                    Using pen As New Pen(Color.FromArgb(200, 255, 128, 0), 2.0F)
                        pen.DashStyle = DashStyle.Dash
                        If el.Tipo = CadTipoPrimitiva.Blocco Then
                            For Each pr As CadPrimitiva In el.PrimitiveBlocco(m_dis.Stili)
                                DisegnaPrimitiva(g, pr, pen)
                            Next
                        Else
                            DisegnaPrimitiva(g, el, pen)
                        End If
                    End Using
                Next
            End If
        End Sub

        Private Function PennaDi(pr As CadPrimitiva) As Pen
            Dim sp As Double = 0.25
            Dim tratt As Double() = Nothing
            If pr.Tratto IsNot Nothing Then
                sp = pr.Tratto.Tratto.Spessore
                tratt = pr.Tratto.Tratto.Tratteggio
            End If
            ' spessore in mm dello schermo, tra 1 e 3 pixel
            Dim pen As New Pen(pr.ColoreEffettivo, Tra(sp * m_dpi / 25.4, 1, 3))
            If tratt IsNot Nothing AndAlso tratt.Length > 0 Then pen.DashStyle = DashStyle.Dash
            Return pen
        End Function

        Private Sub DisegnaPrimitiva(g As Graphics, pr As CadPrimitiva, evid As Pen)
            If pr.Punti Is Nothing OrElse pr.Punti.Length = 0 Then Exit Sub
            Try
                Dim pen As Pen = If(evid, PennaDi(pr))
                Try
                    Select Case pr.Tipo
                        Case CadTipoPrimitiva.Segmento
                            g.DrawLine(pen, Form(pr.Punti(0)), Form(pr.Punti(1)))
                        Case CadTipoPrimitiva.Polilinea
                            If pr.Punti.Length >= 2 Then g.DrawLines(pen, PuntiForm(pr.Punti))
                        Case CadTipoPrimitiva.Poligono
                            DisegnaPoligono(g, pr, pen, evid Is Nothing)
                        Case CadTipoPrimitiva.Cerchio
                            DisegnaCerchio(g, pr, pen, evid Is Nothing)
                        Case CadTipoPrimitiva.Arco
                            DisegnaArco(g, pr, pen)
                        Case CadTipoPrimitiva.Testo
                            If evid Is Nothing Then
                                Dim h As Double = If(pr.StileTesto IsNot Nothing, pr.StileTesto.Testo.Altezza, 2.5)
                                DisegnaTesto(g, pr.Testo, pr.Punti(0), pr.Angolo, pr.Allin, PixelDaMm(h), pr.ColoreEffettivo, pr.StileTesto)
                            End If
                        Case CadTipoPrimitiva.Vettore
                            DisegnaVettore(g, pr, pen, evid Is Nothing)
                        Case CadTipoPrimitiva.Quota
                            DisegnaQuota(g, pr, pen, evid Is Nothing)
                        Case CadTipoPrimitiva.ScalaGraduata
                            DisegnaScala(g, pr, pen, evid Is Nothing)
                    End Select
                Finally
                    If evid Is Nothing Then pen.Dispose()
                End Try
            Catch ex As Exception
                ' un elemento con dati non disegnabili non deve impedire il disegno degli altri
            End Try
        End Sub

        Private Function PuntiForm(v As G2dPunto()) As PointF()
            Dim r(v.Length - 1) As PointF
            For i As Integer = 0 To v.Length - 1
                r(i) = Form(v(i))
            Next
            Return r
        End Function

        ''' <summary>Pennello del riempimento di un retino, o Nothing se il retino non riempie.</summary>
        Private Function PennelloDi(pr As CadPrimitiva, limiti As RectangleF) As Brush
            If Not pr.Riempito Then Return Nothing
            Dim t As CadDatiTinta = pr.Retino.Riempimento
            Dim col As Color = If(t.Colore.IsEmpty, pr.ColoreEffettivo, t.Colore)
            Select Case t.Tipo
                Case CadDatiTinta.TipoRetino.RetinoSfumaturaLineare
                    If limiti.Width < 1 OrElse limiti.Height < 1 Then Return New SolidBrush(t.GradLinColore0)
                    ' angolo reale antiorario -> angolo di schermo orario
                    Return New LinearGradientBrush(limiti, t.GradLinColore0, t.GradLinColore1, CSng(-t.GradLinAngolo))
                Case CadDatiTinta.TipoRetino.Singolo, CadDatiTinta.TipoRetino.candeggiato
                    Return New SolidBrush(If(t.Tipo = CadDatiTinta.TipoRetino.candeggiato AndAlso Not t.MotivoColore.IsEmpty, t.MotivoColore, col))
                Case Else
                    Return New SolidBrush(col)
            End Select
        End Function

        ''' <summary>Sovrappone al riempimento la piastrella (motivo) del retino, se ne ha una.</summary>
        Private Sub SovrapponiMotivo(g As Graphics, pr As CadPrimitiva, fill As Action(Of Brush))
            If Not pr.Riempito Then Exit Sub
            Dim t As CadDatiTinta = pr.Retino.Riempimento
            Dim img As Bitmap = Nothing
            If t.Tipo = CadDatiTinta.TipoRetino.Singolo Then
                img = Risorse.Piastrella(t.Piastrella)
            ElseIf t.Tipo = CadDatiTinta.TipoRetino.candeggiato Then
                img = Risorse.Piastrella(CType(CInt(t.MotivoStile) + 1, Risorse.NomeImmagine))
            End If
            If img Is Nothing Then Exit Sub
            Using tb As New TextureBrush(img, WrapMode.Tile)
                fill(tb)
            End Using
        End Sub

        Private Sub DisegnaPoligono(g As Graphics, pr As CadPrimitiva, pen As Pen, riempi As Boolean)
            If pr.Punti.Length < 2 Then Exit Sub
            Dim pts As PointF() = PuntiForm(pr.Punti)
            If riempi AndAlso pts.Length >= 3 Then
                Using gp As New GraphicsPath
                    gp.AddPolygon(pts)
                    Dim br As Brush = PennelloDi(pr, gp.GetBounds())
                    If br IsNot Nothing Then
                        Using br
                            g.FillPath(br, gp)
                        End Using
                        SovrapponiMotivo(g, pr, Sub(b) g.FillPath(b, gp))
                    End If
                End Using
            End If
            g.DrawPolygon(pen, pts)
        End Sub

        Private Sub DisegnaCerchio(g As Graphics, pr As CadPrimitiva, pen As Pen, riempi As Boolean)
            Dim c As PointF = Form(pr.Punti(0))
            Dim r As Single = Tra(pr.Raggio * m_zoom, 0.5, LimiteCoord)
            Dim rect As New RectangleF(c.X - r, c.Y - r, 2 * r, 2 * r)
            If riempi Then
                Dim br As Brush = PennelloDi(pr, rect)
                If br IsNot Nothing Then
                    Using br
                        g.FillEllipse(br, rect)
                    End Using
                    SovrapponiMotivo(g, pr, Sub(b) g.FillEllipse(b, rect))
                End If
            End If
            g.DrawEllipse(pen, rect)
        End Sub

        Private Sub DisegnaArco(g As Graphics, pr As CadPrimitiva, pen As Pen)
            Dim c As G2dPunto, r, a0, da As Double
            If Not pr.ParametriArco(c, r, a0, da) Then
                g.DrawLines(pen, PuntiForm(pr.Punti))
                Exit Sub
            End If
            ' spezzata fine: evita i limiti di DrawArc con raggi molto grandi
            Dim n As Integer = CInt(Tra(da * r * m_zoom / 4, 8, 720))
            Dim pts(n) As PointF
            For k As Integer = 0 To n
                Dim a As Double = a0 + da * k / n
                pts(k) = Form(c.x + r * Math.Cos(a), c.y + r * Math.Sin(a))
            Next
            g.DrawLines(pen, pts)
        End Sub

        ''' <summary>Testo nel punto p, ruotato di angolo (radianti, antiorario), allineato secondo al.</summary>
        Private Sub DisegnaTesto(g As Graphics, testo As String, p As G2dPunto, angolo As Double, al As G2d.Allineamento, altezzaPx As Double, col As Color, st As CadStileTesto)
            If String.IsNullOrEmpty(testo) Then Exit Sub
            Dim hpx As Single = Tra(altezzaPx, 7, 72)
            Dim nomeFont As String = If(st IsNot Nothing, st.NomeFont, "Arial")
            Using f As New Font(nomeFont, hpx, GraphicsUnit.Pixel)
                Dim sz As SizeF = g.MeasureString(testo, f)
                Dim ox As Single = 0, oy As Single = 0
                Select Case al.Orizzontale
                    Case G2d.AllinOriz.Centro : ox = -sz.Width / 2
                    Case G2d.AllinOriz.Sinistra : ox = -sz.Width
                End Select
                Select Case al.Verticale
                    Case G2d.AllinVert.Centro : oy = -sz.Height / 2
                    Case G2d.AllinVert.Basso : oy = -sz.Height
                End Select
                Dim pf As PointF = Form(p)
                Dim stato As GraphicsState = g.Save()
                g.TranslateTransform(pf.X, pf.Y)
                If angolo <> 0 Then g.RotateTransform(CSng(-angolo * 180 / Math.PI))
                Dim rect As New RectangleF(ox, oy, sz.Width, sz.Height)
                If st IsNot Nothing AndAlso st.UsaSfondo Then
                    Dim cs As Color = If(st.RiempimentoSfondo.Colore.IsEmpty, Color.White, st.RiempimentoSfondo.Colore)
                    Using br As New SolidBrush(cs)
                        g.FillRectangle(br, rect)
                    End Using
                End If
                If st IsNot Nothing AndAlso st.UsaBordo Then
                    Dim cb As Color = If(st.RiempimentoBordo.Colore.IsEmpty, col, st.RiempimentoBordo.Colore)
                    Using pb As New Pen(cb)
                        g.DrawRectangle(pb, rect.X, rect.Y, rect.Width, rect.Height)
                    End Using
                End If
                Using br As New SolidBrush(col)
                    g.DrawString(testo, f, br, ox, oy)
                End Using
                g.Restore(stato)
            End Using
        End Sub

        Private Sub DisegnaVettore(g As Graphics, pr As CadPrimitiva, pen As Pen, completo As Boolean)
            Dim a As PointF = Form(pr.Punti(0))
            Dim b As PointF = Form(pr.Punti(1))
            g.DrawLine(pen, a, b)
            If Not completo Then Exit Sub
            Dim sv As CadStileVettore = pr.StileVettore
            Dim dimPunta As Double = If(sv IsNot Nothing, sv.DimensioniPuntaFreccia, 2.5)
            Dim assoluto As Boolean = sv IsNot Nothing AndAlso sv.DimensioniStile = Cad.DimensioniStile.Assoluto
            Dim lp As Single = Tra(If(assoluto, dimPunta * m_zoom, PixelDaMm(dimPunta)), 5, 25)
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
            Dim l As Double = Math.Sqrt(dx * dx + dy * dy)
            If l > 0.5 Then
                dx /= l : dy /= l
                lp = CSng(Math.Min(lp, l))
                Dim q1 As New PointF(CSng(b.X - lp * dx - lp * 0.35 * dy), CSng(b.Y - lp * dy + lp * 0.35 * dx))
                Dim q2 As New PointF(CSng(b.X - lp * dx + lp * 0.35 * dy), CSng(b.Y - lp * dy - lp * 0.35 * dx))
                Using br As New SolidBrush(pr.ColoreEffettivo)
                    g.FillPolygon(br, New PointF() {b, q1, q2})
                End Using
            End If
            If pr.Testo <> "" Then
                Dim hm As Double = If(sv IsNot Nothing, sv.Testo.Altezza, 2.5)
                Dim hpx As Double = If(assoluto, hm * m_zoom, PixelDaMm(hm))
                Dim pm As New G2dPunto((pr.Punti(0).x + pr.Punti(1).x) / 2, (pr.Punti(0).y + pr.Punti(1).y) / 2)
                DisegnaTesto(g, pr.Testo, pm, 0, pr.Allin, hpx, pr.ColoreEffettivo, Nothing)
            End If
        End Sub

        ''' <summary>Estremi della linea di quota (passante per il terzo punto) secondo il tipo.</summary>
        Friend Shared Sub LineaQuota(pr As CadPrimitiva, ByRef q1 As G2dPunto, ByRef q2 As G2dPunto)
            Dim p1 As G2dPunto = pr.Punti(0), p2 As G2dPunto = pr.Punti(1), p3 As G2dPunto = pr.Punti(2)
            Select Case pr.TipoQ
                Case Cad.TipoQuota.HV
                    q1 = New G2dPunto(p1.x, p3.y)
                    q2 = New G2dPunto(p2.x, p3.y)
                Case Cad.TipoQuota.VH, Cad.TipoQuota.Verticale
                    q1 = New G2dPunto(p3.x, p1.y)
                    q2 = New G2dPunto(p3.x, p2.y)
                Case Else
                    Dim dx As Double = p2.x - p1.x, dy As Double = p2.y - p1.y
                    Dim l As Double = Math.Sqrt(dx * dx + dy * dy)
                    If l <= 0 Then
                        q1 = p1 : q2 = p2
                        Exit Sub
                    End If
                    ' spostamento lungo la normale fino alla retta per p3
                    Dim nx As Double = -dy / l, ny As Double = dx / l
                    Dim d As Double = (p3.x - p1.x) * nx + (p3.y - p1.y) * ny
                    q1 = New G2dPunto(p1.x + d * nx, p1.y + d * ny)
                    q2 = New G2dPunto(p2.x + d * nx, p2.y + d * ny)
            End Select
        End Sub

        Private Sub DisegnaQuota(g As Graphics, pr As CadPrimitiva, pen As Pen, completo As Boolean)
            Dim q1, q2 As G2dPunto
            LineaQuota(pr, q1, q2)
            Dim a As PointF = Form(q1), b As PointF = Form(q2)
            g.DrawLine(pen, a, b)
            If Not completo Then Exit Sub
            Using pl As New Pen(pr.ColoreEffettivo, 1.0F)
                g.DrawLine(pl, Form(pr.Punti(0)), a)
                g.DrawLine(pl, Form(pr.Punti(1)), b)
                ' tacche inclinate agli estremi
                Dim sq As CadStileQuota = pr.StileQuota
                If sq Is Nothing OrElse sq.StilePuntaFreccia <> Cad.TipoPuntaFreccia.nessuna Then
                    Const t As Single = 4
                    g.DrawLine(pl, a.X - t, a.Y + t, a.X + t, a.Y - t)
                    g.DrawLine(pl, b.X - t, b.Y + t, b.X + t, b.Y - t)
                End If
            End Using
            If pr.Testo <> "" Then
                Dim h As Double = If(pr.StileQuota IsNot Nothing, pr.StileQuota.Testo.Altezza, 2.5)
                Dim ang As Double = Math.Atan2(q2.y - q1.y, q2.x - q1.x)
                ' testo leggibile: mai capovolto
                If ang > Math.PI / 2 + 0.000001 Then ang -= Math.PI
                If ang < -Math.PI / 2 + 0.000001 Then ang += Math.PI
                Dim pm As New G2dPunto((q1.x + q2.x) / 2, (q1.y + q2.y) / 2)
                DisegnaTesto(g, pr.Testo, pm, ang, New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso), PixelDaMm(h), pr.ColoreEffettivo, Nothing)
            End If
        End Sub

        ''' <summary>Asse graduato da p1 a p2, tacche ogni Passo della coordinata lungo l'asse, con i valori.</summary>
        Private Sub DisegnaScala(g As Graphics, pr As CadPrimitiva, pen As Pen, completo As Boolean)
            Dim p1 As G2dPunto = pr.Punti(0), p2 As G2dPunto = pr.Punti(1)
            g.DrawLine(pen, Form(p1), Form(p2))
            If Not completo OrElse pr.Passo <= 0 Then Exit Sub
            Dim dx As Double = p2.x - p1.x, dy As Double = p2.y - p1.y
            Dim l As Double = Math.Sqrt(dx * dx + dy * dy)
            If l <= 0 Then Exit Sub
            Dim orizzontale As Boolean = Math.Abs(dx) >= Math.Abs(dy)
            Dim c1 As Double = If(orizzontale, p1.x, p1.y)
            Dim c2 As Double = If(orizzontale, p2.x, p2.y)
            If c2 < c1 Then
                Dim tmp As Double = c1 : c1 = c2 : c2 = tmp
            End If
            If (c2 - c1) / pr.Passo > 1000 Then Exit Sub
            Dim ss As CadStileScalaGraduata = pr.StileScala
            Dim tacca As Single = Tra(PixelDaMm(If(ss IsNot Nothing, ss.DimensioniTacche, 1.5)), 3, 10)
            Dim dec As Integer = If(ss IsNot Nothing, Math.Max(0, Math.Min(10, ss.NumeroDecimali)), 1)
            Dim h As Double = If(ss IsNot Nothing, ss.Testo.Altezza, 2.5)
            Dim nx As Double = -dy / l, ny As Double = dx / l
            Dim inizio As Double = Math.Ceiling(c1 / pr.Passo - 0.000000001) * pr.Passo
            Using pl As New Pen(pr.ColoreEffettivo, 1.0F)
                Dim v As Double = inizio
                While v <= c2 + pr.Passo * 0.000000001
                    Dim t As Double = If(orizzontale, (v - p1.x) / dx, (v - p1.y) / dy)
                    Dim q As New G2dPunto(p1.x + t * dx, p1.y + t * dy)
                    Dim qf As PointF = Form(q)
                    ' la tacca va dalla parte opposta alla normale sinistra (sotto un asse orizzontale, a sinistra di uno verticale)
                    Dim sx As Single = CSng(-nx * tacca), sy As Single = CSng(ny * tacca)
                    If Not orizzontale Then sx = -Math.Abs(sx) : sy = 0
                    If orizzontale Then sx = 0 : sy = Math.Abs(sy)
                    g.DrawLine(pl, qf.X, qf.Y, qf.X + sx, qf.Y + sy)
                    If ss Is Nothing OrElse ss.Visibile Then
                        Dim al As G2d.Allineamento
                        Dim pt As G2dPunto
                        If orizzontale Then
                            al = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto)
                            pt = Reale(qf.X, qf.Y + tacca + 1)
                        Else
                            al = New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Centro)
                            pt = Reale(qf.X - tacca - 2, qf.Y)
                        End If
                        If pr.Angolo <> 0 Then
                            al = New G2d.Allineamento(If(orizzontale, G2d.AllinOriz.Sinistra, G2d.AllinOriz.Centro), If(orizzontale, G2d.AllinVert.Centro, G2d.AllinVert.Alto))
                        End If
                        DisegnaTesto(g, v.ToString("F" & dec), pt, pr.Angolo, al, PixelDaMm(h), pr.ColoreEffettivo, Nothing)
                    End If
                    v += pr.Passo
                End While
            End Using
        End Sub
#End Region

#Region "Distanze"
        ''' <summary>Nome del tipo di elemento, come lo restituisce CadRicercaInfo.</summary>
        Friend Shared Function NomeTipo(pr As CadPrimitiva) As String
            If pr.Proprietario IsNot Nothing Then Return "Blocco"
            Select Case pr.Tipo
                Case CadTipoPrimitiva.Segmento : Return "Segmento"
                Case CadTipoPrimitiva.Poligono : Return "Poligono"
                Case CadTipoPrimitiva.Polilinea : Return "Polilinea"
                Case CadTipoPrimitiva.Cerchio : Return "Cerchio"
                Case CadTipoPrimitiva.Arco : Return "Arco"
                Case CadTipoPrimitiva.Testo : Return "Testo"
                Case CadTipoPrimitiva.Vettore : Return "Vettore"
                Case CadTipoPrimitiva.Quota : Return "Quota"
                Case CadTipoPrimitiva.ScalaGraduata : Return "ScalaGraduata"
                Case Else : Return "Blocco"
            End Select
        End Function

        Private Shared Function DistSeg(p As G2dPunto, a As G2dPunto, b As G2dPunto) As Double
            Dim dx As Double = b.x - a.x, dy As Double = b.y - a.y
            Dim l2 As Double = dx * dx + dy * dy
            Dim t As Double = 0
            If l2 > 0 Then t = Math.Max(0, Math.Min(1, ((p.x - a.x) * dx + (p.y - a.y) * dy) / l2))
            Dim qx As Double = a.x + t * dx - p.x, qy As Double = a.y + t * dy - p.y
            Return Math.Sqrt(qx * qx + qy * qy)
        End Function

        Private Shared Function Dentro(p As G2dPunto, v As G2dPunto()) As Boolean
            Dim c As Boolean = False
            Dim j As Integer = v.Length - 1
            For i As Integer = 0 To v.Length - 1
                If (v(i).y > p.y) <> (v(j).y > p.y) Then
                    Dim x As Double = (v(j).x - v(i).x) * (p.y - v(i).y) / (v(j).y - v(i).y) + v(i).x
                    If p.x < x Then c = Not c
                End If
                j = i
            Next
            Return c
        End Function

        ''' <summary>Distanza reale del punto dall'elemento (0 dentro un poligono riempito o un cerchio).</summary>
        Friend Function Distanza(pr As CadPrimitiva, p As G2dPunto) As Double
            Dim v As G2dPunto() = pr.Punti
            If v Is Nothing OrElse v.Length = 0 Then Return Double.MaxValue
            Select Case pr.Tipo
                Case CadTipoPrimitiva.Segmento, CadTipoPrimitiva.Vettore, CadTipoPrimitiva.ScalaGraduata
                    Return DistSeg(p, v(0), v(1))
                Case CadTipoPrimitiva.Polilinea, CadTipoPrimitiva.Poligono
                    If v.Length = 1 Then Return DistSeg(p, v(0), v(0))
                    If pr.Tipo = CadTipoPrimitiva.Poligono AndAlso pr.Riempito AndAlso v.Length >= 3 AndAlso Dentro(p, v) Then Return 0
                    Dim d As Double = Double.MaxValue
                    For i As Integer = 0 To v.Length - 2
                        d = Math.Min(d, DistSeg(p, v(i), v(i + 1)))
                    Next
                    If pr.Tipo = CadTipoPrimitiva.Poligono Then d = Math.Min(d, DistSeg(p, v(v.Length - 1), v(0)))
                    Return d
                Case CadTipoPrimitiva.Cerchio
                    Dim dc As Double = Math.Sqrt((p.x - v(0).x) ^ 2 + (p.y - v(0).y) ^ 2)
                    If dc <= pr.Raggio Then Return 0
                    Return dc - pr.Raggio
                Case CadTipoPrimitiva.Arco
                    Dim c As G2dPunto, r, a0, da As Double
                    If Not pr.ParametriArco(c, r, a0, da) Then Return Math.Min(DistSeg(p, v(0), v(1)), DistSeg(p, v(1), v(2)))
                    Dim a As Double = Math.Atan2(p.y - c.y, p.x - c.x) - a0
                    While a < 0
                        a += 2 * Math.PI
                    End While
                    While a >= 2 * Math.PI
                        a -= 2 * Math.PI
                    End While
                    If a <= da Then Return Math.Abs(Math.Sqrt((p.x - c.x) ^ 2 + (p.y - c.y) ^ 2) - r)
                    Return Math.Min(DistSeg(p, v(0), v(0)), DistSeg(p, v(2), v(2)))
                Case CadTipoPrimitiva.Quota
                    Dim q1, q2 As G2dPunto
                    LineaQuota(pr, q1, q2)
                    Return DistSeg(p, q1, q2)
                Case Else
                    Return DistSeg(p, v(0), v(0))
            End Select
        End Function
#End Region

    End Class

End Namespace
