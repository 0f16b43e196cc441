' Replaces the framework's drawing control (OmniaIS.CtrMiniCad): own code written from its callers.
' Plain stand-in, not a CAD system: it keeps the drawing model (CadDisegno) the program's own code
' builds, paints it with a world-to-pixel transform (y up), fits and zooms the view, converts points,
' draws the rubber-band overlays, raises the mouse events with snapped real points, finds the element
' under the mouse and renders the drawing to a bitmap. Hatches, line widths and fonts are approximate.

Imports System.Drawing.Drawing2D

Namespace OmniaIS

    ''' <summary>Controllo di disegno: mostra un CadDisegno e ne gestisce vista, mouse e trappole.</summary>
    Public Class CtrMiniCad
        Inherits UserControl
        Implements ICadDisegno, System.ComponentModel.ISupportInitialize

#Region "Tipi annidati ed eventi"
        ''' <summary>Modo di disegno dei margini.</summary>
        Public Enum ModoMargini
            Nessuno = 0
        End Enum

        ''' <summary>Argomenti degli eventi del mouse: punto in pixel, punto reale e punto reale dopo la trappola.</summary>
        Public Class ISCadMouseEventArgs
            Inherits EventArgs
            Private ReadOnly m_mouse As Point
            Private ReadOnly m_reale As G2dPunto
            Private ReadOnly m_trappola As G2dPunto

            Friend Sub New(mouse As Point, reale As G2dPunto, trappola As G2dPunto)
                m_mouse = mouse
                m_reale = reale
                m_trappola = trappola
            End Sub

            Public ReadOnly Property PuntoMouse As Point
                Get
                    Return m_mouse
                End Get
            End Property

            Public ReadOnly Property PuntoReale As G2dPunto
                Get
                    Return m_reale
                End Get
            End Property

            Public ReadOnly Property TrappolaPuntoReale As G2dPunto
                Get
                    Return m_trappola
                End Get
            End Property
        End Class

        Public Event ISCadMouseMove(sender As Object, e As ISCadMouseEventArgs)
        Public Event ISCadMouseClick(sender As Object, e As ISCadMouseEventArgs)
#End Region

#Region "Campi"
        Private ReadOnly m_dis As New CadDisegno

        ' vista: pixel per unità e punto reale al centro del controllo
        Private m_zoom As Double = 10.0
        Private m_cx As Double
        Private m_cy As Double
        Private m_inOttimizzazione As Boolean = True
        Private m_margineOtt As Integer

        Private m_sospendi As Boolean
        Private m_buffer As Bitmap
        Private m_sporco As Boolean = True

        ' sovrapposizioni temporanee (linee e rettangoli in pixel)
        Private Structure Sovrapposizione
            Friend Rettangolo As Boolean
            Friend P1 As Point
            Friend P2 As Point
            Friend Colore As Color
            Friend Tratteggio As DashStyle
            Friend Spessore As Single
            Friend Freccia As Boolean
        End Structure
        Private ReadOnly m_sovr As New List(Of Sovrapposizione)

        ' proprietà impostate dal designer
        Private m_margCol As Color = Color.White
        Private m_margPixel As Integer = 10
        Private m_modoMargini As ModoMargini
        Private m_nodiDistanza As Integer = 15
        Private m_soloLimitiTZ As Boolean
        Private m_trapDistanza As Integer = 15

        ' trappole
        Private m_trapAttiva As Boolean
        Private ReadOnly m_trapTipi As New Dictionary(Of CadTipoTrappola, Boolean)
        Private m_grigliaOrigine As New G2dPunto(0, 0)
        Private m_grigliaPassoX As Double = 1.0
        Private m_grigliaPassoY As Double = 1.0
        Private m_puntoChiave As New G2dPunto(0, 0)

        ' nodi e selezione
        Private m_nodiAttivi As Boolean
        Private m_nodiBloccati As Integer
        Private ReadOnly m_selezione As New List(Of CadPrimitiva)
#End Region

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            AddHandler m_dis.Livelli.Modificato, AddressOf ModelloModificato
        End Sub

        ''' <summary>Il disegno in memoria mostrato dal controllo.</summary>
        Friend ReadOnly Property Modello As CadDisegno
            Get
                Return m_dis
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

#Region "ICadDisegno (delegato al modello)"
        Public ReadOnly Property Livelli As CadInsLivelli Implements ICadDisegno.Livelli
            Get
                Return m_dis.Livelli
            End Get
        End Property

        Public ReadOnly Property Stili As CadInsStili Implements ICadDisegno.Stili
            Get
                Return m_dis.Stili
            End Get
        End Property

        Public Sub SvuotaLivelloAttivo() Implements ICadDisegno.SvuotaLivelloAttivo
            m_dis.SvuotaLivelloAttivo()
            ModelloModificato()
        End Sub

        Public Function AggiungiPoligono(pol As G2dPoligono, Optional info As String = "", Optional colore As Color = Nothing) As Integer Implements ICadDisegno.AggiungiPoligono
            AggiungiPoligono = m_dis.AggiungiPoligono(pol, info, colore)
            ModelloModificato()
        End Function

        Public Function AggiungiSegmento(p1 As G2dPunto, p2 As G2dPunto, Optional info As String = "", Optional colore As Color = Nothing, Optional stile As Integer = -1) As Integer Implements ICadDisegno.AggiungiSegmento
            AggiungiSegmento = m_dis.AggiungiSegmento(p1, p2, info, colore, stile)
            ModelloModificato()
        End Function

        Public Function AggiungiCerchio(pc As G2dPunto, raggio As Double, Optional info As String = "", Optional colore As Color = Nothing, Optional stile As Integer = -1, Optional stileRetino As Integer = -1) As Integer Implements ICadDisegno.AggiungiCerchio
            AggiungiCerchio = m_dis.AggiungiCerchio(pc, raggio, info, colore, stile, stileRetino)
            ModelloModificato()
        End Function

        Public Function AggiungiArco(p1 As G2dPunto, p2 As G2dPunto, p3 As G2dPunto, Optional info As String = "", Optional colore As Color = Nothing, Optional stile As Integer = -1) As Integer Implements ICadDisegno.AggiungiArco
            AggiungiArco = m_dis.AggiungiArco(p1, p2, p3, info, colore, stile)
            ModelloModificato()
        End Function

        Public Function AggiungiTesto(p As G2dPunto, testo As String, Optional angolo As Double = 0, Optional allin As G2d.Allineamento = Nothing, Optional info As String = "", Optional colore As Color = Nothing, Optional stile As Integer = -1) As Integer Implements ICadDisegno.AggiungiTesto
            AggiungiTesto = m_dis.AggiungiTesto(p, testo, angolo, allin, info, colore, stile)
            ModelloModificato()
        End Function

        Public Function AggiungiVettore(p As G2dPunto, v As G2dVettore, applicatoInP As Boolean, Optional testo As String = "", Optional allin As G2d.Allineamento = Nothing, Optional info As String = "", Optional colore As Color = Nothing) As Integer Implements ICadDisegno.AggiungiVettore
            AggiungiVettore = m_dis.AggiungiVettore(p, v, applicatoInP, testo, allin, info, colore)
            ModelloModificato()
        End Function

        Public Function AggiungiQuota(p1 As G2dPunto, p2 As G2dPunto, p3 As G2dPunto, Optional tipo As Cad.TipoQuota = Cad.TipoQuota.Lineare, Optional testo As String = "", Optional allin As G2d.Allineamento = Nothing, Optional info As String = "", Optional colore As Color = Nothing) As Integer Implements ICadDisegno.AggiungiQuota
            AggiungiQuota = m_dis.AggiungiQuota(p1, p2, p3, tipo, testo, allin, info, colore)
            ModelloModificato()
        End Function

        Public Function AggiungiQuota(p1 As G2dPunto, p2 As G2dPunto, p3 As G2dPunto, tipo As Cad.TipoQuota, allin As G2d.Allineamento, Optional info As String = "", Optional colore As Color = Nothing) As Integer Implements ICadDisegno.AggiungiQuota
            AggiungiQuota = m_dis.AggiungiQuota(p1, p2, p3, tipo, allin, info, colore)
            ModelloModificato()
        End Function

        Public Function AggiungiScalaGraduata(p1 As G2dPunto, p2 As G2dPunto, allin As G2d.Allineamento, angolo As Double, tipo As Cad.TipoScalaGraduata, passo As Double, d1 As Double, d2 As Double, info As String, colore As Color) As Integer Implements ICadDisegno.AggiungiScalaGraduata
            AggiungiScalaGraduata = m_dis.AggiungiScalaGraduata(p1, p2, allin, angolo, tipo, passo, d1, d2, info, colore)
            ModelloModificato()
        End Function

        Public Function AggiungiElemento(el As CadElemento) As Integer Implements ICadDisegno.AggiungiElemento
            AggiungiElemento = m_dis.AggiungiElemento(el)
            ModelloModificato()
        End Function
#End Region

#Region "Livelli, stili, svuotamento"
        Public ReadOnly Property CadLivelli As CadInsLivelli
            Get
                Return m_dis.Livelli
            End Get
        End Property

        Public ReadOnly Property CadStili As CadInsStili
            Get
                Return m_dis.Stili
            End Get
        End Property

        ''' <summary>Toglie livelli, elementi e stili; resta il livello "0", attivo.</summary>
        Public Sub CadSvuotaTutto(b As Boolean)
            m_dis.SvuotaTutto()
            m_selezione.Clear()
            ModelloModificato()
        End Sub

        ''' <summary>Svuota gli elementi di tutti i livelli (che restano con i loro stati) e rimette gli stili predefiniti.</summary>
        Public Sub CadSvuotaLivelliEStili()
            m_dis.SvuotaLivelliEStili()
            m_selezione.Clear()
            ModelloModificato()
        End Sub

        Public Sub CadSvuotaLivelloAttivo()
            SvuotaLivelloAttivo()
        End Sub

        Public Sub CadAggiungiCerchio(p As G2dPunto, r As Double, info As String, colore As Color)
            AggiungiCerchio(p, r, info, colore)
        End Sub

        Public Sub CadAggiungiSegmento(p1 As G2dPunto, p2 As G2dPunto, info As String, colore As Color)
            AggiungiSegmento(p1, p2, info, colore)
        End Sub

        ''' <summary>True: sospende il ridisegno mentre si aggiungono elementi; False: ridisegna una volta.</summary>
        Public Property CadSospendiDisegno As Boolean
            Get
                Return m_sospendi
            End Get
            Set(value As Boolean)
                m_sospendi = value
                If Not value Then
                    m_sporco = True
                    Invalidate()
                End If
            End Set
        End Property

        Private Sub ModelloModificato()
            m_sporco = True
            If Not m_sospendi Then Invalidate()
        End Sub

        ''' <summary>Il fondo è nel buffer: un nuovo colore lo fa ridisegnare.</summary>
        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            ModelloModificato()
            MyBase.OnBackColorChanged(e)
        End Sub
#End Region

#Region "Proprietà del designer"
        Public Property CadMarginiColoreSfondo As Color
            Get
                Return m_margCol
            End Get
            Set(value As Color)
                m_margCol = value
                ModelloModificato()
            End Set
        End Property

        ''' <summary>Margine in pixel lasciato attorno al disegno quando la vista è ottimizzata.</summary>
        Public Property CadMarginiPixel As Integer
            Get
                Return m_margPixel
            End Get
            Set(value As Integer)
                m_margPixel = Math.Max(0, value)
            End Set
        End Property

        Public Property CadModoMargini As ModoMargini
            Get
                Return m_modoMargini
            End Get
            Set(value As ModoMargini)
                m_modoMargini = value
            End Set
        End Property

        ''' <summary>Distanza in pixel entro cui un clic blocca un nodo (punto di controllo).</summary>
        Public Property CadNodiDistanza As Integer
            Get
                Return m_nodiDistanza
            End Get
            Set(value As Integer)
                m_nodiDistanza = value
            End Set
        End Property

        Public Property CadSoloLimitiTZ As Boolean
            Get
                Return m_soloLimitiTZ
            End Get
            Set(value As Boolean)
                m_soloLimitiTZ = value
            End Set
        End Property

        ''' <summary>Distanza in pixel entro cui la trappola aggancia un vertice.</summary>
        Public Property CadTrappolaDistanza As Integer
            Get
                Return m_trapDistanza
            End Get
            Set(value As Integer)
                m_trapDistanza = value
            End Set
        End Property
#End Region

#Region "Vista e conversioni"
        Private ReadOnly Property Pittore As CadPittore
            Get
                Return New CadPittore(m_dis, m_zoom, m_cx, m_cy, ClientSize.Width, ClientSize.Height, DpiCorrente())
            End Get
        End Property

        Private Function DpiCorrente() As Double
            Return 96.0
        End Function

        ''' <summary>Imposta la scala del foglio (mm per unità di disegno) e pone (x0, y0) nell'angolo in basso a sinistra.</summary>
        Public Sub CadImpostaScala(scala As Double, x0 As Double, y0 As Double)
            m_dis.Scala = scala
            If scala > 0 AndAlso Not Double.IsInfinity(scala) Then
                m_zoom = scala * DpiCorrente() / 25.4
            End If
            m_cx = x0 + ClientSize.Width / 2.0 / m_zoom
            m_cy = y0 + ClientSize.Height / 2.0 / m_zoom
            m_inOttimizzazione = False
            ModelloModificato()
        End Sub

        ''' <summary>Adatta la vista all'estensione degli elementi visibili, più un margine (percentuale dell'estensione).</summary>
        Public Sub CadVistaOttimizza(Optional margine As Integer = 0)
            m_inOttimizzazione = True
            m_margineOtt = margine
            Ottimizza()
        End Sub

        Private Sub Ottimizza()
            Dim xmin, ymin, xmax, ymax As Double
            If Not m_dis.Estensione(xmin, ymin, xmax, ymax) Then Exit Sub
            Dim w As Double = xmax - xmin
            Dim h As Double = ymax - ymin
            Dim fm As Double = Math.Max(0, m_margineOtt) / 100.0
            xmin -= w * fm : xmax += w * fm
            ymin -= h * fm : ymax += h * fm
            w = xmax - xmin
            h = ymax - ymin
            If w <= 0 AndAlso h <= 0 Then
                w = 1 : h = 1
            End If
            ' oltre ai margini, spazio per le scritte attorno agli elementi (quote, assi)
            Dim bordo As Integer = m_margPixel + Math.Min(20, Math.Min(ClientSize.Width, ClientSize.Height) \ 20)
            Dim larg As Double = Math.Max(1, ClientSize.Width - 2 * bordo)
            Dim alt As Double = Math.Max(1, ClientSize.Height - 2 * bordo)
            Dim zx As Double = If(w > 0, larg / w, Double.MaxValue)
            Dim zy As Double = If(h > 0, alt / h, Double.MaxValue)
            m_zoom = Math.Min(zx, zy)
            If m_zoom <= 0 OrElse Double.IsInfinity(m_zoom) OrElse Double.IsNaN(m_zoom) OrElse m_zoom = Double.MaxValue Then m_zoom = 1
            m_cx = (xmin + xmax) / 2
            m_cy = (ymin + ymax) / 2
            m_sporco = True
            If Not m_sospendi Then Invalidate()
        End Sub

        ''' <summary>Mostra il rettangolo reale dato.</summary>
        Public Sub CadVistaFinestra(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            Dim w As Double = Math.Abs(x2 - x1)
            Dim h As Double = Math.Abs(y2 - y1)
            If w <= 0 AndAlso h <= 0 Then Exit Sub
            Dim zx As Double = If(w > 0, Math.Max(1, ClientSize.Width) / w, Double.MaxValue)
            Dim zy As Double = If(h > 0, Math.Max(1, ClientSize.Height) / h, Double.MaxValue)
            m_zoom = Math.Min(zx, zy)
            m_cx = (x1 + x2) / 2
            m_cy = (y1 + y2) / 2
            m_inOttimizzazione = False
            m_sporco = True
            If Not m_sospendi Then Invalidate()
        End Sub

        Public Function CadPuntoFormDaReale(x As Double, y As Double) As Point
            Dim p As PointF = Pittore.Form(x, y)
            Return New Point(CInt(Math.Round(Math.Max(-1000000, Math.Min(1000000, p.X)))), CInt(Math.Round(Math.Max(-1000000, Math.Min(1000000, p.Y)))))
        End Function

        ''' <summary>Punto reale del pixel dato; con trappola True vi applica la trappola.</summary>
        Public Function CadPuntoRealeDaForm(x As Integer, y As Integer, Optional trappola As Boolean = False) As G2dPunto
            Dim p As G2dPunto = Pittore.Reale(x, y)
            If trappola Then p = Intrappola(p)
            Return p
        End Function

        Public Function CadLunghezzaRealeDaForm(pixel As Integer) As Double
            Return pixel / m_zoom
        End Function

        ''' <summary>Lunghezza reale di una lunghezza in mm sul foglio (scala di CadImpostaScala).</summary>
        Public Function CadLunghezzaRealeDaFoglio(lunghezzaFoglio As Double) As Double
            Return lunghezzaFoglio / m_dis.Scala
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If m_inOttimizzazione Then
                Ottimizza()
            Else
                m_sporco = True
                Invalidate()
            End If
        End Sub
#End Region

#Region "Disegno"
        ''' <summary>Ridisegna dal modello e toglie le linee e i rettangoli temporanei.</summary>
        Public Sub CadFormRidisegna()
            ' il disegno del modello è già nel buffer (rifatto se il modello è cambiato)
            m_sovr.Clear()
            Invalidate()
        End Sub

        Public Sub CadFormLinea(p1 As Point, p2 As Point, pen As Pen)
            m_sovr.Add(NuovaSovr(False, p1, p2, pen))
            Invalidate()
        End Sub

        Public Sub CadFormRettangolo(p1 As Point, p2 As Point, pen As Pen)
            m_sovr.Add(NuovaSovr(True, p1, p2, pen))
            Invalidate()
        End Sub

        Private Shared Function NuovaSovr(rett As Boolean, p1 As Point, p2 As Point, pen As Pen) As Sovrapposizione
            Dim s As New Sovrapposizione
            s.Rettangolo = rett
            s.P1 = p1
            s.P2 = p2
            s.Colore = If(pen IsNot Nothing, pen.Color, Color.Black)
            s.Tratteggio = If(pen IsNot Nothing, pen.DashStyle, DashStyle.Solid)
            If s.Tratteggio = DashStyle.Custom Then s.Tratteggio = DashStyle.Dash
            s.Spessore = If(pen IsNot Nothing, Math.Max(1.0F, pen.Width), 1.0F)
            s.Freccia = pen IsNot Nothing AndAlso pen.EndCap = LineCap.ArrowAnchor
            Return s
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim w As Integer = Math.Max(1, ClientSize.Width)
            Dim h As Integer = Math.Max(1, ClientSize.Height)
            If m_buffer Is Nothing OrElse m_buffer.Width <> w OrElse m_buffer.Height <> h Then
                If m_buffer IsNot Nothing Then m_buffer.Dispose()
                m_buffer = New Bitmap(w, h)
                m_sporco = True
            End If
            If m_sporco Then
                Using g As Graphics = Graphics.FromImage(m_buffer)
                    Pittore.Disegna(g, BackColor, m_selezione)
                    ' banda dei margini nel loro colore
                    If m_modoMargini <> ModoMargini.Nessuno AndAlso m_margPixel > 0 Then
                        Using br As New SolidBrush(m_margCol)
                            g.FillRectangle(br, 0, 0, w, m_margPixel)
                            g.FillRectangle(br, 0, h - m_margPixel, w, m_margPixel)
                            g.FillRectangle(br, 0, 0, m_margPixel, h)
                            g.FillRectangle(br, w - m_margPixel, 0, m_margPixel, h)
                        End Using
                    End If
                End Using
                m_sporco = False
            End If
            e.Graphics.DrawImageUnscaled(m_buffer, 0, 0)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            For Each s As Sovrapposizione In m_sovr
                Using pen As New Pen(s.Colore, s.Spessore)
                    pen.DashStyle = s.Tratteggio
                    If s.Freccia Then pen.CustomEndCap = New AdjustableArrowCap(4, 4)
                    If s.Rettangolo Then
                        Dim r As New Rectangle(Math.Min(s.P1.X, s.P2.X), Math.Min(s.P1.Y, s.P2.Y), Math.Abs(s.P2.X - s.P1.X), Math.Abs(s.P2.Y - s.P1.Y))
                        e.Graphics.DrawRectangle(pen, r)
                    Else
                        e.Graphics.DrawLine(pen, s.P1, s.P2)
                    End If
                End Using
            Next
        End Sub

        ''' <summary>Immagine del disegno (vista corrente) larga larghezza pixel.</summary>
        Public Function CadImmagineBitmap(larghezza As Integer) As Bitmap
            Dim cw As Integer = Math.Max(1, ClientSize.Width)
            Dim ch As Integer = Math.Max(1, ClientSize.Height)
            If larghezza <= 0 Then larghezza = cw
            Dim f As Double = larghezza / CDbl(cw)
            Dim alt As Integer = Math.Max(1, CInt(Math.Round(ch * f)))
            Dim bmp As New Bitmap(larghezza, alt)
            Dim pit As New CadPittore(m_dis, m_zoom * f, m_cx, m_cy, larghezza, alt, DpiCorrente() * f)
            Using g As Graphics = Graphics.FromImage(bmp)
                pit.Disegna(g, BackColor, Nothing)
            End Using
            Return bmp
        End Function

        ''' <summary>
        ''' Copia negli appunti l'immagine del disegno. L'immagine non si libera: sotto X11 Mono la tiene e la
        ''' serializza solo quando qualcuno chiede gli appunti.
        ''' </summary>
        Public Sub CadAppuntiCopiaTutto()
            Clipboard.SetImage(CadImmagineBitmap(Math.Max(1200, ClientSize.Width)))
        End Sub
#End Region

#Region "Ricerca, nodi e selezione"
        ''' <summary>
        ''' Cerca l'elemento con informazioni più in alto (ultimo disegnato) entro distanza pixel dal punto,
        ''' sui livelli visibili e leggibili: nome = tipo di elemento ("Cerchio", "Blocco"...), info = la sua
        ''' stringa (quella del blocco per gli elementi di un blocco). Stringhe vuote se nulla è trovato.
        ''' </summary>
        Public Function CadRicercaInfo(x As Integer, y As Integer, distanza As Integer, ByRef nome As String, ByRef info As String) As Boolean
            nome = ""
            info = ""
            Dim pit As CadPittore = Pittore
            Dim p As G2dPunto = pit.Reale(x, y)
            Dim toll As Double = distanza / m_zoom
            Dim livelli As List(Of CadLivello) = m_dis.Livelli.Lista
            For il As Integer = livelli.Count - 1 To 0 Step -1
                Dim l As CadLivello = livelli(il)
                If Not l.Visibile OrElse Not l.Leggibile Then Continue For
                Dim prims As List(Of CadPrimitiva) = m_dis.PrimitiveLivello(l)
                For ip As Integer = prims.Count - 1 To 0 Step -1
                    Dim pr As CadPrimitiva = prims(ip)
                    Dim inf As String = pr.InfoEffettiva
                    If inf = "" Then Continue For
                    If pit.Distanza(pr, p) <= toll Then
                        nome = CadPittore.NomeTipo(pr)
                        info = inf
                        Return True
                    End If
                Next
            Next
            Return False
        End Function

        Public Property CadNodiAttivi As Boolean
            Get
                Return m_nodiAttivi
            End Get
            Set(value As Boolean)
                m_nodiAttivi = value
                If Not value Then m_nodiBloccati = 0
            End Set
        End Property

        ''' <summary>
        ''' Blocca il punto di controllo di blocco più vicino entro CadNodiDistanza pixel (livelli visibili e
        ''' modificabili) e lo restituisce; senza nodo vicino restituisce p e nessun nodo resta bloccato.
        ''' </summary>
        Public Function CadNodiBlocca(p As G2dPunto) As G2dPunto
            m_nodiBloccati = 0
            If Not m_nodiAttivi Then Return p
            Dim toll2 As Double = (m_nodiDistanza / m_zoom) ^ 2
            Dim migliore As G2dPunto = p
            For Each l As CadLivello In m_dis.Livelli.Lista
                If Not l.Visibile OrElse Not l.Modificabile Then Continue For
                For Each el As CadPrimitiva In l.Elementi
                    If el.Tipo <> CadTipoPrimitiva.Blocco OrElse el.Blocco Is Nothing Then Continue For
                    For i As Integer = 0 To el.Blocco.PcNum - 1
                        Dim q As G2dPunto = el.Blocco.PcVal(i)
                        Dim d2 As Double = (q.x - p.x) ^ 2 + (q.y - p.y) ^ 2
                        If d2 <= toll2 Then
                            toll2 = d2
                            migliore = q
                            m_nodiBloccati = 1
                        End If
                    Next
                Next
            Next
            Return migliore
        End Function

        Public Function CadNodiBloccati() As Integer
            Return m_nodiBloccati
        End Function

        ''' <summary>Seleziona l'elemento più in alto entro toll (reale) da (x, y) sui livelli selezionabili; restituisce quanti ne sono selezionati.</summary>
        Public Function CadSelCreaUno(x As Double, y As Double, toll As Double, modo As Cad.MCSelezione) As Integer
            m_selezione.Clear()
            Dim pit As CadPittore = Pittore
            Dim p As New G2dPunto(x, y)
            Dim livelli As List(Of CadLivello) = m_dis.Livelli.Lista
            For il As Integer = livelli.Count - 1 To 0 Step -1
                Dim l As CadLivello = livelli(il)
                If Not l.Visibile OrElse Not l.Selezionabile Then Continue For
                For ip As Integer = l.Elementi.Count - 1 To 0 Step -1
                    Dim el As CadPrimitiva = l.Elementi(ip)
                    Dim trovato As Boolean = False
                    If el.Tipo = CadTipoPrimitiva.Blocco Then
                        For Each pr As CadPrimitiva In el.PrimitiveBlocco(m_dis.Stili)
                            If pit.Distanza(pr, p) <= toll Then trovato = True : Exit For
                        Next
                    Else
                        trovato = pit.Distanza(el, p) <= toll
                    End If
                    If trovato Then
                        m_selezione.Add(el)
                        ModelloModificato()
                        Return m_selezione.Count
                    End If
                Next
            Next
            ModelloModificato()
            Return 0
        End Function

        Public Sub CadSelNessuno()
            m_selezione.Clear()
            ModelloModificato()
        End Sub
#End Region

#Region "Trappole"
        Public Property CadTrappolaAttiva As Boolean
            Get
                Return m_trapAttiva
            End Get
            Set(value As Boolean)
                m_trapAttiva = value
            End Set
        End Property

        Public Sub CadTrappolaAttivaTipo(tipo As CadTipoTrappola, attiva As Boolean)
            m_trapTipi(tipo) = attiva
        End Sub

        Private Function TipoAttivo(t As CadTipoTrappola) As Boolean
            Dim v As Boolean
            Return m_trapTipi.TryGetValue(t, v) AndAlso v
        End Function

        Public Property CadTrappolaGrigliaOrigine As G2dPunto
            Get
                Return m_grigliaOrigine
            End Get
            Set(value As G2dPunto)
                m_grigliaOrigine = value
            End Set
        End Property

        Public Property CadTrappolaGrigliaPassoX As Double
            Get
                Return m_grigliaPassoX
            End Get
            Set(value As Double)
                m_grigliaPassoX = value
            End Set
        End Property

        Public Property CadTrappolaGrigliaPassoY As Double
            Get
                Return m_grigliaPassoY
            End Get
            Set(value As Double)
                m_grigliaPassoY = value
            End Set
        End Property

        ''' <summary>Ultimo punto chiave (l'ultimo punto cliccato), o zero per annullarlo.</summary>
        Public Property CadTrappolaPuntoChiave As G2dPunto
            Get
                Return m_puntoChiave
            End Get
            Set(value As G2dPunto)
                m_puntoChiave = value
            End Set
        End Property

        ''' <summary>
        ''' Applica la trappola: con Pv il vertice o punto di controllo più vicino entro CadTrappolaDistanza
        ''' pixel sui livelli visibili e intrappolabili; altrimenti con Gp il nodo di griglia più vicino;
        ''' altrimenti il punto stesso.
        ''' </summary>
        Private Function Intrappola(p As G2dPunto) As G2dPunto
            If Not m_trapAttiva Then Return p
            If TipoAttivo(CadTipoTrappola.Pv) Then
                Dim toll2 As Double = (m_trapDistanza / m_zoom) ^ 2
                Dim trovato As Boolean = False
                Dim migliore As G2dPunto = p
                For Each l As CadLivello In m_dis.Livelli.Lista
                    If Not l.Visibile OrElse Not l.Intrappolabile Then Continue For
                    For Each el As CadPrimitiva In l.Elementi
                        For Each q As G2dPunto In PuntiTrappola(el)
                            Dim d2 As Double = (q.x - p.x) ^ 2 + (q.y - p.y) ^ 2
                            If d2 <= toll2 Then
                                toll2 = d2
                                migliore = q
                                trovato = True
                            End If
                        Next
                    Next
                Next
                If trovato Then Return migliore
            End If
            If TipoAttivo(CadTipoTrappola.Gp) AndAlso m_grigliaPassoX > 0 AndAlso m_grigliaPassoY > 0 Then
                Dim gx As Double = m_grigliaOrigine.x + Math.Round((p.x - m_grigliaOrigine.x) / m_grigliaPassoX) * m_grigliaPassoX
                Dim gy As Double = m_grigliaOrigine.y + Math.Round((p.y - m_grigliaOrigine.y) / m_grigliaPassoY) * m_grigliaPassoY
                Return New G2dPunto(gx, gy)
            End If
            Return p
        End Function

        ''' <summary>Punti agganciabili di un elemento: vertici delle primitive, punti di controllo dei blocchi.</summary>
        Private Iterator Function PuntiTrappola(el As CadPrimitiva) As IEnumerable(Of G2dPunto)
            Select Case el.Tipo
                Case CadTipoPrimitiva.Blocco
                    If el.Blocco IsNot Nothing Then
                        Dim n As Integer = el.Blocco.PcNum
                        For i As Integer = 0 To n - 1
                            Yield el.Blocco.PcVal(i)
                        Next
                    End If
                Case CadTipoPrimitiva.Segmento, CadTipoPrimitiva.Poligono, CadTipoPrimitiva.Polilinea
                    If el.Punti IsNot Nothing Then
                        For Each q As G2dPunto In el.Punti
                            Yield q
                        Next
                    End If
                Case CadTipoPrimitiva.Arco
                    Yield el.Punti(0)
                    Yield el.Punti(2)
                Case CadTipoPrimitiva.Cerchio
                    Yield el.Punti(0)
            End Select
        End Function
#End Region

#Region "Mouse"
        Private Function ArgomentiMouse(e As MouseEventArgs) As ISCadMouseEventArgs
            Dim reale As G2dPunto = Pittore.Reale(e.X, e.Y)
            Return New ISCadMouseEventArgs(e.Location, reale, Intrappola(reale))
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent ISCadMouseMove(Me, ArgomentiMouse(e))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button = MouseButtons.Left Then
                RaiseEvent ISCadMouseClick(Me, ArgomentiMouse(e))
            End If
        End Sub

#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso m_buffer IsNot Nothing Then
                m_buffer.Dispose()
                m_buffer = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
