' Replaces the framework's DXF export and import (Cad.OpzEsportaDxf with ICadDxfDisegno, and
' OmniaIS.DXFLettoreGeometria): own code written from its callers. Export writes a real ASCII DXF
' (R12 style: LINE, POLYLINE/VERTEX, CIRCLE, ARC, TEXT and, when hatches are exported, SOLID fills) of the
' visible layers of a drawing; import reads closed and open polylines (LWPOLYLINE, POLYLINE/VERTEX and
' chains of LINE) into lists of polygons and polylines.

Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace OmniaIS

    Partial Public Class Cad
        ''' <summary>
        ''' Scrive nel file un DXF ASCII (R12) con gli elementi dei livelli visibili del disegno, ognuno sul suo
        ''' livello. I blocchi sono esportati con il loro Esporta (per difetto: scomposti nelle loro primitive).
        ''' </summary>
        Friend Shared Sub ScriviDxf(ByVal dis As ICadDisegno, ByVal nomefile As String, ByVal opz As Cad.OpzEsportaDxf)
            Dim m As CadDisegno = CadDisegno.Modello(dis)
            If opz Is Nothing Then opz = New OpzEsportaDxf
            Dim w As New CadScrittoreDxf(opz, If(m IsNot Nothing, m.Scala, 1.0))
            If m IsNot Nothing Then
                For Each l As CadLivello In m.Livelli.Lista
                    If Not l.Visibile Then Continue For
                    w.Livello = l.Nome
                    For Each el As CadPrimitiva In l.Elementi
                        If el.Tipo = CadTipoPrimitiva.Blocco Then
                            If el.Blocco Is Nothing Then Continue For
                            w.Retino = el.Retino
                            w.Tratto = el.Tratto
                            Dim bl As CadElementoBloc = TryCast(el.Blocco, CadElementoBloc)
                            If bl IsNot Nothing Then
                                Dim r As CadStileRetino = m.Stili.Retino(bl.StilePredefinito(CadStile.TipologiaStile.Tx))
                                If r IsNot Nothing Then w.Retino = r
                            End If
                            w.StileTesto = el.StileTesto
                            el.Blocco.Esporta(w, opz, Nothing, m.Stili)
                        Else
                            w.Primitiva(el)
                        End If
                    Next
                Next
            End If
            w.Salva(nomefile)
        End Sub
    End Class

    ''' <summary>Scrittore DXF: riceve primitive (anche dai blocchi, come ICadDxfDisegno) e le scrive.</summary>
    Friend Class CadScrittoreDxf
        Implements ICadDxfDisegno

        Private ReadOnly m_opz As Cad.OpzEsportaDxf
        Private ReadOnly m_scala As Double
        Private ReadOnly m_ent As New StringBuilder
        Private ReadOnly m_livelli As New List(Of String)
        Private m_livello As String = "0"
        Private m_xmin As Double = Double.MaxValue, m_ymin As Double = Double.MaxValue
        Private m_xmax As Double = Double.MinValue, m_ymax As Double = Double.MinValue

        ' stili in uso per le primitive ricevute da un blocco
        Friend Retino As CadStileRetino
        Friend Tratto As CadStileTratto
        Friend StileTesto As CadStileTesto

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Friend Sub New(opz As Cad.OpzEsportaDxf, scala As Double)
            m_opz = opz
            m_scala = If(scala > 0, scala, 1.0)
            m_livelli.Add("0")
        End Sub

        ''' <summary>Livello delle entità che seguono (nome reso valido per il DXF).</summary>
        Friend Property Livello As String
            Get
                Return m_livello
            End Get
            Set(value As String)
                m_livello = NomeLivello(value)
                If Not m_livelli.Contains(m_livello) Then m_livelli.Add(m_livello)
            End Set
        End Property

        Private Shared Function NomeLivello(n As String) As String
            If String.IsNullOrEmpty(n) Then Return "0"
            Dim sb As New StringBuilder
            For Each c As Char In n.ToUpperInvariant()
                If (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "0"c AndAlso c <= "9"c) OrElse c = "_"c OrElse c = "-"c OrElse c = "$"c Then
                    sb.Append(c)
                Else
                    sb.Append("_"c)
                End If
            Next
            Return sb.ToString()
        End Function

#Region "Scrittura di base"
        Private Sub Cod(codice As Integer, valore As String)
            m_ent.Append(codice.ToString(Inv)).Append(vbCrLf).Append(valore).Append(vbCrLf)
        End Sub

        Private Sub Cod(codice As Integer, valore As Double)
            Cod(codice, Num(valore))
        End Sub

        Private Shared Function Num(v As Double) As String
            If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then v = 0
            Return v.ToString("0.0#########", Inv)
        End Function

        Private Sub Estendi(x As Double, y As Double)
            If Double.IsNaN(x) OrElse Double.IsNaN(y) OrElse Double.IsInfinity(x) OrElse Double.IsInfinity(y) Then Exit Sub
            m_xmin = Math.Min(m_xmin, x) : m_xmax = Math.Max(m_xmax, x)
            m_ymin = Math.Min(m_ymin, y) : m_ymax = Math.Max(m_ymax, y)
        End Sub

        Private Sub Inizio(tipo As String, col As Color)
            Cod(0, tipo)
            Cod(8, m_livello)
            Cod(62, ColoreAci(col).ToString(Inv))
        End Sub

        Private Sub Punto(cx As Integer, p As G2dPunto)
            Cod(cx, p.x)
            Cod(cx + 10, p.y)
            Cod(cx + 20, 0.0)
            Estendi(p.x, p.y)
        End Sub

        ''' <summary>Colore AutoCAD (ACI) più vicino fra i colori base; 7 (bianco/nero) per il nero e i colori vuoti.</summary>
        Friend Shared Function ColoreAci(c As Color) As Integer
            If c.IsEmpty Then Return 7
            Dim tab As Color() = {Color.FromArgb(255, 0, 0), Color.FromArgb(255, 255, 0), Color.FromArgb(0, 255, 0),
                                  Color.FromArgb(0, 255, 255), Color.FromArgb(0, 0, 255), Color.FromArgb(255, 0, 255),
                                  Color.FromArgb(0, 0, 0), Color.FromArgb(128, 128, 128), Color.FromArgb(192, 192, 192)}
            Dim aci As Integer() = {1, 2, 3, 4, 5, 6, 7, 8, 9}
            Dim best As Integer = 7, dmin As Double = Double.MaxValue
            For i As Integer = 0 To tab.Length - 1
                Dim d As Double = (CInt(c.R) - tab(i).R) ^ 2 + (CInt(c.G) - tab(i).G) ^ 2 + (CInt(c.B) - tab(i).B) ^ 2
                If d < dmin Then dmin = d : best = aci(i)
            Next
            Return best
        End Function
#End Region

#Region "Entità"
        Private Sub Linea(a As G2dPunto, b As G2dPunto, col As Color)
            Inizio("LINE", col)
            Punto(10, a)
            Punto(11, b)
        End Sub

        Private Sub Polilinea(v As G2dPunto(), chiusa As Boolean, col As Color)
            If v Is Nothing OrElse v.Length = 0 Then Exit Sub
            Inizio("POLYLINE", col)
            Cod(66, "1")
            Cod(10, 0.0) : Cod(20, 0.0) : Cod(30, 0.0)
            Cod(70, If(chiusa, "1", "0"))
            For Each p As G2dPunto In v
                Cod(0, "VERTEX")
                Cod(8, m_livello)
                Punto(10, p)
            Next
            Cod(0, "SEQEND")
            Cod(8, m_livello)
        End Sub

        Private Sub Cerchio(c As G2dPunto, r As Double, col As Color)
            Inizio("CIRCLE", col)
            Punto(10, c)
            Cod(40, r)
            Estendi(c.x - r, c.y - r)
            Estendi(c.x + r, c.y + r)
        End Sub

        Private Sub Arco(c As G2dPunto, r As Double, a0 As Double, da As Double, col As Color)
            Inizio("ARC", col)
            Punto(10, c)
            Cod(40, r)
            Cod(50, a0 * 180 / Math.PI)
            Cod(51, (a0 + da) * 180 / Math.PI)
        End Sub

        ''' <summary>Testo (una entità TEXT per riga), altezza in unità di disegno, angolo in radianti.</summary>
        Private Sub Testo(p As G2dPunto, s As String, h As Double, angolo As Double, al As G2d.Allineamento, col As Color)
            If String.IsNullOrEmpty(s) Then Exit Sub
            If h <= 0 Then h = 1
            Dim righe As String() = s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(New Char() {ChrW(10)})
            Dim ha As Integer = 0, va As Integer = 0
            Select Case al.Orizzontale
                Case G2d.AllinOriz.Centro : ha = 1
                Case G2d.AllinOriz.Sinistra : ha = 2
            End Select
            Select Case al.Verticale
                Case G2d.AllinVert.Alto : va = 3
                Case G2d.AllinVert.Centro : va = 2
                Case G2d.AllinVert.Basso : va = 1
            End Select
            For i As Integer = 0 To righe.Length - 1
                ' righe successive più in basso, lungo la direzione del testo ruotato
                Dim d As Double = i * 1.5 * h
                Dim q As New G2dPunto(p.x + d * Math.Sin(angolo), p.y - d * Math.Cos(angolo))
                Inizio("TEXT", col)
                Punto(10, q)
                Cod(40, h)
                Cod(1, righe(i))
                If angolo <> 0 Then Cod(50, angolo * 180 / Math.PI)
                If ha <> 0 Then Cod(72, ha.ToString(Inv))
                If ha <> 0 OrElse va <> 0 Then Punto(11, q)
                If va <> 0 Then Cod(73, va.ToString(Inv))
            Next
        End Sub

        ''' <summary>Riempimento pieno di un poligono, come triangoli SOLID (triangolazione a orecchie).</summary>
        Private Sub Riempimento(v As G2dPunto(), col As Color)
            For Each t As G2dPunto() In Triangola(v)
                Inizio("SOLID", col)
                Punto(10, t(0))
                Punto(11, t(1))
                Punto(12, t(2))
                Punto(13, t(2))
            Next
        End Sub

        Private Shared Function Triangola(v As G2dPunto()) As List(Of G2dPunto())
            Dim ris As New List(Of G2dPunto())
            Dim idx As New List(Of Integer)
            For i As Integer = 0 To v.Length - 1
                idx.Add(i)
            Next
            If idx.Count < 3 Then Return ris
            ' orientamento
            Dim area As Double = 0
            For i As Integer = 0 To v.Length - 1
                Dim j As Integer = (i + 1) Mod v.Length
                area += v(i).x * v(j).y - v(j).x * v(i).y
            Next
            Dim segno As Double = If(area >= 0, 1.0, -1.0)
            Dim giri As Integer = 0
            While idx.Count > 3 AndAlso giri < 10 * v.Length
                Dim tagliato As Boolean = False
                For k As Integer = 0 To idx.Count - 1
                    Dim a As G2dPunto = v(idx((k + idx.Count - 1) Mod idx.Count))
                    Dim b As G2dPunto = v(idx(k))
                    Dim c As G2dPunto = v(idx((k + 1) Mod idx.Count))
                    Dim cr As Double = ((b.x - a.x) * (c.y - a.y) - (b.y - a.y) * (c.x - a.x)) * segno
                    If cr <= 0 Then Continue For
                    Dim vuoto As Boolean = True
                    For Each m As Integer In idx
                        Dim q As G2dPunto = v(m)
                        If (q.x = a.x AndAlso q.y = a.y) OrElse (q.x = b.x AndAlso q.y = b.y) OrElse (q.x = c.x AndAlso q.y = c.y) Then Continue For
                        If DentroTriangolo(q, a, b, c, segno) Then vuoto = False : Exit For
                    Next
                    If vuoto Then
                        ris.Add(New G2dPunto() {a, b, c})
                        idx.RemoveAt(k)
                        tagliato = True
                        Exit For
                    End If
                Next
                If Not tagliato Then Exit While
                giri += 1
            End While
            If idx.Count = 3 Then ris.Add(New G2dPunto() {v(idx(0)), v(idx(1)), v(idx(2))})
            Return ris
        End Function

        Private Shared Function DentroTriangolo(p As G2dPunto, a As G2dPunto, b As G2dPunto, c As G2dPunto, segno As Double) As Boolean
            Dim d1 As Double = ((b.x - a.x) * (p.y - a.y) - (b.y - a.y) * (p.x - a.x)) * segno
            Dim d2 As Double = ((c.x - b.x) * (p.y - b.y) - (c.y - b.y) * (p.x - b.x)) * segno
            Dim d3 As Double = ((a.x - c.x) * (p.y - c.y) - (a.y - c.y) * (p.x - c.x)) * segno
            Return d1 >= 0 AndAlso d2 >= 0 AndAlso d3 >= 0
        End Function
#End Region

#Region "Primitive del disegno"
        Private Function Mm(v As Double) As Double
            Return v / m_scala
        End Function

        Private Function ColoreRiempimento(pr As CadPrimitiva) As Color
            Dim t As CadDatiTinta = pr.Retino.Riempimento
            If t.Tipo = CadDatiTinta.TipoRetino.RetinoSfumaturaLineare Then Return t.GradLinColore1
            Return If(t.Colore.IsEmpty, pr.ColoreEffettivo, t.Colore)
        End Function

        ''' <summary>Scrive una primitiva del disegno.</summary>
        Friend Sub Primitiva(pr As CadPrimitiva)
            If pr.Punti Is Nothing OrElse pr.Punti.Length = 0 Then Exit Sub
            Dim col As Color = pr.ColoreEffettivo
            Dim v As G2dPunto() = pr.Punti
            Select Case pr.Tipo
                Case CadTipoPrimitiva.Segmento
                    Linea(v(0), v(1), col)
                Case CadTipoPrimitiva.Polilinea
                    Polilinea(v, False, col)
                Case CadTipoPrimitiva.Poligono
                    If m_opz.EsportaRetini AndAlso pr.Riempito Then Riempimento(v, ColoreRiempimento(pr))
                    Polilinea(v, True, col)
                Case CadTipoPrimitiva.Cerchio
                    Cerchio(v(0), pr.Raggio, col)
                Case CadTipoPrimitiva.Arco
                    Dim c As G2dPunto, r, a0, da As Double
                    If pr.ParametriArco(c, r, a0, da) Then
                        Arco(c, r, a0, da, col)
                        Estendi(v(0).x, v(0).y) : Estendi(v(2).x, v(2).y)
                    Else
                        Polilinea(v, False, col)
                    End If
                Case CadTipoPrimitiva.Testo
                    Dim h As Double = If(pr.StileTesto IsNot Nothing, pr.StileTesto.Testo.Altezza, 2.5)
                    Testo(v(0), pr.Testo, Mm(h), pr.Angolo, pr.Allin, col)
                Case CadTipoPrimitiva.Vettore
                    Vettore(pr, col)
                Case CadTipoPrimitiva.Quota
                    Dim q1, q2 As G2dPunto
                    CadPittore.LineaQuota(pr, q1, q2)
                    Linea(q1, q2, col)
                    Linea(v(0), q1, col)
                    Linea(v(1), q2, col)
                    If pr.Testo <> "" Then
                        Dim h As Double = If(pr.StileQuota IsNot Nothing, pr.StileQuota.Testo.Altezza, 2.5)
                        Dim ang As Double = Math.Atan2(q2.y - q1.y, q2.x - q1.x)
                        If ang > Math.PI / 2 + 0.000001 Then ang -= Math.PI
                        If ang < -Math.PI / 2 + 0.000001 Then ang += Math.PI
                        Dim pm As New G2dPunto((q1.x + q2.x) / 2, (q1.y + q2.y) / 2)
                        Testo(pm, pr.Testo, Mm(h), ang, New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso), col)
                    End If
                Case CadTipoPrimitiva.ScalaGraduata
                    Scala(pr, col)
            End Select
        End Sub

        Private Sub Vettore(pr As CadPrimitiva, col As Color)
            Dim a As G2dPunto = pr.Punti(0), b As G2dPunto = pr.Punti(1)
            Linea(a, b, col)
            Dim dx As Double = b.x - a.x, dy As Double = b.y - a.y
            Dim l As Double = Math.Sqrt(dx * dx + dy * dy)
            Dim sv As CadStileVettore = pr.StileVettore
            Dim assoluto As Boolean = sv IsNot Nothing AndAlso sv.DimensioniStile = Cad.DimensioniStile.Assoluto
            If l > 0 Then
                Dim dp As Double = If(sv IsNot Nothing, sv.DimensioniPuntaFreccia, 2.5)
                Dim lp As Double = Math.Min(l * 0.3, If(assoluto, dp, Mm(dp)))
                dx /= l : dy /= l
                Linea(b, New G2dPunto(b.x - lp * dx - lp * 0.35 * dy, b.y - lp * dy + lp * 0.35 * dx), col)
                Linea(b, New G2dPunto(b.x - lp * dx + lp * 0.35 * dy, b.y - lp * dy - lp * 0.35 * dx), col)
            End If
            If pr.Testo <> "" Then
                Dim h As Double = If(sv IsNot Nothing, sv.Testo.Altezza, 2.5)
                Testo(New G2dPunto((a.x + b.x) / 2, (a.y + b.y) / 2), pr.Testo, If(assoluto, h, Mm(h)), 0, pr.Allin, col)
            End If
        End Sub

        Private Sub Scala(pr As CadPrimitiva, col As Color)
            Dim p1 As G2dPunto = pr.Punti(0), p2 As G2dPunto = pr.Punti(1)
            Linea(p1, p2, col)
            If pr.Passo <= 0 Then Exit Sub
            Dim dx As Double = p2.x - p1.x, dy As Double = p2.y - p1.y
            Dim orizzontale As Boolean = Math.Abs(dx) >= Math.Abs(dy)
            Dim c1 As Double = If(orizzontale, p1.x, p1.y), c2 As Double = If(orizzontale, p2.x, p2.y)
            If c2 < c1 Then
                Dim t0 As Double = c1 : c1 = c2 : c2 = t0
            End If
            If (c2 - c1) / pr.Passo > 1000 OrElse (dx = 0 AndAlso dy = 0) Then Exit Sub
            Dim ss As CadStileScalaGraduata = pr.StileScala
            Dim tacca As Double = Mm(If(ss IsNot Nothing, ss.DimensioniTacche, 1.5))
            Dim h As Double = Mm(If(ss IsNot Nothing, ss.Testo.Altezza, 2.5))
            Dim dec As Integer = If(ss IsNot Nothing, Math.Max(0, Math.Min(10, ss.NumeroDecimali)), 1)
            Dim v As Double = Math.Ceiling(c1 / pr.Passo - 0.000000001) * pr.Passo
            While v <= c2 + pr.Passo * 0.000000001
                Dim t As Double = If(orizzontale, (v - p1.x) / dx, (v - p1.y) / dy)
                Dim q As New G2dPunto(p1.x + t * dx, p1.y + t * dy)
                Dim qt As G2dPunto = If(orizzontale, New G2dPunto(q.x, q.y - tacca), New G2dPunto(q.x - tacca, q.y))
                Linea(q, qt, col)
                If ss Is Nothing OrElse ss.Visibile Then
                    Dim pt As G2dPunto = If(orizzontale, New G2dPunto(q.x, q.y - tacca * 1.5), New G2dPunto(q.x - tacca * 1.5, q.y))
                    Dim al As G2d.Allineamento = If(orizzontale, New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto), New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Centro))
                    Testo(pt, v.ToString("F" & dec, CultureInfo.CurrentCulture), h, pr.Angolo, al, col)
                End If
                v += pr.Passo
            End While
        End Sub
#End Region

#Region "ICadBlocco (primitive dei blocchi)"
        Public Function AggiungiPoligono(pol As G2dPoligono, Optional info As String = "", Optional colore As Color = Nothing) As Integer Implements ICadBlocco.AggiungiPoligono
            Dim v As G2dPunto() = CadDisegno.PuntiDi(pol)
            Dim col As Color = If(colore.IsEmpty, Color.Black, colore)
            If m_opz.EsportaRetini AndAlso Retino IsNot Nothing AndAlso Retino.UsaRiempimento AndAlso Retino.Riempimento.Tipo <> CadDatiTinta.TipoRetino.RetinoVuoto Then
                Dim t As CadDatiTinta = Retino.Riempimento
                Riempimento(v, If(t.Colore.IsEmpty, col, t.Colore))
            End If
            Polilinea(v, True, col)
            Return 0
        End Function

        Public Function AggiungiSegmento(p1 As G2dPunto, p2 As G2dPunto, Optional info As String = "", Optional colore As Color = Nothing, Optional stile As Integer = -1) As Integer Implements ICadBlocco.AggiungiSegmento
            Linea(p1, p2, If(colore.IsEmpty, Color.Black, colore))
            Return 0
        End Function

        Public Function AggiungiCerchio(pc As G2dPunto, raggio As Double, Optional info As String = "", Optional colore As Color = Nothing, Optional stile As Integer = -1, Optional stileRetino As Integer = -1) As Integer Implements ICadBlocco.AggiungiCerchio
            Cerchio(pc, Math.Abs(raggio), If(colore.IsEmpty, Color.Black, colore))
            Return 0
        End Function

        Public Function AggiungiTesto(p As G2dPunto, testo As String, Optional angolo As Double = 0, Optional allin As G2d.Allineamento = Nothing, Optional info As String = "", Optional colore As Color = Nothing, Optional stile As Integer = -1) As Integer Implements ICadBlocco.AggiungiTesto
            Dim h As Double = If(StileTesto IsNot Nothing, StileTesto.Testo.Altezza, 2.5)
            Me.Testo(p, testo, Mm(h), angolo, allin, If(colore.IsEmpty, Color.Black, colore))
            Return 0
        End Function
#End Region

        ''' <summary>Scrive il file: intestazione, tabella dei livelli, entità.</summary>
        Friend Sub Salva(nomefile As String)
            Dim sb As New StringBuilder
            Dim c As Action(Of Integer, String) = Sub(k, v) sb.Append(k.ToString(Inv)).Append(vbCrLf).Append(v).Append(vbCrLf)
            If m_xmin > m_xmax Then
                m_xmin = 0 : m_ymin = 0 : m_xmax = 0 : m_ymax = 0
            End If
            c(0, "SECTION") : c(2, "HEADER")
            c(9, "$ACADVER") : c(1, "AC1009")
            c(9, "$EXTMIN") : c(10, Num(m_xmin)) : c(20, Num(m_ymin)) : c(30, Num(0))
            c(9, "$EXTMAX") : c(10, Num(m_xmax)) : c(20, Num(m_ymax)) : c(30, Num(0))
            c(0, "ENDSEC")
            c(0, "SECTION") : c(2, "TABLES")
            c(0, "TABLE") : c(2, "LTYPE") : c(70, "1")
            c(0, "LTYPE") : c(2, "CONTINUOUS") : c(70, "0") : c(3, "Solid line") : c(72, "65") : c(73, "0") : c(40, Num(0))
            c(0, "ENDTAB")
            c(0, "TABLE") : c(2, "LAYER") : c(70, m_livelli.Count.ToString(Inv))
            For Each l As String In m_livelli
                c(0, "LAYER") : c(2, l) : c(70, "0") : c(62, "7") : c(6, "CONTINUOUS")
            Next
            c(0, "ENDTAB")
            c(0, "ENDSEC")
            c(0, "SECTION") : c(2, "ENTITIES")
            sb.Append(m_ent.ToString())
            c(0, "ENDSEC")
            c(0, "EOF")
            File.WriteAllText(nomefile, sb.ToString(), New UTF8Encoding(False))
        End Sub
    End Class

    ''' <summary>
    ''' Lettore della geometria piana di un DXF: le polilinee chiuse (LWPOLYLINE, POLYLINE, catene chiuse di
    ''' LINE) vanno in Poligoni2D, quelle aperte in Polilinee2D.
    ''' </summary>
    Public Class DXFLettoreGeometria
        Private ReadOnly m_poligoni As New List(Of G2dPoligono)
        Private ReadOnly m_polilinee As New List(Of G2dPolilinea)

        Public ReadOnly Property Poligoni2D As List(Of G2dPoligono)
            Get
                Return m_poligoni
            End Get
        End Property

        Public ReadOnly Property Polilinee2D As List(Of G2dPolilinea)
            Get
                Return m_polilinee
            End Get
        End Property

        Private Structure Coppia
            Friend Codice As Integer
            Friend Valore As String
        End Structure

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Private Shared Function Dbl(s As String) As Double
            Dim v As Double
            Double.TryParse(s.Trim(), NumberStyles.Float, Inv, v)
            Return v
        End Function

        ''' <summary>Legge il file e riempie Poligoni2D e Polilinee2D; False se il file non si legge come DXF.</summary>
        Friend Function Leggi(ByVal nomefile As String) As Boolean
            m_poligoni.Clear()
            m_polilinee.Clear()
            Dim righe As String()
            Try
                righe = File.ReadAllLines(nomefile)
            Catch ex As IOException
                Return False
            Catch ex As UnauthorizedAccessException
                Return False
            End Try

            ' coppie codice / valore
            Dim cp As New List(Of Coppia)
            For i As Integer = 0 To righe.Length - 2 Step 2
                Dim k As Integer
                If Not Integer.TryParse(righe(i).Trim(), NumberStyles.Integer, Inv, k) Then Return False
                Dim c As New Coppia
                c.Codice = k
                c.Valore = righe(i + 1).Trim()
                cp.Add(c)
            Next
            If cp.Count = 0 OrElse Not cp.Exists(Function(x) x.Codice = 0 AndAlso x.Valore = "SECTION") Then Return False

            ' sezione delle entità
            Dim inizio As Integer = -1
            For i As Integer = 0 To cp.Count - 2
                If cp(i).Codice = 0 AndAlso cp(i).Valore = "SECTION" AndAlso cp(i + 1).Codice = 2 AndAlso cp(i + 1).Valore = "ENTITIES" Then
                    inizio = i + 2
                    Exit For
                End If
            Next
            If inizio < 0 Then Return False

            Dim linee As New List(Of G2dPunto())
            Dim j As Integer = inizio
            While j < cp.Count
                If cp(j).Codice <> 0 Then
                    j += 1
                    Continue While
                End If
                Dim tipo As String = cp(j).Valore
                If tipo = "ENDSEC" OrElse tipo = "EOF" Then Exit While
                ' campi dell'entità fino al prossimo codice 0
                Dim fine As Integer = j + 1
                While fine < cp.Count AndAlso cp(fine).Codice <> 0
                    fine += 1
                End While
                Select Case tipo
                    Case "LWPOLYLINE"
                        Dim chiusa As Boolean = False
                        Dim v As New List(Of G2dPunto)
                        Dim x As Double = 0, haX As Boolean = False
                        For k As Integer = j + 1 To fine - 1
                            Select Case cp(k).Codice
                                Case 70 : chiusa = (CInt(Dbl(cp(k).Valore)) And 1) = 1
                                Case 10 : x = Dbl(cp(k).Valore) : haX = True
                                Case 20
                                    If haX Then v.Add(New G2dPunto(x, Dbl(cp(k).Valore)))
                                    haX = False
                            End Select
                        Next
                        Aggiungi(v, chiusa)
                        j = fine
                    Case "POLYLINE"
                        Dim chiusa As Boolean = False
                        For k As Integer = j + 1 To fine - 1
                            If cp(k).Codice = 70 Then chiusa = (CInt(Dbl(cp(k).Valore)) And 1) = 1
                        Next
                        Dim v As New List(Of G2dPunto)
                        j = fine
                        While j < cp.Count AndAlso cp(j).Codice = 0 AndAlso cp(j).Valore = "VERTEX"
                            Dim f2 As Integer = j + 1
                            While f2 < cp.Count AndAlso cp(f2).Codice <> 0
                                f2 += 1
                            End While
                            Dim x As Double = 0, y As Double = 0, fl As Integer = 0
                            For k As Integer = j + 1 To f2 - 1
                                Select Case cp(k).Codice
                                    Case 10 : x = Dbl(cp(k).Valore)
                                    Case 20 : y = Dbl(cp(k).Valore)
                                    Case 70 : fl = CInt(Dbl(cp(k).Valore))
                                End Select
                            Next
                            ' i vertici di controllo delle spline (flag 16) non sono vertici della polilinea
                            If (fl And 16) = 0 Then v.Add(New G2dPunto(x, y))
                            j = f2
                        End While
                        If j < cp.Count AndAlso cp(j).Codice = 0 AndAlso cp(j).Valore = "SEQEND" Then j += 1
                        Aggiungi(v, chiusa)
                    Case "LINE"
                        Dim x1, y1, x2, y2 As Double
                        For k As Integer = j + 1 To fine - 1
                            Select Case cp(k).Codice
                                Case 10 : x1 = Dbl(cp(k).Valore)
                                Case 20 : y1 = Dbl(cp(k).Valore)
                                Case 11 : x2 = Dbl(cp(k).Valore)
                                Case 21 : y2 = Dbl(cp(k).Valore)
                            End Select
                        Next
                        linee.Add(New G2dPunto() {New G2dPunto(x1, y1), New G2dPunto(x2, y2)})
                        j = fine
                    Case Else
                        j = fine
                End Select
            End While

            Concatena(linee)
            Return True
        End Function

        Private Sub Aggiungi(v As List(Of G2dPunto), chiusa As Boolean)
            If v.Count < 2 Then Exit Sub
            If chiusa Then
                ' un vertice finale ripetuto uguale al primo non è un vertice in più
                If v.Count > 3 AndAlso Uguali(v(0), v(v.Count - 1)) Then v.RemoveAt(v.Count - 1)
                If v.Count < 3 Then Exit Sub
                Dim pol As New G2dPoligono
                For Each p As G2dPunto In v
                    pol.Aggiungi(p)
                Next
                m_poligoni.Add(pol)
            Else
                Dim pl As New G2dPolilinea
                For Each p As G2dPunto In v
                    pl.Aggiungi(p)
                Next
                m_polilinee.Add(pl)
            End If
        End Sub

        Private Shared Function Uguali(a As G2dPunto, b As G2dPunto) As Boolean
            Dim s As Double = Math.Max(1.0, Math.Max(Math.Abs(a.x), Math.Abs(a.y)))
            Return Math.Abs(a.x - b.x) <= 0.000000001 * s AndAlso Math.Abs(a.y - b.y) <= 0.000000001 * s
        End Function

        ''' <summary>Unisce le LINE con estremi coincidenti in catene: chiuse in Poligoni2D, aperte in Polilinee2D.</summary>
        Private Sub Concatena(linee As List(Of G2dPunto()))
            Dim usata(linee.Count - 1) As Boolean
            For i As Integer = 0 To linee.Count - 1
                If usata(i) Then Continue For
                usata(i) = True
                Dim catena As New List(Of G2dPunto) From {linee(i)(0), linee(i)(1)}
                Dim esteso As Boolean = True
                While esteso
                    esteso = False
                    For k As Integer = 0 To linee.Count - 1
                        If usata(k) Then Continue For
                        Dim a As G2dPunto = linee(k)(0), b As G2dPunto = linee(k)(1)
                        Dim ultimo As G2dPunto = catena(catena.Count - 1), primo As G2dPunto = catena(0)
                        If Uguali(ultimo, a) Then
                            catena.Add(b)
                        ElseIf Uguali(ultimo, b) Then
                            catena.Add(a)
                        ElseIf Uguali(primo, b) Then
                            catena.Insert(0, a)
                        ElseIf Uguali(primo, a) Then
                            catena.Insert(0, b)
                        Else
                            Continue For
                        End If
                        usata(k) = True
                        esteso = True
                    Next
                End While
                If catena.Count > 3 AndAlso Uguali(catena(0), catena(catena.Count - 1)) Then
                    Aggiungi(catena, True)
                Else
                    Aggiungi(catena, False)
                End If
            Next
        End Sub
    End Class

End Namespace
