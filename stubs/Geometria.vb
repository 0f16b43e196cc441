' Replaces the framework's geometry library (OmniaIS.G2d*): own code written from its callers.
' Punti e vettori sono Structure mutabili; poligoni, polilinee e insiemi di punti sono classi.
' Nessuno stato condiviso: le funzioni girano dentro Parallel.For.

Namespace OmniaIS

    ''' <summary>Funzioni geometriche piane (intersezioni, distanze, aree).</summary>
    Public Class G2d

        ''' <summary>
        ''' Lato del punto di inserimento su cui sta il testo: Sinistra = testo a sinistra del punto (il
        ''' punto sul bordo destro del testo), Centro = centrato, Destra = testo a destra (punto sul bordo sinistro).
        ''' </summary>
        Public Enum AllinOriz
            Sinistra = 0
            Centro = 1
            Destra = 2
        End Enum

        ''' <summary>
        ''' Bordo del testo sul punto di inserimento: Alto = bordo superiore (testo sotto il punto),
        ''' Centro = centrato, Basso = bordo inferiore (testo sopra il punto).
        ''' </summary>
        Public Enum AllinVert
            Alto = 0
            Centro = 1
            Basso = 2
        End Enum

        ''' <summary>Coppia di allineamenti orizzontale e verticale.</summary>
        Public Structure Allineamento
            Public Orizzontale As AllinOriz
            Public Verticale As AllinVert

            Public Sub New(o As AllinOriz, v As AllinVert)
                Orizzontale = o
                Verticale = v
            End Sub

            Public Shared ReadOnly Property Centrato As Allineamento
                Get
                    Return New Allineamento(AllinOriz.Centro, AllinVert.Centro)
                End Get
            End Property
        End Structure

        ' tolleranza relativa sui parametri delle intersezioni
        Private Const EpsPar As Double = 0.000000001

        Private Shared Function Vett(ax As Double, ay As Double, bx As Double, by As Double) As Double
            Return ax * by - ay * bx
        End Function

        ''' <summary>Distanza euclidea fra due punti.</summary>
        Public Shared Function DistanzaPuntoPunto(p1 As G2dPunto, p2 As G2dPunto) As Double
            Return Math.Sqrt(DistanzaPuntoPunto2(p1, p2))
        End Function

        ''' <summary>Quadrato della distanza fra due punti.</summary>
        Public Shared Function DistanzaPuntoPunto2(p1 As G2dPunto, p2 As G2dPunto) As Double
            Dim dx As Double = p2.x - p1.x
            Dim dy As Double = p2.y - p1.y
            Return dx * dx + dy * dy
        End Function

        ''' <summary>Quadrato della distanza del punto p dal segmento a-b.</summary>
        Public Shared Function DistanzaPuntoSegmento2(p As G2dPunto, a As G2dPunto, b As G2dPunto) As Double
            Dim dx As Double = b.x - a.x
            Dim dy As Double = b.y - a.y
            Dim l2 As Double = dx * dx + dy * dy
            If l2 <= 0 Then Return DistanzaPuntoPunto2(p, a)
            Dim t As Double = ((p.x - a.x) * dx + (p.y - a.y) * dy) / l2
            If t < 0 Then t = 0
            If t > 1 Then t = 1
            Return DistanzaPuntoPunto2(p, New G2dPunto(a.x + t * dx, a.y + t * dy))
        End Function

        ''' <summary>Punto a + t*(b-a); t = 0.5 dà il punto medio.</summary>
        Public Shared Function PuntoMedio(p1 As G2dPunto, p2 As G2dPunto, t As Double) As G2dPunto
            Return New G2dPunto(p1.x + t * (p2.x - p1.x), p1.y + t * (p2.y - p1.y))
        End Function

        ''' <summary>Area con segno (positiva se antioraria) dei primi n punti del vettore.</summary>
        Public Shared Function AreaPoli(v() As G2dPunto, n As Integer) As Double
            Dim s As Double = 0
            If n < 3 Then Return 0
            For i As Integer = 0 To n - 1
                Dim j As Integer = (i + 1) Mod n
                s += v(i).x * v(j).y - v(j).x * v(i).y
            Next
            Return s / 2
        End Function

        ''' <summary>Punto p ruotato di ang radianti (verso antiorario) attorno a pcen.</summary>
        Public Shared Function PuntoSuArco(pcen As G2dPunto, p As G2dPunto, ang As Double, toll As Double) As G2dPunto
            Dim c As Double = Math.Cos(ang)
            Dim s As Double = Math.Sin(ang)
            Dim dx As Double = p.x - pcen.x
            Dim dy As Double = p.y - pcen.y
            Return New G2dPunto(pcen.x + c * dx - s * dy, pcen.y + s * dx + c * dy)
        End Function

        ''' <summary>
        ''' Piede della perpendicolare da p al segmento a-b. Vero se il piede cade dentro al segmento.
        ''' </summary>
        Public Shared Function ProiettaPuntoSuSegmento(a As G2dPunto, b As G2dPunto, p As G2dPunto, ByRef proj As G2dPunto) As Boolean
            Dim dx As Double = b.x - a.x
            Dim dy As Double = b.y - a.y
            Dim l2 As Double = dx * dx + dy * dy
            If l2 <= 0 Then Return False
            Dim t As Double = ((p.x - a.x) * dx + (p.y - a.y) * dy) / l2
            If t < -EpsPar OrElse t > 1 + EpsPar Then Return False
            proj = New G2dPunto(a.x + t * dx, a.y + t * dy)
            Return True
        End Function

        ''' <summary>
        ''' Intersezione dei segmenti a1-a2 e b1-b2: 0 nessuna, 1 un punto (in i1),
        ''' 2 sovrapposizione collineare (estremi in i1 e i2).
        ''' </summary>
        Public Shared Function IntersecaSegmenti(a1 As G2dPunto, a2 As G2dPunto, b1 As G2dPunto, b2 As G2dPunto, ByRef i1 As G2dPunto, ByRef i2 As G2dPunto) As Integer
            Dim d1x As Double = a2.x - a1.x, d1y As Double = a2.y - a1.y
            Dim d2x As Double = b2.x - b1.x, d2y As Double = b2.y - b1.y
            Dim l1 As Double = Math.Sqrt(d1x * d1x + d1y * d1y)
            Dim l2 As Double = Math.Sqrt(d2x * d2x + d2y * d2y)
            Dim scala As Double = Math.Max(1.0, Math.Max(l1, l2))
            Dim epsd As Double = EpsPar * scala
            ' segmenti degeneri
            If l1 <= epsd AndAlso l2 <= epsd Then
                If DistanzaPuntoPunto(a1, b1) <= epsd Then
                    i1 = a1
                    Return 1
                End If
                Return 0
            End If
            If l1 <= epsd Then
                If DistanzaPuntoSegmento2(a1, b1, b2) <= epsd * epsd Then
                    i1 = a1
                    Return 1
                End If
                Return 0
            End If
            If l2 <= epsd Then
                If DistanzaPuntoSegmento2(b1, a1, a2) <= epsd * epsd Then
                    i1 = b1
                    Return 1
                End If
                Return 0
            End If
            Dim den As Double = Vett(d1x, d1y, d2x, d2y)
            Dim wx As Double = b1.x - a1.x, wy As Double = b1.y - a1.y
            If Math.Abs(den) <= EpsPar * l1 * l2 Then
                ' paralleli: verifico se collineari
                If Math.Abs(Vett(d1x, d1y, wx, wy)) / l1 > epsd Then Return 0
                Dim tb1 As Double = (wx * d1x + wy * d1y) / (l1 * l1)
                Dim tb2 As Double = ((b2.x - a1.x) * d1x + (b2.y - a1.y) * d1y) / (l1 * l1)
                Dim lo As Double = Math.Max(0.0, Math.Min(tb1, tb2))
                Dim hi As Double = Math.Min(1.0, Math.Max(tb1, tb2))
                Dim et As Double = epsd / l1
                If lo > hi + et Then Return 0
                If (hi - lo) <= et Then
                    i1 = New G2dPunto(a1.x + lo * d1x, a1.y + lo * d1y)
                    Return 1
                End If
                i1 = New G2dPunto(a1.x + lo * d1x, a1.y + lo * d1y)
                i2 = New G2dPunto(a1.x + hi * d1x, a1.y + hi * d1y)
                Return 2
            End If
            Dim t As Double = Vett(wx, wy, d2x, d2y) / den
            Dim u As Double = Vett(wx, wy, d1x, d1y) / den
            Dim et1 As Double = epsd / l1
            Dim et2 As Double = epsd / l2
            If t < -et1 OrElse t > 1 + et1 OrElse u < -et2 OrElse u > 1 + et2 Then Return 0
            If t < 0 Then t = 0
            If t > 1 Then t = 1
            i1 = New G2dPunto(a1.x + t * d1x, a1.y + t * d1y)
            Return 1
        End Function

        ' Parametri t (su p1+t*d1) e u (su p2+u*d2) dell'intersezione di due rette; False se parallele.
        Private Shared Function ParametriRette(p1 As G2dPunto, d1 As G2dVettore, p2 As G2dPunto, d2 As G2dVettore, ByRef t As Double, ByRef u As Double) As Boolean
            Dim den As Double = Vett(d1.x, d1.y, d2.x, d2.y)
            Dim l1 As Double = Math.Sqrt(d1.x * d1.x + d1.y * d1.y)
            Dim l2 As Double = Math.Sqrt(d2.x * d2.x + d2.y * d2.y)
            If l1 <= 0 OrElse l2 <= 0 Then Return False
            If Math.Abs(den) <= EpsPar * l1 * l2 Then Return False
            Dim wx As Double = p2.x - p1.x, wy As Double = p2.y - p1.y
            t = Vett(wx, wy, d2.x, d2.y) / den
            u = Vett(wx, wy, d1.x, d1.y) / den
            Return True
        End Function

        ''' <summary>Intersezione delle rette p1+t*d1 e p2+u*d2: 1 se trovata, 0 se parallele.</summary>
        Public Shared Function IntersecaRette(p1 As G2dPunto, d1 As G2dVettore, p2 As G2dPunto, d2 As G2dVettore, ByRef inters As G2dPunto) As Integer
            Dim t, u As Double
            If Not ParametriRette(p1, d1, p2, d2, t, u) Then Return 0
            inters = New G2dPunto(p1.x + t * d1.x, p1.y + t * d1.y)
            Return 1
        End Function

        ''' <summary>Intersezione delle semirette p1+t*d1 e p2+u*d2 (t, u >= 0 a meno di toll).</summary>
        Public Shared Function IntersecaRaggi(p1 As G2dPunto, d1 As G2dVettore, p2 As G2dPunto, d2 As G2dVettore, ByRef inters As G2dPunto, toll As Double) As Integer
            Dim t, u As Double
            If Not ParametriRette(p1, d1, p2, d2, t, u) Then Return 0
            Dim l1 As Double = Math.Sqrt(d1.x * d1.x + d1.y * d1.y)
            Dim l2 As Double = Math.Sqrt(d2.x * d2.x + d2.y * d2.y)
            If t * l1 < -toll OrElse u * l2 < -toll Then Return 0
            inters = New G2dPunto(p1.x + t * d1.x, p1.y + t * d1.y)
            Return 1
        End Function

        ''' <summary>Intersezione del segmento a-b con la retta per p di direzione dir.</summary>
        Public Shared Function IntersecaSegmentoRetta(a As G2dPunto, b As G2dPunto, p As G2dPunto, dir As G2dVettore, ByRef inters As G2dPunto) As Integer
            Dim t, u As Double
            If Not ParametriRette(a, b - a, p, dir, t, u) Then Return 0
            If t < -EpsPar OrElse t > 1 + EpsPar Then Return 0
            t = Math.Max(0.0, Math.Min(1.0, t))
            inters = New G2dPunto(a.x + t * (b.x - a.x), a.y + t * (b.y - a.y))
            Return 1
        End Function

        ''' <summary>
        ''' Intersezione del segmento a-b con la semiretta da p lungo dir; in direz il versore
        ''' del segmento.
        ''' </summary>
        Public Shared Function IntersecaSegmentoRaggio(a As G2dPunto, b As G2dPunto, p As G2dPunto, dir As G2dVettore, ByRef inters As G2dPunto, ByRef direz As G2dVettore) As Integer
            Dim t, u As Double
            If Not ParametriRette(a, b - a, p, dir, t, u) Then Return 0
            If t < -EpsPar OrElse t > 1 + EpsPar OrElse u < -EpsPar Then Return 0
            t = Math.Max(0.0, Math.Min(1.0, t))
            inters = New G2dPunto(a.x + t * (b.x - a.x), a.y + t * (b.y - a.y))
            direz = b - a
            direz.Versore()
            Return 1
        End Function

        ''' <summary>
        ''' Intersezioni del segmento a-b con l'arco di centro pcen e raggio |pini-pcen| che va in
        ''' verso antiorario da pini a pfin (estremi compresi). Restituisce 0, 1 o 2; i punti in
        ''' i1 e i2 in ordine da a verso b.
        ''' </summary>
        Public Shared Function IntersecaSegmentoArco(a As G2dPunto, b As G2dPunto, pcen As G2dPunto, pini As G2dPunto, pfin As G2dPunto, ByRef i1 As G2dPunto, ByRef i2 As G2dPunto) As Integer
            Dim r2 As Double = DistanzaPuntoPunto2(pcen, pini)
            Dim r As Double = Math.Sqrt(r2)
            Dim dx As Double = b.x - a.x, dy As Double = b.y - a.y
            Dim fx As Double = a.x - pcen.x, fy As Double = a.y - pcen.y
            Dim qa As Double = dx * dx + dy * dy
            If qa <= 0 OrElse r <= 0 Then Return 0
            Dim qb As Double = 2 * (fx * dx + fy * dy)
            Dim qc As Double = fx * fx + fy * fy - r2
            Dim disc As Double = qb * qb - 4 * qa * qc
            Dim epsr As Double = EpsPar * Math.Max(1.0, r)
            Dim lseg As Double = Math.Sqrt(qa)
            Dim radici As New List(Of Double)
            If disc < 0 Then
                ' tangenza entro la tolleranza
                Dim tm As Double = -qb / (2 * qa)
                Dim pm As New G2dPunto(a.x + tm * dx, a.y + tm * dy)
                If Math.Abs(DistanzaPuntoPunto(pm, pcen) - r) <= epsr Then radici.Add(tm)
            Else
                Dim sq As Double = Math.Sqrt(disc)
                Dim ta As Double = (-qb - sq) / (2 * qa)
                Dim tb As Double = (-qb + sq) / (2 * qa)
                radici.Add(ta)
                If (tb - ta) * lseg > epsr Then radici.Add(tb)
            End If
            ' ampiezza dell'arco in verso antiorario
            Dim ang0 As Double = Math.Atan2(pini.y - pcen.y, pini.x - pcen.x)
            Dim ampiezza As Double = AngoloAntiorario(ang0, Math.Atan2(pfin.y - pcen.y, pfin.x - pcen.x))
            Dim epsang As Double = epsr / r
            Dim n As Integer = 0
            Dim et As Double = epsr / lseg
            For Each t As Double In radici
                If t < -et OrElse t > 1 + et Then Continue For
                t = Math.Max(0.0, Math.Min(1.0, t))
                Dim q As New G2dPunto(a.x + t * dx, a.y + t * dy)
                Dim aq As Double = AngoloAntiorario(ang0, Math.Atan2(q.y - pcen.y, q.x - pcen.x))
                If aq <= ampiezza + epsang OrElse aq >= 2 * Math.PI - epsang Then
                    If n = 0 Then
                        i1 = q
                    Else
                        i2 = q
                    End If
                    n += 1
                End If
            Next
            Return n
        End Function

        ' Angolo in [0, 2*pi) di cui ruotare in verso antiorario da ang0 per arrivare ad ang1.
        Private Shared Function AngoloAntiorario(ang0 As Double, ang1 As Double) As Double
            Dim d As Double = ang1 - ang0
            While d < 0
                d += 2 * Math.PI
            End While
            While d >= 2 * Math.PI
                d -= 2 * Math.PI
            End While
            Return d
        End Function

    End Class

    ''' <summary>Punto del piano.</summary>
    Public Structure G2dPunto
        Public x As Double
        Public y As Double

        Public Sub New(x As Double, y As Double)
            Me.x = x
            Me.y = y
        End Sub

        Public Shared ReadOnly Property Zero As G2dPunto
            Get
                Return New G2dPunto(0, 0)
            End Get
        End Property

        ''' <summary>Copia del punto spostata di dx, dy.</summary>
        Public Function Traslato(dx As Double, dy As Double) As G2dPunto
            Return New G2dPunto(x + dx, y + dy)
        End Function

        ''' <summary>Sposta il punto di -v.</summary>
        Public Sub Sottrai(v As G2dVettore)
            x -= v.x
            y -= v.y
        End Sub

        Public Shared Operator =(a As G2dPunto, b As G2dPunto) As Boolean
            Return a.x = b.x AndAlso a.y = b.y
        End Operator

        Public Shared Operator <>(a As G2dPunto, b As G2dPunto) As Boolean
            Return Not (a = b)
        End Operator

        Public Shared Operator +(a As G2dPunto, b As G2dVettore) As G2dPunto
            Return New G2dPunto(a.x + b.x, a.y + b.y)
        End Operator

        ''' <summary>Vettore da b ad a.</summary>
        Public Shared Operator -(a As G2dPunto, b As G2dPunto) As G2dVettore
            Return New G2dVettore(a.x - b.x, a.y - b.y)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            If TypeOf obj Is G2dPunto Then Return Me = DirectCast(obj, G2dPunto)
            Return False
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return x.GetHashCode() Xor (y.GetHashCode() * 397)
        End Function
    End Structure

    ''' <summary>Vettore del piano.</summary>
    Public Structure G2dVettore
        Public x As Double
        Public y As Double

        Public Sub New(x As Double, y As Double)
            Me.x = x
            Me.y = y
        End Sub

        ''' <summary>Vettore dal punto pA al punto pB (pB - pA).</summary>
        Public Sub New(pA As G2dPunto, pB As G2dPunto)
            x = pB.x - pA.x
            y = pB.y - pA.y
        End Sub

        Public Shared ReadOnly Property VersoreJy As G2dVettore
            Get
                Return New G2dVettore(0, 1)
            End Get
        End Property

        ''' <summary>Ruota il vettore di ang radianti in verso antiorario.</summary>
        Public Sub Ruota(ang As Double)
            Dim c As Double = Math.Cos(ang)
            Dim s As Double = Math.Sin(ang)
            Dim nx As Double = c * x - s * y
            y = s * x + c * y
            x = nx
        End Sub

        ''' <summary>Inverte il vettore.</summary>
        Public Sub Ruota180a()
            x = -x
            y = -y
        End Sub

        ''' <summary>Il vettore ruotato di 270 gradi antiorari: (y, -x).</summary>
        Public Function Ruotato270a() As G2dVettore
            Return New G2dVettore(y, -x)
        End Function

        ''' <summary>Rende il vettore di modulo unitario (il vettore nullo resta nullo).</summary>
        Public Sub Versore()
            Dim m As Double = Math.Sqrt(x * x + y * y)
            If m > 0 Then
                x /= m
                y /= m
            End If
        End Sub

        Public Shared Operator *(k As Double, v As G2dVettore) As G2dVettore
            Return New G2dVettore(k * v.x, k * v.y)
        End Operator

        ''' <summary>Prodotto scalare.</summary>
        Public Shared Operator *(a As G2dVettore, b As G2dVettore) As Double
            Return a.x * b.x + a.y * b.y
        End Operator
    End Structure

    ''' <summary>Rettangolo allineato agli assi (limiti di una figura).</summary>
    Public Class G2dRett
        Public Property Base As Double
        Public Property Altezza As Double

        Public Sub New(base As Double, altezza As Double)
            Me.Base = base
            Me.Altezza = altezza
        End Sub
    End Class

    ''' <summary>Rotazione di un angolo (radianti, antiorario) attorno a un centro.</summary>
    Public Class G2dTrasf
        Private ReadOnly m_cos As Double
        Private ReadOnly m_sin As Double
        Private ReadOnly m_cx As Double
        Private ReadOnly m_cy As Double

        Public Sub New(ang As Double, x As Double, y As Double)
            m_cos = Math.Cos(ang)
            m_sin = Math.Sin(ang)
            m_cx = x
            m_cy = y
        End Sub

        Public Function Trasforma(p As G2dPunto) As G2dPunto
            Dim dx As Double = p.x - m_cx
            Dim dy As Double = p.y - m_cy
            Return New G2dPunto(m_cx + m_cos * dx - m_sin * dy, m_cy + m_sin * dx + m_cos * dy)
        End Function
    End Class

    ''' <summary>Insieme ordinato di punti.</summary>
    Public Class G2dInsPunti
        Private ReadOnly m_punti As New List(Of G2dPunto)

        Public Sub New()
        End Sub

        Public ReadOnly Property Numero As Integer
            Get
                Return m_punti.Count
            End Get
        End Property

        ''' <summary>
        ''' Punto i; fuori dai limiti la lettura fallisce (FunzChiudi intercetta il secondo punto mancante
        ''' di Misura distanza), salvo il primo punto di un insieme vuoto, che dà l'origine
        ''' (CalcolaSuperficieGener lo legge per una superficie che non incontra il terreno).
        ''' </summary>
        Public Property Punto(i As Integer) As G2dPunto
            Get
                If i = 0 AndAlso m_punti.Count = 0 Then Return G2dPunto.Zero
                Return m_punti(i)
            End Get
            Set(value As G2dPunto)
                m_punti(i) = value
            End Set
        End Property

        Public Sub Aggiungi(p As G2dPunto)
            m_punti.Add(p)
        End Sub

        Public Sub Aggiungi(x As Double, y As Double)
            m_punti.Add(New G2dPunto(x, y))
        End Sub

        Public Sub Inserisci(p As G2dPunto, i As Integer)
            m_punti.Insert(i, p)
        End Sub

        Public Sub Elimina(i As Integer)
            m_punti.RemoveAt(i)
        End Sub

        Public Sub Svuota()
            m_punti.Clear()
        End Sub

        ''' <summary>Elimina i punti distanti meno di toll da un punto precedente già tenuto.</summary>
        Public Sub EliminaDoppi(toll As Double)
            Dim tenuti As New List(Of G2dPunto)
            Dim t2 As Double = toll * toll
            For Each p As G2dPunto In m_punti
                Dim doppio As Boolean = False
                For Each q As G2dPunto In tenuti
                    If G2d.DistanzaPuntoPunto2(p, q) <= t2 Then
                        doppio = True
                        Exit For
                    End If
                Next
                If Not doppio Then tenuti.Add(p)
            Next
            m_punti.Clear()
            m_punti.AddRange(tenuti)
        End Sub

        ''' <summary>
        ''' In ogni serie di punti consecutivi con la stessa x tiene solo il primo e l'ultimo
        ''' (con b = False tiene solo il primo).
        ''' </summary>
        Public Sub EliminaConsecutiviStessaX(b As Boolean)
            Dim tenuti As New List(Of G2dPunto)
            Dim i As Integer = 0
            While i < m_punti.Count
                Dim j As Integer = i
                While j + 1 < m_punti.Count AndAlso m_punti(j + 1).x = m_punti(i).x
                    j += 1
                End While
                tenuti.Add(m_punti(i))
                If b AndAlso j > i Then tenuti.Add(m_punti(j))
                i = j + 1
            End While
            m_punti.Clear()
            m_punti.AddRange(tenuti)
        End Sub

        Private Sub Riordina(ordinati As IEnumerable(Of G2dPunto))
            Dim l As List(Of G2dPunto) = ordinati.ToList()
            m_punti.Clear()
            m_punti.AddRange(l)
        End Sub

        ''' <summary>x crescente, a parità di x y crescente.</summary>
        Public Sub OrdinaXCresYCres()
            Riordina(m_punti.OrderBy(Function(p) p.x).ThenBy(Function(p) p.y))
        End Sub

        ''' <summary>x crescente, a parità di x y decrescente.</summary>
        Public Sub OrdinaXCresYDecr()
            Riordina(m_punti.OrderBy(Function(p) p.x).ThenByDescending(Function(p) p.y))
        End Sub

        ''' <summary>x decrescente, a parità di x y crescente.</summary>
        Public Sub OrdinaXDecrYCres()
            Riordina(m_punti.OrderByDescending(Function(p) p.x).ThenBy(Function(p) p.y))
        End Sub

        ''' <summary>y crescente: l'ultimo punto è il più alto.</summary>
        Public Sub OrdinaY()
            Riordina(m_punti.OrderBy(Function(p) p.y))
        End Sub
    End Class

    ''' <summary>Spezzata aperta.</summary>
    Public Class G2dPolilinea
        Private ReadOnly m_vertici As New List(Of G2dPunto)

        Public Sub New()
        End Sub

        Public ReadOnly Property NumVertici As Integer
            Get
                Return m_vertici.Count
            End Get
        End Property

        Public Property Vertice(i As Integer) As G2dPunto
            Get
                Return m_vertici(i)
            End Get
            Set(value As G2dPunto)
                m_vertici(i) = value
            End Set
        End Property

        Public Sub Aggiungi(p As G2dPunto)
            m_vertici.Add(p)
        End Sub

        ''' <summary>Toglie l'ultimo vertice.</summary>
        Public Sub Rimuovi()
            If m_vertici.Count > 0 Then m_vertici.RemoveAt(m_vertici.Count - 1)
        End Sub

        Public Function Clone() As G2dPolilinea
            Dim c As New G2dPolilinea
            c.m_vertici.AddRange(m_vertici)
            Return c
        End Function
    End Class

    ''' <summary>Poligono chiuso; gli indici dei vertici girano (n = 0, -1 = n-1).</summary>
    Public Class G2dPoligono
        Private ReadOnly m_vertici As New List(Of G2dPunto)

        Public Sub New()
        End Sub

        ''' <summary>Poligono di nvert vertici tutti nell'origine.</summary>
        Public Sub New(nvert As Integer)
            For i As Integer = 1 To nvert
                m_vertici.Add(G2dPunto.Zero)
            Next
        End Sub

        Public ReadOnly Property NumVertici As Integer
            Get
                Return m_vertici.Count
            End Get
        End Property

        Private Function Indice(i As Integer) As Integer
            Dim n As Integer = m_vertici.Count
            Dim k As Integer = i Mod n
            If k < 0 Then k += n
            Return k
        End Function

        Public Property Vertice(i As Integer) As G2dPunto
            Get
                Return m_vertici(Indice(i))
            End Get
            Set(value As G2dPunto)
                m_vertici(Indice(i)) = value
            End Set
        End Property

        Public Sub Aggiungi(p As G2dPunto)
            m_vertici.Add(p)
        End Sub

        Public Sub Aggiungi(x As Double, y As Double)
            m_vertici.Add(New G2dPunto(x, y))
        End Sub

        ''' <summary>Inserisce p prima del vertice i.</summary>
        Public Sub Inserisci(p As G2dPunto, i As Integer)
            m_vertici.Insert(i, p)
        End Sub

        Public Sub Inserisci(x As Double, y As Double, i As Integer)
            m_vertici.Insert(i, New G2dPunto(x, y))
        End Sub

        Public Sub Elimina(i As Integer)
            m_vertici.RemoveAt(i)
        End Sub

        ''' <summary>Toglie l'ultimo vertice.</summary>
        Public Sub Rimuovi()
            If m_vertici.Count > 0 Then m_vertici.RemoveAt(m_vertici.Count - 1)
        End Sub

        Public Sub Svuota()
            m_vertici.Clear()
        End Sub

        Public Function Clone() As G2dPoligono
            Dim c As New G2dPoligono
            c.m_vertici.AddRange(m_vertici)
            Return c
        End Function

        ''' <summary>Perimetro, lato di chiusura compreso.</summary>
        Public Function Perimetro() As Double
            Dim n As Integer = m_vertici.Count
            Dim s As Double = 0
            If n < 2 Then Return 0
            For i As Integer = 0 To n - 1
                s += G2d.DistanzaPuntoPunto(m_vertici(i), m_vertici((i + 1) Mod n))
            Next
            Return s
        End Function

        ''' <summary>Area con segno: positiva se i vertici girano in verso antiorario.</summary>
        Public Function Area() As Double
            Dim n As Integer = m_vertici.Count
            If n < 3 Then Return 0
            Dim s As Double = 0
            For i As Integer = 0 To n - 1
                Dim a As G2dPunto = m_vertici(i)
                Dim b As G2dPunto = m_vertici((i + 1) Mod n)
                s += a.x * b.y - b.x * a.y
            Next
            Return s / 2
        End Function

        ''' <summary>Baricentro dell'area (media dei vertici se l'area è nulla).</summary>
        Public Function Baricentro() As G2dPunto
            Dim n As Integer = m_vertici.Count
            If n = 0 Then Return G2dPunto.Zero
            ' riferisco le coordinate al primo vertice per limitare gli errori di arrotondamento
            Dim o As G2dPunto = m_vertici(0)
            Dim a2 As Double = 0, cx As Double = 0, cy As Double = 0
            For i As Integer = 0 To n - 1
                Dim ax As Double = m_vertici(i).x - o.x, ay As Double = m_vertici(i).y - o.y
                Dim bx As Double = m_vertici((i + 1) Mod n).x - o.x, by As Double = m_vertici((i + 1) Mod n).y - o.y
                Dim c As Double = ax * by - bx * ay
                a2 += c
                cx += (ax + bx) * c
                cy += (ay + by) * c
            Next
            If Math.Abs(a2) <= 1.0E-300 Then
                Dim sx As Double = 0, sy As Double = 0
                For Each p As G2dPunto In m_vertici
                    sx += p.x
                    sy += p.y
                Next
                Return New G2dPunto(sx / n, sy / n)
            End If
            Return New G2dPunto(o.x + cx / (3 * a2), o.y + cy / (3 * a2))
        End Function

        ''' <summary>Rettangolo che contiene il poligono.</summary>
        Public ReadOnly Property Limiti As G2dRett
            Get
                If m_vertici.Count = 0 Then Return New G2dRett(0, 0)
                Dim xmin As Double = m_vertici.Min(Function(p) p.x)
                Dim xmax As Double = m_vertici.Max(Function(p) p.x)
                Dim ymin As Double = m_vertici.Min(Function(p) p.y)
                Dim ymax As Double = m_vertici.Max(Function(p) p.y)
                Return New G2dRett(xmax - xmin, ymax - ymin)
            End Get
        End Property

        ''' <summary>Vero se p è interno al poligono (regola pari/dispari).</summary>
        Public Function Contiene(p As G2dPunto) As Boolean
            Dim n As Integer = m_vertici.Count
            Dim dentro As Boolean = False
            If n < 3 Then Return False
            Dim j As Integer = n - 1
            For i As Integer = 0 To n - 1
                Dim a As G2dPunto = m_vertici(i)
                Dim b As G2dPunto = m_vertici(j)
                If (a.y > p.y) <> (b.y > p.y) Then
                    Dim xi As Double = a.x + (p.y - a.y) * (b.x - a.x) / (b.y - a.y)
                    If p.x < xi Then dentro = Not dentro
                End If
                j = i
            Next
            Return dentro
        End Function

        ''' <summary>Distanza di p dal contorno: negativa se p è interno, positiva se esterno.</summary>
        Public Function Distanza(p As G2dPunto) As Double
            Dim n As Integer = m_vertici.Count
            If n = 0 Then Return Double.MaxValue
            Dim d2 As Double = Double.MaxValue
            For i As Integer = 0 To n - 1
                d2 = Math.Min(d2, G2d.DistanzaPuntoSegmento2(p, m_vertici(i), m_vertici((i + 1) Mod n)))
            Next
            Dim d As Double = Math.Sqrt(d2)
            If Contiene(p) Then Return -d
            Return d
        End Function

        ''' <summary>Lato più vicino a p (lato i = vertice i -> i+1) e quadrato della sua distanza.</summary>
        Public Sub LatoVicino(p As G2dPunto, ByRef ilato As Integer, ByRef dp As Double)
            Dim n As Integer = m_vertici.Count
            ilato = -1
            dp = Double.MaxValue
            For i As Integer = 0 To n - 1
                Dim d2 As Double = G2d.DistanzaPuntoSegmento2(p, m_vertici(i), m_vertici((i + 1) Mod n))
                If d2 < dp Then
                    dp = d2
                    ilato = i
                End If
            Next
        End Sub

        ''' <summary>Elimina i vertici più vicini di toll al precedente tenuto, anche l'ultimo rispetto al primo.</summary>
        Public Sub EliminaVerticiConsecutiviUguali(toll As Double)
            If m_vertici.Count < 2 Then Return
            Dim t2 As Double = toll * toll
            Dim tenuti As New List(Of G2dPunto)
            tenuti.Add(m_vertici(0))
            For i As Integer = 1 To m_vertici.Count - 1
                If G2d.DistanzaPuntoPunto2(m_vertici(i), tenuti(tenuti.Count - 1)) > t2 Then tenuti.Add(m_vertici(i))
            Next
            While tenuti.Count > 1 AndAlso G2d.DistanzaPuntoPunto2(tenuti(tenuti.Count - 1), tenuti(0)) <= t2
                tenuti.RemoveAt(tenuti.Count - 1)
            End While
            m_vertici.Clear()
            m_vertici.AddRange(tenuti)
        End Sub

        ''' <summary>Elimina i vertici distanti meno di toll dalla retta per i due vicini.</summary>
        Public Sub EliminaVerticiAllineati(toll As Double)
            Dim tolto As Boolean = True
            While tolto AndAlso m_vertici.Count > 3
                tolto = False
                Dim n As Integer = m_vertici.Count
                For i As Integer = 0 To n - 1
                    Dim a As G2dPunto = m_vertici((i + n - 1) Mod n)
                    Dim b As G2dPunto = m_vertici(i)
                    Dim c As G2dPunto = m_vertici((i + 1) Mod n)
                    Dim lac As Double = G2d.DistanzaPuntoPunto(a, c)
                    Dim d As Double
                    If lac <= 0 Then
                        d = G2d.DistanzaPuntoPunto(a, b)
                    Else
                        d = Math.Abs((c.x - a.x) * (b.y - a.y) - (c.y - a.y) * (b.x - a.x)) / lac
                    End If
                    If d < toll Then
                        m_vertici.RemoveAt(i)
                        tolto = True
                        Exit For
                    End If
                Next
            End While
        End Sub

        ''' <summary>Verso dei vertici; impostarlo li riordina nel verso richiesto.</summary>
        Public Property Antiorario As Boolean
            Get
                Return Area() >= 0
            End Get
            Set(value As Boolean)
                If value <> Antiorario Then m_vertici.Reverse()
            End Set
        End Property

        ''' <summary>Indice del vertice in alto a sinistra: x minima e, a parità, y massima.</summary>
        Public Function VerticeSinSup() As Integer
            Dim k As Integer = 0
            For i As Integer = 1 To m_vertici.Count - 1
                Dim p As G2dPunto = m_vertici(i)
                Dim q As G2dPunto = m_vertici(k)
                If p.x < q.x OrElse (p.x = q.x AndAlso p.y > q.y) Then k = i
            Next
            Return k
        End Function

        ''' <summary>Fa diventare il vertice i il vertice 0, senza cambiare il verso.</summary>
        Public Sub CambiaIndiceIniziale(i As Integer)
            Dim n As Integer = m_vertici.Count
            If n = 0 Then Return
            Dim k As Integer = Indice(i)
            Dim l As New List(Of G2dPunto)
            For j As Integer = 0 To n - 1
                l.Add(m_vertici((k + j) Mod n))
            Next
            m_vertici.Clear()
            m_vertici.AddRange(l)
        End Sub

        ''' <summary>Applica la trasformazione a tutti i vertici.</summary>
        Public Sub Trasforma(tr As G2dTrasf)
            For i As Integer = 0 To m_vertici.Count - 1
                m_vertici(i) = tr.Trasforma(m_vertici(i))
            Next
        End Sub

        ''' <summary>Aggiunge a ris le intersezioni del contorno con il contorno di altro.</summary>
        Public Sub Interseca(altro As G2dPoligono, ris As G2dInsPunti)
            Dim n As Integer = m_vertici.Count
            Dim m As Integer = altro.NumVertici
            Dim i1, i2 As G2dPunto
            For i As Integer = 0 To n - 1
                For j As Integer = 0 To m - 1
                    Dim k As Integer = G2d.IntersecaSegmenti(m_vertici(i), m_vertici((i + 1) Mod n), altro.Vertice(j), altro.Vertice(j + 1), i1, i2)
                    If k >= 1 Then ris.Aggiungi(i1)
                    If k = 2 Then ris.Aggiungi(i2)
                Next
            Next
        End Sub

        ''' <summary>Aggiunge a ris le intersezioni del contorno con il segmento p1-p2.</summary>
        Public Sub Interseca(p1 As G2dPunto, p2 As G2dPunto, ris As G2dInsPunti)
            Dim n As Integer = m_vertici.Count
            Dim i1, i2 As G2dPunto
            For i As Integer = 0 To n - 1
                Dim k As Integer = G2d.IntersecaSegmenti(m_vertici(i), m_vertici((i + 1) Mod n), p1, p2, i1, i2)
                If k >= 1 Then ris.Aggiungi(i1)
                If k = 2 Then ris.Aggiungi(i2)
            Next
        End Sub

        ''' <summary>
        ''' Aggiunge a ris le intersezioni del contorno con la retta per p di direzione dir;
        ''' con semiretta = True solo quelle dalla parte di dir (la semiretta che parte da p).
        ''' </summary>
        Public Sub Interseca(p As G2dPunto, dir As G2dVettore, ris As G2dInsPunti, semiretta As Boolean)
            Dim n As Integer = m_vertici.Count
            Dim ld As Double = Math.Sqrt(dir.x * dir.x + dir.y * dir.y)
            If ld <= 0 Then Return
            For i As Integer = 0 To n - 1
                Dim a As G2dPunto = m_vertici(i)
                Dim b As G2dPunto = m_vertici((i + 1) Mod n)
                Dim da As Double = ((a.x - p.x) * dir.y - (a.y - p.y) * dir.x) / ld
                Dim db As Double = ((b.x - p.x) * dir.y - (b.y - p.y) * dir.x) / ld
                Dim q As G2dPunto
                If da = 0 AndAlso db = 0 Then
                    ' lato sulla retta: ne aggiungo gli estremi
                    If Not semiretta OrElse (a - p) * dir >= 0 Then ris.Aggiungi(a)
                    If Not semiretta OrElse (b - p) * dir >= 0 Then ris.Aggiungi(b)
                    Continue For
                End If
                If (da > 0 AndAlso db > 0) OrElse (da < 0 AndAlso db < 0) Then Continue For
                Dim t As Double = da / (da - db)
                q = New G2dPunto(a.x + t * (b.x - a.x), a.y + t * (b.y - a.y))
                If semiretta AndAlso (q - p) * dir < 0 Then Continue For
                ris.Aggiungi(q)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Taglia un poligono con una retta: i pezzi stanno ciascuno da una parte della retta e
    ''' insieme ricoprono il poligono.
    ''' </summary>
    Public Class G2dTagliaPoligono
        Private ReadOnly m_pezzi As New List(Of G2dPoligono)

        Public Sub New()
        End Sub

        ''' <summary>Tolleranza di calcolo: pezzi con area sotto questa soglia al quadrato sono scartati.</summary>
        Public Property PrecisioneDiCalcolo As Double = 0.000001

        ''' <summary>Numero dei pezzi: maggiore di 1 solo se il taglio ha diviso il poligono.</summary>
        Public ReadOnly Property NumeroPoligoni As Integer
            Get
                Return m_pezzi.Count
            End Get
        End Property

        Public ReadOnly Property Poligono(i As Integer) As G2dPoligono
            Get
                If i < 0 OrElse i >= m_pezzi.Count Then Return Nothing
                Return m_pezzi(i)
            End Get
        End Property

        ' vertice del contorno arricchito con i punti di attraversamento della retta
        Private Structure NodoTaglio
            Public P As G2dPunto
            Public Lato As Integer        ' +1 o -1 per i vertici; 0 per gli attraversamenti
            Public Da As Integer          ' per gli attraversamenti: lato di provenienza
            Public T As Double            ' ascissa lungo la retta
            Public Compagno As Integer    ' indice dell'attraversamento all'altro capo della corda interna
        End Structure

        ''' <summary>Divide pol con la retta per po di direzione dir.</summary>
        Public Sub Taglia(pol As G2dPoligono, po As G2dPunto, dir As G2dVettore)
            m_pezzi.Clear()
            Dim n As Integer = pol.NumVertici
            Dim ld As Double = Math.Sqrt(dir.x * dir.x + dir.y * dir.y)
            If n < 3 OrElse ld <= 0 Then
                m_pezzi.Add(pol)
                Return
            End If
            Dim ux As Double = dir.x / ld, uy As Double = dir.y / ld
            ' distanza con segno dalla retta (positiva a sinistra di dir)
            Dim d(n - 1) As Double
            Dim lato(n - 1) As Integer
            Dim scala As Double = 1
            For i As Integer = 0 To n - 1
                Dim v As G2dPunto = pol.Vertice(i)
                scala = Math.Max(scala, Math.Abs(v.x - po.x) + Math.Abs(v.y - po.y))
            Next
            Dim eps As Double = 0.000000001 * scala
            Dim npos As Integer = 0, nneg As Integer = 0
            For i As Integer = 0 To n - 1
                Dim v As G2dPunto = pol.Vertice(i)
                d(i) = ux * (v.y - po.y) - uy * (v.x - po.x)
                ' i vertici sulla retta (entro eps) contano dalla parte positiva
                lato(i) = If(d(i) >= -eps, 1, -1)
                If d(i) > eps Then npos += 1
                If d(i) < -eps Then nneg += 1
            Next
            If npos = 0 OrElse nneg = 0 Then
                m_pezzi.Add(pol)
                Return
            End If
            ' contorno arricchito
            Dim nodi As New List(Of NodoTaglio)
            For i As Integer = 0 To n - 1
                Dim a As G2dPunto = pol.Vertice(i)
                Dim nv As New NodoTaglio
                nv.P = a
                nv.Lato = lato(i)
                nv.Compagno = -1
                nodi.Add(nv)
                Dim j As Integer = (i + 1) Mod n
                If lato(i) <> lato(j) Then
                    Dim b As G2dPunto = pol.Vertice(j)
                    Dim t As Double = d(i) / (d(i) - d(j))
                    t = Math.Max(0.0, Math.Min(1.0, t))
                    Dim q As New G2dPunto(a.x + t * (b.x - a.x), a.y + t * (b.y - a.y))
                    Dim nc As New NodoTaglio
                    nc.P = q
                    nc.Lato = 0
                    nc.Da = lato(i)
                    nc.T = (q.x - po.x) * ux + (q.y - po.y) * uy
                    nc.Compagno = -1
                    nodi.Add(nc)
                End If
            Next
            ' gli attraversamenti ordinati lungo la retta si accoppiano a due a due (corde interne)
            Dim attr As New List(Of Integer)
            For k As Integer = 0 To nodi.Count - 1
                If nodi(k).Lato = 0 Then attr.Add(k)
            Next
            attr.Sort(Function(k1, k2) nodi(k1).T.CompareTo(nodi(k2).T))
            For k As Integer = 0 To attr.Count - 2 Step 2
                Dim c1 As NodoTaglio = nodi(attr(k))
                Dim c2 As NodoTaglio = nodi(attr(k + 1))
                c1.Compagno = attr(k + 1)
                c2.Compagno = attr(k)
                nodi(attr(k)) = c1
                nodi(attr(k + 1)) = c2
            Next
            ' percorro il contorno da ciascuna parte, saltando lungo le corde
            Dim m As Integer = nodi.Count
            Dim visitato(m - 1) As Boolean
            Dim sogliaArea As Double = PrecisioneDiCalcolo * PrecisioneDiCalcolo * 0.000001
            For Each parte As Integer In New Integer() {1, -1}
                For s As Integer = 0 To m - 1
                    If visitato(s) OrElse nodi(s).Lato <> parte Then Continue For
                    Dim pezzo As New G2dPoligono
                    Dim k As Integer = s
                    Dim passi As Integer = 0
                    Do
                        Dim nd As NodoTaglio = nodi(k)
                        pezzo.Aggiungi(nd.P)
                        If nd.Lato <> 0 Then visitato(k) = True
                        If nd.Lato = 0 AndAlso nd.Da = parte AndAlso nd.Compagno >= 0 Then
                            ' esco dalla parte: percorro la corda fino al compagno
                            k = nd.Compagno
                            pezzo.Aggiungi(nodi(k).P)
                        End If
                        k = (k + 1) Mod m
                        passi += 1
                    Loop While k <> s AndAlso passi <= 2 * m
                    pezzo.EliminaVerticiConsecutiviUguali(0.0)
                    If pezzo.NumVertici >= 3 AndAlso Math.Abs(pezzo.Area()) > sogliaArea Then m_pezzi.Add(pezzo)
                Next
            Next
            If m_pezzi.Count <= 1 Then
                m_pezzi.Clear()
                m_pezzi.Add(pol)
            End If
        End Sub
    End Class

End Namespace
