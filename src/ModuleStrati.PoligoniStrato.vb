Option Strict Off
Option Explicit On

Imports System.Linq
Imports OmniaIS

Partial Public Module ModuleStrati
    ''' <summary>
    ''' Splits layer istrato of set istr into polygons stored through AggiungiPoligonoStrato. A
    ''' polygon with two vertices or fewer counts as absent: such a layer adds nothing, and such a
    ''' fal or ter polygon is not used. Every stored polygon has x only at xmin or xmax, so the
    ''' layer is read as a band between straight edges.
    ''' </summary>
    Public Sub ComponiPoligonoStrato(ByVal istr As Integer, ByVal istrato As Integer, ByVal nverstr As Integer, ByVal xverstr() As Double, ByVal yverstr() As Double, ByVal nverfal As Integer, ByVal xverfal() As Double, ByVal yverfal() As Double, ByVal nverter As Integer, ByVal xverter() As Double, ByVal yverter() As Double, ByVal indter As Integer)
        Dim i As Integer, xmin As Double, xmax As Double, xpiv As Double
        Dim xverpol(0 To 3) As Double
        Dim yverpol(0 To 3) As Double
        Dim yastrostr As Double, yastrofal As Double, axstrostr As Double, axstrofal As Double
        Dim yonderstrostr As Double, yonderstrofal As Double, amstrostr As Double, amstrofal As Double
        If nverstr <= 2 Then
            'Strato non valido: non faccio niente
        ElseIf nverfal <= 2 And nverter <= 2 Then
            '3 - Non ci sono piani di scorrimento nè terreni
            AggiungiPoligonoStrato(istr, istrato, nverstr, xverstr, yverstr, False, False)
        ElseIf nverfal > 2 And nverter <= 2 Then
            '1 - Non ci sono tereni
            xmin = xverstr(0)
            xmax = xverstr(0)
            For i = 1 To nverstr - 1
                xmin = Math.Min(xmin, xverstr(i))
                xmax = Math.Max(xmax, xverstr(i))
            Next i
            ' xpiv is the middle of the layer's x span. Vertices with x < xpiv and the rest are
            ' each reduced to a lowest and highest y, so each polygon becomes two lines from xmin
            ' to xmax. A side with no vertex keeps +Infinity as lowest and -Infinity as highest.
            xpiv = 0.5 * (xmin + xmax)
            yastrostr = Double.PositiveInfinity
            yonderstrostr = Double.NegativeInfinity
            amstrostr = Double.PositiveInfinity
            axstrostr = Double.NegativeInfinity
            For i = 0 To nverstr - 1
                If xverstr(i) < xpiv Then
                    yastrostr = Math.Min(yastrostr, yverstr(i))
                    yonderstrostr = Math.Max(yonderstrostr, yverstr(i))
                Else
                    amstrostr = Math.Min(amstrostr, yverstr(i))
                    axstrostr = Math.Max(axstrostr, yverstr(i))
                End If
            Next i
            ' The fal vertices are grouped by the layer's xpiv, not by the midline of the fal
            ' polygon.
            yastrofal = Double.PositiveInfinity
            yonderstrofal = Double.NegativeInfinity
            amstrofal = Double.PositiveInfinity
            axstrofal = Double.NegativeInfinity
            For i = 0 To nverfal - 1
                If xverfal(i) < xpiv Then
                    yastrofal = Math.Min(yastrofal, yverfal(i))
                    yonderstrofal = Math.Max(yonderstrofal, yverfal(i))
                Else
                    amstrofal = Math.Min(amstrofal, yverfal(i))
                    axstrofal = Math.Max(axstrofal, yverfal(i))
                End If
            Next i
            'Caso 1
            If yastrostr >= yonderstrofal - 0.01 And amstrostr >= axstrofal - 0.01 Or yonderstrostr <= yastrofal + 0.01 And axstrostr <= amstrofal + 0.01 Then
                'lo strato è interamente compreso tra il pendio e il p.sc.
                AggiungiPoligonoStrato(istr, istrato, nverstr, xverstr, yverstr, False, False)
            ElseIf yastrostr >= yastrofal - 0.01 And amstrostr >= amstrofal - 0.01 And yonderstrostr <= yonderstrofal + 0.01 And axstrostr <= axstrofal + 0.01 Then
                'lo strato è completamente sotto al piano di scorrimento (caso raro)
                AggiungiPoligonoStrato(istr, istrato, nverstr, xverstr, yverstr, True, False)
            ElseIf yonderstrofal > yonderstrostr Or axstrofal > axstrostr Or (yonderstrofal >= yonderstrostr And axstrofal >= axstrostr) Then
                'Caso 2
                If yonderstrostr = yastrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrofal
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, True, False)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = amstrofal
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                ElseIf axstrostr = amstrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yastrofal
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, True, False)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yastrofal
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                Else
                    'entrambi i profili del pendio terminano all'infinito
                    xverpol(0) = xmin
                    yverpol(0) = yastrofal
                    xverpol(1) = xmax
                    yverpol(1) = amstrofal
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    xverpol(3) = xmin
                    yverpol(3) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, True, False)
                    'Salvo due poligoni dello strato tagliato a trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = amstrofal
                    xverpol(3) = xmin
                    yverpol(3) = yastrofal
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, False, False)
                End If
            Else
                'Caso 3
                If yonderstrostr = yastrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = axstrofal
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = axstrofal
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, True, False)
                ElseIf axstrostr = amstrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrofal
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yonderstrofal
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, True, False)
                Else
                    'entrambi i profili del pendio terminano all'infinito
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrofal
                    xverpol(1) = xmax
                    yverpol(1) = axstrofal
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    xverpol(3) = xmin
                    yverpol(3) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, False, False)
                    'Salvo due poligoni dello strato tagliato a trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = axstrofal
                    xverpol(3) = xmin
                    yverpol(3) = yonderstrofal
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, True, False)
                End If
            End If
        ElseIf nverfal <= 2 And nverter > 2 Then
            '2 - Non ci sono piani di scorrimento
            xmin = xverstr(0)
            xmax = xverstr(0)
            For i = 1 To nverstr - 1
                xmin = Math.Min(xmin, xverstr(i))
                xmax = Math.Max(xmax, xverstr(i))
            Next i
            xpiv = 0.5 * (xmin + xmax)
            yastrostr = Double.PositiveInfinity
            yonderstrostr = Double.NegativeInfinity
            amstrostr = Double.PositiveInfinity
            axstrostr = Double.NegativeInfinity
            For i = 0 To nverstr - 1
                If xverstr(i) < xpiv Then
                    yastrostr = Math.Min(yastrostr, yverstr(i))
                    yonderstrostr = Math.Max(yonderstrostr, yverstr(i))
                Else
                    amstrostr = Math.Min(amstrostr, yverstr(i))
                    axstrostr = Math.Max(axstrostr, yverstr(i))
                End If
            Next i
            Dim yastroter As Double, yonderter As Double, amster As Double, xster As Double
            yastroter = Double.PositiveInfinity
            yonderter = Double.NegativeInfinity
            amster = Double.PositiveInfinity
            xster = Double.NegativeInfinity
            For i = 0 To nverter - 1
                If xverter(i) < xpiv Then
                    yastroter = Math.Min(yastroter, yverter(i))
                    yonderter = Math.Max(yonderter, yverter(i))
                Else
                    amster = Math.Min(amster, yverter(i))
                    xster = Math.Max(xster, yverter(i))
                End If
            Next i
            'Caso 1
            If yastrostr >= yonderter - 0.01 And amstrostr >= xster - 0.01 Or yonderstrostr <= yastroter + 0.01 And axstrostr <= amster + 0.01 Then
                'lo strato è interamente compreso tra il pendio e il terreno
                AggiungiPoligonoStrato(istr, istrato, nverstr, xverstr, yverstr, False, False)
            ElseIf yastrostr >= yastroter - 0.01 And amstrostr >= amster - 0.01 And yonderstrostr <= yonderter + 0.01 And axstrostr <= xster + 0.01 Then
                'lo strato è completamente sotto al terreno
                AggiungiPoligonoStrato(istr, istrato, nverstr, xverstr, yverstr, False, True, indter)
            ElseIf yonderter >= yonderstrostr Or xster >= axstrostr Then
                'Caso 2
                If yonderstrostr = yastrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = amster
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, True, indter)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = amster
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                ElseIf axstrostr = amstrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yastroter
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, True, indter)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yastroter
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                Else
                    'entrambi i profili del pendio terminano all'infinito
                    xverpol(0) = xmin
                    yverpol(0) = yastroter
                    xverpol(1) = xmax
                    yverpol(1) = amster
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    xverpol(3) = xmin
                    yverpol(3) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, False, True, indter)
                    'Salvo due poligoni dello strato tagliato a trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = amster
                    xverpol(3) = xmin
                    yverpol(3) = yastroter
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, False, False)
                End If
            Else
                'Caso 3
                If yonderstrostr = yastrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = xster
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yonderstrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = xster
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, True, indter)
                ElseIf axstrostr = amstrostr Then
                    'il profilo del pendio è caratterizzato da un primo tratto orizzontale
                    xverpol(0) = xmin
                    yverpol(0) = yonderter
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, False)
                    'Salvo un poligono dello strato troncato dal trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmin
                    yverpol(2) = yonderter
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, False, True, indter)
                Else
                    'entrambi i profili del pendio terminano all'infinito
                    xverpol(0) = xmin
                    yverpol(0) = yonderter
                    xverpol(1) = xmax
                    yverpol(1) = xster
                    xverpol(2) = xmax
                    yverpol(2) = axstrostr
                    xverpol(3) = xmin
                    yverpol(3) = yonderstrostr
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, False, False)
                    'Salvo due poligoni dello strato tagliato a trapezio
                    xverpol(0) = xmin
                    yverpol(0) = yastrostr
                    xverpol(1) = xmax
                    yverpol(1) = amstrostr
                    xverpol(2) = xmax
                    yverpol(2) = xster
                    xverpol(3) = xmin
                    yverpol(3) = yonderter
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, False, True, indter)
                End If
            End If
        ElseIf nverfal > 2 And nverter > 2 Then
            '3-ci sono tereni e piani
            xmin = xverstr(0)
            xmax = xverstr(0)
            For i = 1 To nverstr - 1
                xmin = Math.Min(xmin, xverstr(i))
                xmax = Math.Max(xmax, xverstr(i))
            Next i
            xpiv = 0.5 * (xmin + xmax)
            yastrofal = Double.PositiveInfinity
            yonderstrofal = Double.NegativeInfinity
            amstrofal = Double.PositiveInfinity
            axstrofal = Double.NegativeInfinity
            For i = 0 To nverfal - 1
                If xverfal(i) < xpiv Then
                    yastrofal = Math.Min(yastrofal, yverfal(i))
                    yonderstrofal = Math.Max(yonderstrofal, yverfal(i))
                Else
                    amstrofal = Math.Min(amstrofal, yverfal(i))
                    axstrofal = Math.Max(axstrofal, yverfal(i))
                End If
            Next i
            Dim yyastrofal As Double, yyonderstrofal As Double
            ' These are the heights of the fal lines at xpiv, found by linear interpolation
            ' between xmin and xmax. Example: xmin = 0, xmax = 10, yastrofal = 2 and amstrofal = 6
            ' give 2 + 5*4/10 = 4. They are used only in the bagnat and terra tests below.
            yyastrofal = yastrofal + (xpiv - xmin) * (amstrofal - yastrofal) / (xmax - xmin)
            yyonderstrofal = yonderstrofal + (xpiv - xmin) * (axstrofal - yonderstrofal) / (xmax - xmin)
            Dim yastroter As Double, yonderter As Double, amster As Double, xster As Double
            yastroter = Double.PositiveInfinity
            yonderter = Double.NegativeInfinity
            amster = Double.PositiveInfinity
            xster = Double.NegativeInfinity
            For i = 0 To nverter - 1
                If xverter(i) < xpiv Then
                    yastroter = Math.Min(yastroter, yverter(i))
                    yonderter = Math.Max(yonderter, yverter(i))
                Else
                    amster = Math.Min(amster, yverter(i))
                    xster = Math.Max(xster, yverter(i))
                End If
            Next i
            Dim yyastroter As Double, yyonderter As Double
            yyastroter = yastroter + (xpiv - xmin) * (amster - yastroter) / (xmax - xmin)
            yyonderter = yonderter + (xpiv - xmin) * (xster - yonderter) / (xmax - xmin)
            Dim polstrato As New G2dPoligono(nverstr)
            For i = 0 To nverstr - 1
                polstrato.Vertice(i) = New G2dPunto(xverstr(i), yverstr(i))
            Next i
            Dim sdt As New SDaTBuffer(Of G2dPoligono)
            sdt.Aggiungi(polstrato)
            'Inizio con il tagliare con la retta inferiore del terreno
            Dim po As G2dPunto
            Dim ve As G2dVettore
            ' The lower ter line passes through (xmin, yastroter) and (xmax, amster).
            po = New G2dPunto(xmin, yastroter)
            ve = New G2dVettore(xmax - xmin, amster - yastroter)
            ve.Versore()
            Dim tp As G2dTagliaPoligono
            Dim j As Integer
            Dim k As Integer
            j = 0
            Dim poli As G2dPoligono
            ' Each pass cuts every polygon in sdt with one line. When the cut gives more than one
            ' piece, the original is removed at j and the kept pieces are inserted at j, with j
            ' moved past them. Those pieces lie on one side of this line, so the same pass does
            ' not cut them again. When the cut gives one piece or none, the polygon stays and j
            ' just advances.
            Do While j < sdt.Numero
                tp = New G2dTagliaPoligono
                tp.PrecisioneDiCalcolo = 0.01
                poli = sdt.Item(j)
                tp.Taglia(poli, po, ve)
                If tp.NumeroPoligoni > 1 Then
                    sdt.Elimina(j)
                    For k = 0 To tp.NumeroPoligoni - 1
                        If tp.Poligono(k) IsNot Nothing Then
                            If tp.Poligono(k).NumVertici > 2 Then
                                Dim r2 As G2dRett = tp.Poligono(k).Limiti
                                ' Pieces with fewer than three vertices, or with a bounding box
                                ' under 0.01 wide or high, are dropped, and their area is missing
                                ' from the output. Kept pieces lose duplicate and collinear
                                ' vertices within the same 0.01 used for the cut.
                                If r2.Base >= 0.01 AndAlso r2.Altezza >= 0.01 Then
                                    tp.Poligono(k).EliminaVerticiConsecutiviUguali(0.01)
                                    tp.Poligono(k).EliminaVerticiAllineati(0.01)
                                    sdt.Inserisci(tp.Poligono(k), j)
                                    j = j + 1
                                End If
                            End If
                        End If
                    Next k
                Else
                    j = j + 1
                End If
            Loop
            'Ora taglio con la retta superiore del terreno
            po = New G2dPunto(xmin, yonderter)
            ve = New G2dVettore(xmax - xmin, xster - yonderter)
            ve.Versore()
            j = 0
            ' This repeats the pass with the upper ter line on the pieces left by the previous
            ' pass. The four passes differ only in po and ve.
            Do While j < sdt.Numero
                tp = New G2dTagliaPoligono
                tp.PrecisioneDiCalcolo = 0.01
                poli = sdt.Item(j)
                tp.Taglia(poli, po, ve)
                If tp.NumeroPoligoni > 1 Then
                    sdt.Elimina(j)
                    For k = 0 To tp.NumeroPoligoni - 1
                        If tp.Poligono(k) IsNot Nothing Then
                            If tp.Poligono(k).NumVertici > 2 Then
                                Dim r1 As G2dRett = tp.Poligono(k).Limiti
                                If r1.Base >= 0.01 AndAlso r1.Altezza >= 0.01 Then
                                    tp.Poligono(k).EliminaVerticiConsecutiviUguali(0.01)
                                    tp.Poligono(k).EliminaVerticiAllineati(0.01)
                                    sdt.Inserisci(tp.Poligono(k), j)
                                    j = j + 1
                                End If
                            End If
                        End If
                    Next k
                Else
                    j = j + 1
                End If
            Loop
            'Ora taglio con il piano di scorrimento
            po = New G2dPunto(xmin, yastrofal)
            ve = New G2dVettore(xmax - xmin, amstrofal - yastrofal)
            ve.Versore()
            j = 0
            Do While j < sdt.Numero
                tp = New G2dTagliaPoligono
                tp.PrecisioneDiCalcolo = 0.01
                poli = sdt.Item(j)
                tp.Taglia(poli, po, ve)
                If tp.NumeroPoligoni > 1 Then
                    sdt.Elimina(j)
                    For k = 0 To tp.NumeroPoligoni - 1
                        If tp.Poligono(k) IsNot Nothing Then
                            If tp.Poligono(k).NumVertici > 2 Then
                                Dim r5 As G2dRett = tp.Poligono(k).Limiti
                                If r5.Base >= 0.01 AndAlso r5.Altezza >= 0.01 Then
                                    tp.Poligono(k).EliminaVerticiConsecutiviUguali(0.01)
                                    tp.Poligono(k).EliminaVerticiAllineati(0.01)
                                    sdt.Inserisci(tp.Poligono(k), j)
                                    j = j + 1
                                End If
                            End If
                        End If
                    Next k
                Else
                    j = j + 1
                End If
            Loop
            'Ora taglio con la retta verso l'alto
            po = New G2dPunto(xmin, yonderstrofal)
            ve = New G2dVettore(xmax - xmin, axstrofal - yonderstrofal)
            ve.Versore()
            j = 0
            Do While j < sdt.Numero
                tp = New G2dTagliaPoligono
                tp.PrecisioneDiCalcolo = 0.01
                poli = sdt.Item(j)
                tp.Taglia(poli, po, ve)
                If tp.NumeroPoligoni > 1 Then
                    sdt.Elimina(j)
                    For k = 0 To tp.NumeroPoligoni - 1
                        If tp.Poligono(k) IsNot Nothing Then
                            If tp.Poligono(k).NumVertici > 2 Then
                                Dim r6 As G2dRett = tp.Poligono(k).Limiti
                                If r6.Base >= 0.01 AndAlso r6.Altezza >= 0.01 Then
                                    tp.Poligono(k).EliminaVerticiConsecutiviUguali(0.01)
                                    tp.Poligono(k).EliminaVerticiAllineati(0.01)
                                    sdt.Inserisci(tp.Poligono(k), j)
                                    j = j + 1
                                End If
                            End If
                        End If
                    Next k
                Else
                    j = j + 1
                End If
            Loop
            ' Sorts the pieces by centroid y, lowest first, so they are appended to the gp_ arrays
            ' from bottom to top.
            sdt.Ordina(
              Function(pol1 As G2dPoligono, pol2 As G2dPoligono) As Integer
                  Dim cent1 As G2dPunto, cent2 As G2dPunto
                  cent1 = pol1.Baricentro
                  cent2 = pol2.Baricentro
                  Return Math.Sign(cent1.y - cent2.y)
              End Function)
            Dim xmed As Double
            Dim yminol As Double, ymaxol As Double, yminoc As Double, ymaxoc As Double
            Dim bagnat As Boolean
            Dim terra As Boolean
            'Adesso ho tutti i poligoni, ne prendo uno e cerco se è al disotto della tra
            For i = 0 To sdt.Numero - 1
                'Media della y
                yminol = Double.PositiveInfinity
                ymaxol = Double.NegativeInfinity
                yminoc = Double.PositiveInfinity
                ymaxoc = Double.NegativeInfinity
                For j = 0 To sdt.Item(i).NumVertici - 1
                    Dim pp As G2dPunto
                    pp = sdt.Item(i).Vertice(j)
                    If pp.x < xpiv Then
                        yminol = Math.Min(yminol, sdt.Item(i).Vertice(j).y)
                        ymaxol = Math.Max(ymaxol, sdt.Item(i).Vertice(j).y)
                    Else
                        yminoc = Math.Min(yminoc, sdt.Item(i).Vertice(j).y)
                        ymaxoc = Math.Max(ymaxoc, sdt.Item(i).Vertice(j).y)
                    End If
                Next j
                ' xmed holds a y value, not an x. It is the mean of the mid-heights left and right
                ' of xpiv. Example: left y from 2 to 4 and right y from 4 to 8 give 0.5*(3 + 6) =
                ' 4.5. For a piece with straight edges from xmin to xmax, this is its height at
                ' xpiv, which is why it is compared with the band lines taken at xpiv.
                xmed = 0.5 * (0.5 * (ymaxol + yminol) + 0.5 * (ymaxoc + yminoc))
                'Calcolo dei vari contributi
                bagnat = False
                ' The comparisons are strict. A piece whose mid-height equals a line height at
                ' xpiv gets neither bagnat nor terra from that band.
                If xmed > yyastrofal And xmed < yyonderstrofal Then bagnat = True
                terra = False
                If xmed > yyastroter And xmed < yyonderter Then terra = True
                ' Each piece is rewritten with x only at xmin or xmax, using its y range on each
                ' side, so any vertex between the two edges is lost. A side at most 0.01 high
                ' collapses to one point and gives a triangle. A side with no vertex keeps yminol
                ' at +Infinity and ymaxol at -Infinity, so it also counts as flat. A piece flat on
                ' both sides is not stored.
                If ymaxol - yminol > 0.01 And ymaxoc - yminoc > 0.01 Then
                    'Poligono a 4 lati
                    xverpol(0) = xmin
                    yverpol(0) = yminol
                    xverpol(1) = xmax
                    yverpol(1) = yminoc
                    xverpol(2) = xmax
                    yverpol(2) = ymaxoc
                    xverpol(3) = xmin
                    yverpol(3) = ymaxol
                    ' Passing -1 when terra is False makes AggiungiPoligonoStrato store the
                    ' layer's own soil.
                    AggiungiPoligonoStrato(istr, istrato, 4, xverpol, yverpol, bagnat, terra, If(terra, indter, -1))
                ElseIf ymaxol - yminol > 0.01 Then
                    xverpol(0) = xmin
                    yverpol(0) = yminol
                    xverpol(1) = xmax
                    yverpol(1) = yminoc
                    xverpol(2) = xmin
                    yverpol(2) = ymaxol
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, bagnat, terra, If(terra, indter, -1))
                ElseIf ymaxoc - yminoc > 0.01 Then
                    xverpol(0) = xmin
                    yverpol(0) = yminol
                    xverpol(1) = xmax
                    yverpol(1) = yminoc
                    xverpol(2) = xmax
                    yverpol(2) = ymaxoc
                    AggiungiPoligonoStrato(istr, istrato, 3, xverpol, yverpol, bagnat, terra, If(terra, indter, -1))
                End If
            Next i

        End If
    End Sub

    ''' <summary>
    ''' Appends one polygon to set istr, with its vertices, soil pointer and bagnat flag. Only the
    ''' first nverstr entries of the arrays are read, and they are copied, so callers can refill the
    ''' same xverpol/yverpol arrays between calls.
    ''' </summary>
    Public Sub AggiungiPoligonoStrato(ByVal istr As Integer, ByVal istrato As Integer, ByVal nverstr As Integer, ByVal xverstr() As Double, ByVal yverstr() As Double, ByVal bagnat As Boolean, ByVal terra As Boolean, Optional indter As Integer = -1)
        Dim i As Integer, ipol As Integer
        ipol = gp_npolig(istr)
        gp_nverpol(istr, ipol) = nverstr
        For i = 0 To nverstr - 1
            gp_xverpol(istr, ipol, i) = xverstr(i)
            gp_yverpol(istr, ipol, i) = yverstr(i)
        Next i
        ' The first vertex is stored again at index nverstr to close the ring, so each
        ' gp_xverpol/gp_yverpol row needs nverstr + 1 slots. gp_npolig(istr) is raised only after
        ' every field of the polygon is written.
        gp_xverpol(istr, ipol, nverstr) = xverstr(0)
        gp_yverpol(istr, ipol, nverstr) = yverstr(0)
        ' With terra set and indter not -1, the soil pointer stored is indter + 71, not indter
        ' itself. Otherwise, including indter = -1, it is the layer's own soil gp_terstr(istrato).
        If terra And indter <> -1 Then
            gp_punterpol(istr, ipol) = indter + 71
        Else
            gp_punterpol(istr, ipol) = gp_terstr(istrato)
        End If
        gp_bagnatpol(istr, ipol) = bagnat
        gp_npolig(istr) = gp_npolig(istr) + 1
    End Sub

    ''' <summary>
    ''' Finds where the vertical line x = gp_xpalet(ipal) crosses the step polygon of i, keeping
    ''' only the part at or above gp_ypalet(ipal). Returns 0 when there is no crossing or every
    ''' crossing is more than 1e-6 below ypal. Returns 1 when the range is one point within 1e-6,
    ''' and 2 for a segment from ymin to ymax. ymin and ymax are left unchanged when nothing is
    ''' crossed, and are returned unclipped in the below case.
    ''' </summary>
    Public Function PuntiPalettoGradonatura(ByVal i As Integer, ByVal ipal As Integer, ByRef ymin As Double, ByRef ymax As Double) As Integer
        Dim j As Integer, p1 As G2dPunto, p2 As G2dPunto, yg As Double, pgrad As G2dPoligono
        Dim pri As Boolean = False, pri2 As Boolean = False, xpal As Double, ypal As Double
        xpal = gp_xpalet(ipal)
        ypal = gp_ypalet(ipal)
        pgrad = CreaPoligonoDelGradone(i)
        'Devo cercare tra le mie intersezioni e considerare solo quello con maggior interstizio verticale
        For j = 0 To pgrad.NumVertici - 1
            p1 = pgrad.Vertice(j)
            If j < pgrad.NumVertici - 1 Then
                p2 = pgrad.Vertice(j + 1)
            Else
                p2 = pgrad.Vertice(0)
            End If
            ' A vertex within 1e-6 of the line counts with its own y. When p1 matches, p2 is not
            ' checked on this edge, but it becomes p1 on the next one, so every vertex is still
            ' counted. An edge lying on the line adds both its ends this way.
            If Math.Abs(p1.x - xpal) <= 0.000001 Then
                'Se il vertice è colinare al palo, prendo in considerazione solo il valore di y
                'Il vertice è colinare al palo: considero il vertice con mass/min y 
                'se è <=ypal restituisco 0 palo sopra il vertice (il terreno non può uscire a sinistra) 
                'se è maggiore considero la y come limite min/mas
                If pri Then
                    If ymin > p1.y Then ymin = p1.y
                Else
                    ymin = p1.y
                    pri = True
                End If
                If pri2 Then
                    If ymax < p1.y Then ymax = p1.y
                Else
                    ymax = p1.y
                    pri2 = True
                End If
            ElseIf Math.Abs(p2.x - xpal) <= 0.000001 Then
                'Se il vertice è colinare al palo, prendo in considerazione solo il valore di y
                'Il vertice è colinare al palo: considero il vertice con mass/min y 
                'se è <=ypal restituisco 0 palo sopra il vertice (il terreno non può uscire a sinistra) 
                'se è maggiore considero la y come limite min/mas
                If pri Then
                    If ymin > p2.y Then ymin = p2.y
                Else
                    ymin = p2.y
                    pri = True
                End If
                If pri2 Then
                    If ymax < p2.y Then ymax = p2.y
                Else
                    ymax = p2.y
                    pri2 = True
                End If
            ElseIf (p1.x < xpal And xpal < p2.x) Or (p1.x > xpal And xpal > p2.x) Then
                'il segmento secante interseca la retta
                'Calcolo il valore di y
                yg = p1.y + (xpal - p1.x) * (p2.y - p1.y) / (p2.x - p1.x)
                ' pri and pri2 are always set together, so either one tells whether any crossing
                ' was found.
                If pri Then
                    If ymin > yg Then ymin = yg
                Else
                    ymin = yg
                    pri = True
                End If
                If pri2 Then
                    If ymax < yg Then ymax = yg
                Else
                    ymax = yg
                    pri2 = True
                End If
            End If
        Next j
        If pri2 Then
            'Se anche il mass non è passato sotto, allora sono sopre
            If ymax < ypal - 0.000001 Then
                Return 0
            Else
                'Potrebbero essere sotto
            End If
            If pri Then
                ' The range never starts below ypal. Example: crossings at 1 and 5 with ypal = 3
                ' give ymin = 3 and ymax = 5, and the function returns 2.
                If ymin < ypal Then ymin = ypal
            End If
        End If
        If pri2 And pri Then
            If ymax - ymin < 0.000001 Then
                Return 1
            Else
                Return 2
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Same as PuntiPalettoGradonatura, for terrain block i, whose polygon is built here.
    ''' </summary>
    Public Function PuntiPalettoTerra(ByVal i As Integer, ByVal ipal As Integer, ByRef ymin As Double, ByRef ymax As Double) As Integer
        Dim j As Integer, p1 As G2dPunto, p2 As G2dPunto, yg As Double, pgrad As G2dPoligono
        Dim pri As Boolean = False, pri2 As Boolean = False, xpal As Double, ypal As Double
        Dim yint As Double, indter As Integer
        Dim pa0 As G2dPunto, pa1 As G2dPunto, pa2 As G2dPunto, pa3 As G2dPunto
        xpal = gp_xpalet(ipal)
        ypal = gp_ypalet(ipal)
        indter = gp_punter(i)
        ' The block height yint is a product of two values indexed by gp_punter(i), not by i.
        yint = gp_ternel(indter) * gp_terint(indter)
        pa0 = New G2dPunto(gp_xter(i), gp_yter(i))
        ' pa1 is yint above pa0 and shifted left by yint*tan(gp_terinc), with the angle given in
        ' degrees. pa2 and pa3 are pa1 and pa0 moved left by gp_terlun. Example: pa0 = (10, 0),
        ' yint = 2, angle 45 and gp_terlun = 5 give (8, 2), (3, 2) and (5, 0).
        pa1 = New G2dPunto(pa0.x - yint * Math.Tan(gp_terinc(indter) * Math.PI / 180), pa0.y + yint)
        pa2 = New G2dPunto(pa1.x - gp_terlun(indter), pa1.y)
        pa3 = New G2dPunto(pa0.x - gp_terlun(indter), pa0.y)
        pgrad = New G2dPoligono(4)
        pgrad.Vertice(0) = pa0
        pgrad.Vertice(1) = pa1
        pgrad.Vertice(2) = pa2
        pgrad.Vertice(3) = pa3
        'Devo cercare tra le mie intersezioni e considerare solo quello con maggior interstizio verticale
        For j = 0 To pgrad.NumVertici - 1
            p1 = pgrad.Vertice(j)
            If j < pgrad.NumVertici - 1 Then
                p2 = pgrad.Vertice(j + 1)
            Else
                p2 = pgrad.Vertice(0)
            End If
            If Math.Abs(p1.x - xpal) <= 0.000001 Then
                'Se il vertice è colinare al palo, prendo in considerazione solo il valore di y
                'Il vertice è colinare al palo: considero il vertice con mass/min y 
                'se è <=ypal restituisco 0 palo sopra il vertice (il terreno non può uscire a sinistra) 
                'se è maggiore considero la y come limite min/mas
                If pri Then
                    If ymin > p1.y Then ymin = p1.y
                Else
                    ymin = p1.y
                    pri = True
                End If
                If pri2 Then
                    If ymax < p1.y Then ymax = p1.y
                Else
                    ymax = p1.y
                    pri2 = True
                End If
            ElseIf Math.Abs(p2.x - xpal) <= 0.000001 Then
                'Se il vertice è colinare al palo, prendo in considerazione solo il valore di y
                'Il vertice è colinare al palo: considero il vertice con mass/min y 
                'se è <=ypal restituisco 0 palo sopra il vertice (il terreno non può uscire a sinistra) 
                'se è maggiore considero la y come limite min/mas
                If pri Then
                    If ymin > p2.y Then ymin = p2.y
                Else
                    ymin = p2.y
                    pri = True
                End If
                If pri2 Then
                    If ymax < p2.y Then ymax = p2.y
                Else
                    ymax = p2.y
                    pri2 = True
                End If
            ElseIf (p1.x < xpal And xpal < p2.x) Or (p1.x > xpal And xpal > p2.x) Then
                'il segmento secante interseca la retta
                'Calcolo il valore di y
                yg = p1.y + (xpal - p1.x) * (p2.y - p1.y) / (p2.x - p1.x)
                If pri Then
                    If ymin > yg Then ymin = yg
                Else
                    ymin = yg
                    pri = True
                End If
                If pri2 Then
                    If ymax < yg Then ymax = yg
                Else
                    ymax = yg
                    pri2 = True
                End If
            End If
        Next j
        If pri2 Then
            'Se anche il mass non è passato sotto, allora sono sopre
            If ymax < ypal - 0.000001 Then
                Return 0
            Else
                'Potrebbero essere sotto
            End If
            If pri Then
                If ymin < ypal Then ymin = ypal
            End If
        End If
        If pri2 And pri Then
            If ymax - ymin < 0.000001 Then
                Return 1
            Else
                Return 2
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Same as PuntiPalettoGradonatura, for the polygon of i from CreaPoligonoDelRinterro.
    ''' </summary>
    Public Function PuntiPalettoRinterro(ByVal i As Integer, ByVal ipal As Integer, ByRef ymin As Double, ByRef ymax As Double) As Integer
        Dim j As Integer, p1 As G2dPunto, p2 As G2dPunto, yg As Double, pgrad As G2dPoligono
        Dim pri As Boolean = False, pri2 As Boolean = False, xpal As Double, ypal As Double
        xpal = gp_xpalet(ipal)
        ypal = gp_ypalet(ipal)
        pgrad = CreaPoligonoDelRinterro(i)
        'Devo cercare tra le mie intersezioni e considerare solo quello con maggior interstizio verticale
        For j = 0 To pgrad.NumVertici - 1
            p1 = pgrad.Vertice(j)
            If j < pgrad.NumVertici - 1 Then
                p2 = pgrad.Vertice(j + 1)
            Else
                p2 = pgrad.Vertice(0)
            End If
            If Math.Abs(p1.x - xpal) <= 0.000001 Then
                'Se il vertice è colinare al palo, prendo in considerazione solo il valore di y
                'Il vertice è colinare al palo: considero il vertice con mass/min y 
                'se è <=ypal restituisco 0 palo sopra il vertice (il terreno non può uscire a sinistra) 
                'se è maggiore considero la y come limite min/mas
                If pri Then
                    If ymin > p1.y Then ymin = p1.y
                Else
                    ymin = p1.y
                    pri = True
                End If
                If pri2 Then
                    If ymax < p1.y Then ymax = p1.y
                Else
                    ymax = p1.y
                    pri2 = True
                End If
            ElseIf Math.Abs(p2.x - xpal) <= 0.000001 Then
                'Se il vertice è colinare al palo, prendo in considerazione solo il valore di y
                'Il vertice è colinare al palo: considero il vertice con mass/min y 
                'se è <=ypal restituisco 0 palo sopra il vertice (il terreno non può uscire a sinistra) 
                'se è maggiore considero la y come limite min/mas
                If pri Then
                    If ymin > p2.y Then ymin = p2.y
                Else
                    ymin = p2.y
                    pri = True
                End If
                If pri2 Then
                    If ymax < p2.y Then ymax = p2.y
                Else
                    ymax = p2.y
                    pri2 = True
                End If
            ElseIf (p1.x < xpal And xpal < p2.x) Or (p1.x > xpal And xpal > p2.x) Then
                'il segmento secante interseca la retta
                'Calcolo il valore di y
                yg = p1.y + (xpal - p1.x) * (p2.y - p1.y) / (p2.x - p1.x)
                If pri Then
                    If ymin > yg Then ymin = yg
                Else
                    ymin = yg
                    pri = True
                End If
                If pri2 Then
                    If ymax < yg Then ymax = yg
                Else
                    ymax = yg
                    pri2 = True
                End If
            End If
        Next j
        If pri2 Then
            'Se anche il mass non è passato sotto, allora sono sopre
            If ymax < ypal - 0.000001 Then
                Return 0
            Else
                'Potrebbero essere sotto
            End If
            If pri Then
                If ymin < ypal Then ymin = ypal
            End If
        End If
        If pri2 And pri Then
            If ymax - ymin < 0.000001 Then
                Return 1
            Else
                Return 2
            End If
        Else
            Return 0
        End If
    End Function

End Module
