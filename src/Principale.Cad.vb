' Provides the main form's drawing-area behaviour: a live preview while the mouse moves during the
' active drawing function, snap settings read from the toolbar, full redraw, window zoom, distance
' measurement, keyboard shortcuts, closing and drag acceptance. FunzMouseMove branches on f_funatt
' and only draws once f_indat is above zero, using f_pun for the points already entered. Previews
' go on the "Temporaneo" and "Temporaneo2" layers, which are emptied and refilled rather than
' kept. Moving a point writes new coordinates into the shared gp_ arrays and then calls
' CadDisegnaTutto, which rebuilds every layer from those arrays.
Imports Microsoft.VisualBasic.MsgBoxStyle
Imports OmniaIS.Omnia
Imports OmniaIS
Imports System.Math

Partial Public Class Principale
    Inherits System.Windows.Forms.Form

  'Variabili 2D (interne)

  Private Sub FunzMouseMove(ByVal e As CtrMiniCad.ISCadMouseEventArgs)

    ' With no active function a mouse move draws nothing, and the early exit also skips the redraw
    ' below.
    If f_funatt = NumeroFunzione.Nessuna Then Exit Sub

    Select Case f_funatt
      Case NumeroFunzione.DisegnaStratoPolilinea, NumeroFunzione.DisegnaSegmentoTangente, NumeroFunzione.DisegnaFaldaPolilinea, NumeroFunzione.DisegnaSuperficieGener 'Polilinea 2D
        ' Redrawing first restores the committed drawing, so the previous rubber-band preview
        ' disappears before the new one is painted.
        m_minicad.CadFormRidisegna()


        If f_indat > 0 Then
          Dim pn As New Pen(Color.Black, 2)
          pn.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
          pn.SetLineCap(Drawing2D.LineCap.Flat, Drawing2D.LineCap.ArrowAnchor, Drawing2D.DashCap.Flat)
          ' Draws the chain of entered vertices; with a single point the upper bound is -1, so the
          ' loop is skipped and only the segment to the cursor appears.
          For i As Integer = 0 To f_pun.Numero - 2
            m_minicad.CadFormLinea(m_minicad.CadPuntoFormDaReale(f_pun.Punto(i).x, f_pun.Punto(i).y), m_minicad.CadPuntoFormDaReale(f_pun.Punto(i + 1).x, f_pun.Punto(i + 1).y), pn)
          Next
          ' The last segment ends at the raw mouse position in form coordinates, not at the
          ' snapped point.
          m_minicad.CadFormLinea(m_minicad.CadPuntoFormDaReale(f_pun.Punto(f_pun.Numero - 1).x, f_pun.Punto(f_pun.Numero - 1).y), e.PuntoMouse, pn)
          ' A new GDI pen is created on every mouse event, so it is disposed here each time.
          pn.Dispose()
        End If

        Exit Sub

      Case NumeroFunzione.DisegnaCarico
        m_minicad.CadFormRidisegna()
        If f_indat > 0 Then
          ' Only type 1 (load on layer) follows the ground; any other type is previewed with both
          ' ends on the first entered point.
          If gp_tipcar(gp_carsel) = 1 Then 'carico su strato
            Dim y As Double 'ordinata del punto
            Dim x As Double 'ascissa del punto

            'una volta trovato il punto strato va trovato l'originepunto [punto sullo strato che è quota del carico]
            If TrovaySuperiore(e.TrappolaPuntoReale.x) = Double.PositiveInfinity Then
              ' When TrovaySuperiore gives PositiveInfinity at the snapped x, the snapped y is
              ' kept and Correggix adjusts x; otherwise x is kept and y is taken from
              ' TrovaySuperiore at that x.
              y = e.TrappolaPuntoReale.y
              x = Correggix(e.TrappolaPuntoReale.x, e.TrappolaPuntoReale.y)
            Else
              y = TrovaySuperiore(e.TrappolaPuntoReale.x) 'ordinata punto
              x = e.TrappolaPuntoReale.x 'ascissa punto
            End If
            Dim pn As New G2dPunto(x, y) 'punto sullo strato che servirà come origine per le quote di carico

            ' The returned points become intermediate vertices, so the load is drawn piece by
            ' piece: first point to the first returned point, then each consecutive pair, then the
            ' last one to pn, with the piece index as the last argument; with 2 returned points
            ' the indices are 0, 1 and 2.
            Dim f_pun_temp As G2dInsPunti = TrovaPuntiSuperiori(f_pun.Punto(0).x, f_pun.Punto(0).y, pn.x, pn.y)
            ' Rendering is suspended while the temporary layer is emptied and refilled, so the
            ' preview is painted once and holds only the current load.
            m_minicad.CadSospendiDisegno = True
            m_minicad.CadLivelli.Attiva("Temporaneo")
            m_minicad.CadSvuotaLivelloAttivo()
            If f_pun_temp.Numero > 0 Then
              DisegnaCarico(m_minicad, gp_carsel, f_pun.Punto(0), f_pun_temp.Punto(0), 0)
              For i As Integer = 0 To f_pun_temp.Numero - 2
                DisegnaCarico(m_minicad, gp_carsel, f_pun_temp.Punto(i), f_pun_temp.Punto(i + 1), i + 1)
              Next
              DisegnaCarico(m_minicad, gp_carsel, f_pun_temp.Punto(f_pun_temp.Numero - 1), pn, f_pun_temp.Numero)
            Else
              ' With no intermediate points the load is a single piece, index 0, from the first
              ' point to pn.
              DisegnaCarico(m_minicad, gp_carsel, f_pun.Punto(0), pn, 0)
            End If
            m_minicad.CadSospendiDisegno = False
          Else
            DisegnaCarico(m_minicad, gp_carsel, f_pun.Punto(0), f_pun.Punto(0), 0)
          End If

        End If
        Exit Sub
      Case NumeroFunzione.ZoomFinestra
        m_minicad.CadFormRidisegna()
        If f_indat > 0 Then
          Dim pn As New Pen(Color.Black, 2)
          pn.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
          pn.SetLineCap(Drawing2D.LineCap.Flat, Drawing2D.LineCap.ArrowAnchor, Drawing2D.DashCap.Flat)
          ' The rectangle spans from the first corner to the current cursor position.
          m_minicad.CadFormRettangolo(m_minicad.CadPuntoFormDaReale(f_pun.Punto(0).x, f_pun.Punto(0).y), e.PuntoMouse, pn)
          pn.Dispose()
        End If

        Exit Sub

      Case NumeroFunzione.MisuraDistanza
        ' Trappola draws or clears the snap marker on "Temporaneo2" before the view is refreshed.
        Trappola()
        m_minicad.CadFormRidisegna()
        If f_indat > 0 Then
          Dim pn As New Pen(Color.Black, 2)
          pn.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
          pn.SetLineCap(Drawing2D.LineCap.Flat, Drawing2D.LineCap.ArrowAnchor, Drawing2D.DashCap.Flat)
          m_minicad.CadFormLinea(m_minicad.CadPuntoFormDaReale(f_pun.Punto(0).x, f_pun.Punto(0).y), e.PuntoMouse, pn)
          pn.Dispose()
        End If
        Exit Sub

      Case NumeroFunzione.SpostaPunto
        If f_indat > 0 Then
          ' The point follows the snapped position, but the tooltip shows the raw cursor
          ' coordinates times 100 with no decimals, so x = 1.234 shows as 1,234 → "123".
          f_pun.Punto(0) = e.TrappolaPuntoReale
          Dim x As String = String.Format("x = {0:N0}, y = {1:N0}", e.PuntoReale.x * 100, e.PuntoReale.y * 100)
          ttp_puntatore.SetToolTip(m_minicad, x)

          'SPOSTAMENTO PUNTO

          If f_ipunistr.Numero > 0 Then
            ' Every listed vertex, indexed by Ele1 and Ele2 in gp_xistra/gp_yistra, goes to the
            ' same point, so vertices shared by several layers stay together.
            For ik As Integer = 0 To f_ipunistr.Numero - 1
              gp_xistra(f_ipunistr.Item(ik).Ele1, f_ipunistr.Item(ik).Ele2) = f_pun.Punto(0).x
              gp_yistra(f_ipunistr.Item(ik).Ele1, f_ipunistr.Item(ik).Ele2) = f_pun.Punto(0).y
            Next
          Else
            If f_ipuninte.Numero > 0 Then
              ' Only the first f_ipuninte entry is used: Ele1 picks the element family, Ele2.Ele1
              ' the element index and Ele2.Ele2 which reference point was grabbed; any other
              ' family value changes nothing.
              Select Case f_ipuninte.Item(0).Ele1
                Case 0 'muri
                  If f_ipuninte.Item(0).Ele2.Ele2 = 1 Then ' punto A
                    ' The grabbed point is converted back to the stored insertion point by
                    ' subtracting offsets read from the type record gp_punmur(index); for point A
                    ' with gp_suoalt 0.5, a cursor at y = 5 stores y = 4.5.
                    gp_xmur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x
                    gp_ymur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_suoalt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1))
                  ElseIf f_ipuninte.Item(0).Ele2.Ele2 = 2 Then ' punto B
                    ' Point B shifts x by gp_suoval from the type record, and y uses the same
                    ' gp_suoalt offset as A.
                    gp_xmur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_suoval(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1))
                    gp_ymur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_suoalt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1))
                  ElseIf f_ipuninte.Item(0).Ele2.Ele2 = 3 Then ' punto C
                    ' Point C also adds gp_muralt times the tangent of gp_murval in degrees; with
                    ' gp_muralt 3 and gp_murval 10 the x offset grows by about 0.53, and y drops
                    ' by gp_suoalt plus gp_muralt.
                    gp_xmur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_suoval(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) + _
                                                            gp_muralt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) * Tan(gp_murval(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) * PI / 180)
                    gp_ymur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_suoalt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) - gp_muralt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1))
                  ElseIf f_ipuninte.Item(0).Ele2.Ele2 = 4 Then ' punto D
                    ' Point D uses gp_murbas minus gp_suomon and subtracts the
                    ' gp_muralt·tan(gp_murmon) term, with the same vertical offset as C.
                    gp_xmur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_murbas(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) - gp_suomon(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) - _
                                                            gp_muralt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) * Tan(gp_murmon(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) * PI / 180)
                    gp_ymur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_suoalt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1)) - gp_muralt(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1))
                  ElseIf f_ipuninte.Item(0).Ele2.Ele2 = 7 Then ' punto Mon
                    ' Point code 7 offsets x by gp_murbas only and keeps y unchanged.
                    gp_xmur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_murbas(gp_punmur(f_ipuninte.Item(0).Ele2.Ele1))
                    gp_ymur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y
                  Else
                    ' Any other point code puts the insertion point directly on the cursor.
                    gp_xmur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x
                    gp_ymur(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y
                  End If


                Case 1 'gradini
                  If f_ipuninte.Item(0).Ele2.Ele2 = 1 Then ' punto A riguarda le alzate
                    ' Point A moves back along the direction given by gp_grainc (in degrees) by
                    ' gp_grangr·gp_graxgr; with 4, 0.3 and 0 degrees, x drops by 1.2 and y is
                    ' unchanged.
                    gp_xgra(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x - gp_grangr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * gp_graxgr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * Cos(gp_grainc(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * PI / 180)
                    gp_ygra(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_grangr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * gp_graxgr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * Sin(gp_grainc(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * PI / 180)
                  ElseIf f_ipuninte.Item(0).Ele2.Ele2 = 2 Then ' punto B riguarda le pedate
                    ' Point B uses gp_grangr·gp_grahgr along the perpendicular direction (sin for
                    ' x, minus cos for y) of the same angle.
                    gp_xgra(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_grangr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * gp_grahgr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * Sin(gp_grainc(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * PI / 180)
                    gp_ygra(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_grangr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * gp_grahgr(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * Cos(gp_grainc(gp_pungra(f_ipuninte.Item(0).Ele2.Ele1)) * PI / 180)
                  Else
                    gp_xgra(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x
                    gp_ygra(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y
                  End If

                Case 2
                  gp_xtir(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x
                  gp_ytir(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y
                Case 3
                  If f_ipuninte.Item(0).Ele2.Ele2 = 1 Then ' sinistro
                    ' k is the type record for this element; theta converts its gp_terinc from
                    ' degrees to radians for Tan.
                    Dim k As Integer = gp_punter(f_ipuninte.Item(0).Ele2.Ele1)
                    Dim theta As Double = gp_terinc(k) * PI / 180
                    ' The left point is offset by gp_ternel·gp_terint vertically and by that
                    ' amount times tan(theta) horizontally; with 2, 0.5 and theta 0, x is kept and
                    ' y drops by 1.
                    gp_xter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_ternel(k) * gp_terint(k) * Tan(theta)
                    gp_yter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_ternel(k) * gp_terint(k)

                  ElseIf f_ipuninte.Item(0).Ele2.Ele2 = 2 Then ' destro
                    Dim k As Integer = gp_punter(f_ipuninte.Item(0).Ele2.Ele1)
                    Dim theta As Double = gp_terinc(k) * PI / 180
                    ' The right point adds gp_terlun to the same offsets as the left point.
                    gp_xter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_terlun(k) + gp_ternel(k) * gp_terint(k) * Tan(theta)
                    gp_yter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y - gp_ternel(k) * gp_terint(k)

                  ElseIf f_ipuninte.Item(0).Ele2.Ele2 = 3 Then ' punto (lun,0)
                    Dim k As Integer = gp_punter(f_ipuninte.Item(0).Ele2.Ele1)
                    ' Point code 3 removes only the horizontal length gp_terlun.
                    gp_xter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x + gp_terlun(k)
                    gp_yter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y

                  Else ' punto (lun, -dislun)
                    ' Any other code puts the insertion point directly on the cursor.
                    gp_xter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x
                    gp_yter(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y
                  End If
                Case 4
                  gp_xpal(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).x
                  gp_ypal(f_ipuninte.Item(0).Ele2.Ele1) = f_pun.Punto(0).y

              End Select

            End If
          End If

          ' The whole drawing is rebuilt from the updated arrays without optimising the view, so
          ' the zoom does not change while dragging.
          CadDisegnaTutto(False)


        End If
        Exit Sub
    End Select

  End Sub

  ''' <summary>
  ''' Unchecks both the snap and grid boxes as well as disabling every snap control, so a later
  ''' CadImpostaTrappola would read snap as off.
  ''' </summary>
  Private Sub CadSpegniTrappola()
    m_minicad.CadTrappolaAttiva = False
    m_minicad.CadNodiAttivi = False
    sgnaps.Checked = False
    sgnaps_griglia.Checked = False
    sgnaps_griglia.Enabled = False
    sgnaps_x0.Enabled = False
    sgnaps_y0.Enabled = False
    sgnaps_px.Enabled = False
    sgnaps_py.Enabled = False
    sgnaps_orto.Enabled = False
    sgnaps_inte.Enabled = False
    sgnaps_elenodi.Enabled = False
  End Sub

  ''' <summary>
  ''' Enables the option controls to match the checkboxes, then copies every setting into the
  ''' control; the grid origin and step fields are enabled only when both snap and grid are checked.
  ''' </summary>
  Private Sub CadImpostaTrappola()

    sgnaps_griglia.Enabled = sgnaps.Checked

    sgnaps_x0.Enabled = (sgnaps.Checked AndAlso sgnaps_griglia.Checked)
    sgnaps_y0.Enabled = (sgnaps.Checked AndAlso sgnaps_griglia.Checked)
    sgnaps_px.Enabled = (sgnaps.Checked AndAlso sgnaps_griglia.Checked)
    sgnaps_py.Enabled = (sgnaps.Checked AndAlso sgnaps_griglia.Checked)

    sgnaps_orto.Enabled = sgnaps.Checked
    sgnaps_inte.Enabled = sgnaps.Checked
    sgnaps_elenodi.Enabled = sgnaps.Checked

    Dim a_ogrid As Boolean
    Dim a_ognod As Boolean
    Dim a_oorto As Boolean
    Dim a_otang As Boolean
    Dim a_oint As Boolean

    Dim a_gx0 As Double
    Dim a_gy0 As Double
    Dim a_gpx As Double
    Dim a_gpy As Double

    ' The key point is reset to zero each time the settings are applied.
    m_minicad.CadTrappolaPuntoChiave = G2dPunto.Zero


    'trappola su oggetti

    a_ogrid = sgnaps.Checked
    ' The main snap box drives both CadTrappolaAttiva and CadNodiAttivi, while the grid box drives
    ' only the Gp snap type.
    a_ognod = (sgnaps_griglia.Checked) 'attiva snap su nodi griglia
    a_oorto = sgnaps_orto.Checked
    a_oint = sgnaps_inte.Checked
    a_otang = sgnaps_elenodi.Checked

    'origine
    a_gx0 = 0
    ' TryParse sets the value to 0 when it fails, so the preset above is overwritten, and the
    ' fallback keeps the control's current value; text that does not parse in the current culture
    ' leaves the setting unchanged.
    If Not Double.TryParse(sgnaps_x0.Text, a_gx0) Then
      a_gx0 = m_minicad.CadTrappolaGrigliaOrigine.x
    End If

    a_gy0 = 0
    If Not Double.TryParse(sgnaps_y0.Text, a_gy0) Then
      a_gy0 = m_minicad.CadTrappolaGrigliaOrigine.y
    End If

    'passo griglia
    a_gpx = 100
    If Not Double.TryParse(sgnaps_px.Text, a_gpx) Then
      a_gpx = m_minicad.CadTrappolaGrigliaPassoX
    End If

    a_gpy = 100
    If Not Double.TryParse(sgnaps_py.Text, a_gpy) Then
      a_gpy = m_minicad.CadTrappolaGrigliaPassoY
    End If

    m_minicad.CadTrappolaAttiva = a_ogrid
    m_minicad.CadTrappolaAttivaTipo(CadTipoTrappola.Pv, a_otang)
    m_minicad.CadTrappolaAttivaTipo(CadTipoTrappola.Gp, a_ognod)
    ' The intersection box switches three snap types together: Pi, PTl and PTc.
    m_minicad.CadTrappolaAttivaTipo(CadTipoTrappola.Pi, a_oint)
    m_minicad.CadTrappolaAttivaTipo(CadTipoTrappola.LMp, a_oorto)
    m_minicad.CadTrappolaAttivaTipo(CadTipoTrappola.PTl, a_oint)
    m_minicad.CadTrappolaAttivaTipo(CadTipoTrappola.PTc, a_oint)

    m_minicad.CadTrappolaGrigliaOrigine = New G2dPunto(a_gx0, a_gy0)
    m_minicad.CadTrappolaGrigliaPassoX = a_gpx
    m_minicad.CadTrappolaGrigliaPassoY = a_gpy
    m_minicad.CadNodiAttivi = a_ogrid

  End Sub

  ''' <summary>
  ''' Computes the scale that shows the whole drawing from the client size and a temporary Graphics,
  ''' then applies it with both offsets at zero.
  ''' </summary>
  Private Sub CadImpostaScala()
    '(normalmente, la mostra dell'intero disegno)

    With ClientSize
      'calcola la scala corrispondente alla mostra intero
      Dim g As Graphics = CreateGraphics()
      Dim csc As Double
      csc = ModuloDisegni.ScalaDisegnoStrati(ClientSize, g)
      ' CreateGraphics returns a new object on each call, so it is disposed as soon as the scale
      ' is known.
      g.Dispose()

      'determina la scala
      m_minicad.CadImpostaScala(csc, 0, 0)
    End With

  End Sub
  ''' <summary>
  ''' Clears all layers and styles and redraws everything, with rendering suspended until the end;
  ''' each display checkbox (name, vertices, index, coordinates) drives both the layer and the falda
  ''' option, and ottim fits the view to the whole drawing.
  ''' </summary>
  Public Sub CadDisegnaTutto(Optional ByVal ottim As Boolean = False)
    m_minicad.CadSospendiDisegno = True 'sospende il rendering dei dati per inserimento piu' elementi
    m_minicad.CadSvuotaLivelliEStili() 'inizializza il controllo
    Dim op As New OpzioniDisegnoPendio
    op.DisegnaOrigineAssi = OrigineAssi.Checked
    op.DisegnaAssiLimiti = AssiLimiti.Checked
    op.DisegnaStratiNome = NomeInfo.Checked
    op.DisegnaStratiVertici = Vertici.Checked
    op.DisegnaStratiVerticiIndice = NumeroVertici.Checked
    op.DisegnaStratiVerticiCoord = CoordVertici.Checked
    op.DisegnaFaldaNome = NomeInfo.Checked
    op.DisegnaFaldaVertici = Vertici.Checked
    op.DisegnaFaldaVerticiIndice = NumeroVertici.Checked
    op.DisegnaFaldaVerticiCoord = CoordVertici.Checked

    ModuloDisegni.DisegnaTutto(m_minicad, op)

    If ottim Then
      m_minicad.CadVistaOttimizza(2) 'ridisegna pertanto intero progetto
    End If
    m_minicad.CadSospendiDisegno = False
  End Sub

  ''' <summary>
  ''' When gp_snap is set, marks vertex (gp_indTrovP, gp_indTrovS) with three concentric circles of
  ''' radius 0.8, 0.5 and 0.3 on "Temporaneo2"; otherwise that layer is emptied.
  ''' </summary>
  Public Sub Trappola()

    If gp_snap Then
      Dim x As G2dPunto = New G2dPunto(gp_xistra(gp_indTrovP, gp_indTrovS), gp_yistra(gp_indTrovP, gp_indTrovS))
      m_minicad.CadLivelli.Attiva("Temporaneo2")
      m_minicad.CadAggiungiCerchio(x, 0.8, "", Color.Blue)
      m_minicad.CadAggiungiCerchio(x, 0.5, "", Color.Aquamarine)
      m_minicad.CadAggiungiCerchio(x, 0.3, "", Color.Azure)
    ElseIf gp_snap = False Then
      m_minicad.CadLivelli.Attiva("Temporaneo2")
      m_minicad.CadSvuotaLivelloAttivo()
    End If
    Exit Sub
  End Sub

  Public Sub ZoomFinestra(ByVal p1 As G2dPunto, ByVal p2 As G2dPunto)
    Dim px1 As Double
    Dim py1 As Double
    Dim px2 As Double
    Dim py2 As Double

    ' Normalises the corners so the zoom window is valid whichever way the user dragged: p1 (5,1)
    ' and p2 (2,4) give (2,1)-(5,4).
    px1 = Math.Min(p1.x, p2.x)
    py1 = Math.Min(p1.y, p2.y)
    px2 = Math.Max(p1.x, p2.x)
    py2 = Math.Max(p1.y, p2.y)

    m_minicad.CadVistaFinestra(px1, py1, px2, py2)
  End Sub

  Public Sub MisuraDistanza(ByVal p0 As G2dPunto, ByVal p1 As G2dPunto)
    ' A squared distance of zero means the points coincide, so nothing is drawn or shown; the
    ' message multiplies the length by 100 and labels it cm, so 1.2345 reads 123.45.
    Dim f_val As Double 'valore letto per la distanza

    'Controllo che la distanza esista in quanto sono due punti distinti
    If G2d.DistanzaPuntoPunto2(p0, p1) <= 0 Then Exit Sub

    'misura e conversione
    f_val = Sqrt(G2d.DistanzaPuntoPunto2(p0, p1))

    m_minicad.CadLivelli.Attiva("Temporaneo2")

    'disegna elemento geometrico
    m_minicad.CadStili.AttivaStileTratto("Predefinito")
    ' A new line style with width 0.4 is added, and the segment is drawn in semi-transparent blue
    ' on "Temporaneo2".
    Dim stl As CadStileTratto = m_minicad.CadStili.AggiungiStileTratto(2, True)
    stl.Tratto.Spessore = 0.4
    m_minicad.CadAggiungiSegmento(p0, p1, "", Color.FromArgb(120, 0, 0, 200))

    'messaggio
    MessageBox.Show(String.Format("Valore Distanza misurata = {0:N2} cm", f_val * 100), _
                    "IS Geopendii", MessageBoxButtons.OK, MessageBoxIcon.Information)

    ' MessageBox.Show is modal, so the segment stays visible only until the message is dismissed,
    ' and then this layer is emptied.
    m_minicad.CadSvuotaLivelloAttivo()

  End Sub
  Private Sub Principale_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' Escape cancels the current function through FunzAnnulla; Enter ends it by calling the menu
    ' handler directly with Nothing arguments.
    If e.KeyCode = Keys.Escape Then 'tasto ESC
      FunzAnnulla()
    ElseIf e.KeyCode = Keys.Enter Then 'tasto Invio
      ChiudiFunzioneToolStripMenuItem_Click(Nothing, Nothing)
    End If

  End Sub

  Private Sub Principale_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' Marking the data as modified means ProgEsciFile always treats the project as changed on
    ' exit, and its return value decides whether closing is cancelled.
    g_dp.DatiModificati = True

    e.Cancel = g_dp.ProgEsciFile(SaveFileDialog1, AddressOf FileSalva, True, True)

  End Sub

  Private Sub m_minicad_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_minicad.DragEnter

    If e.Data.GetDataPresent(GetType(ScaRinLista)) OrElse _
       e.Data.GetDataPresent(GetType(InterventoLista)) OrElse _
       e.Data.GetDataPresent(GetType(TerreniLista)) Then
      ' Only the three list types are accepted while the left mouse button is held (read from
      ' MouseButtons: Mono leaves KeyState at 0 in a drag), as a copy, if the source allows copying.
      If (Control.MouseButtons And MouseButtons.Left) = MouseButtons.Left Then
        e.Effect = e.AllowedEffect And DragDropEffects.Copy
      Else
        e.Effect = DragDropEffects.None
      End If
    Else
      e.Effect = DragDropEffects.None
    End If

  End Sub
End Class
