' Builds the drawing styles for layers and the colours for fs values. StileRetinoStrato fills a
' hatch style for a numbered layer from shared lookup arrays. TrovaColoreFS maps a numeric fs
' value to one of ten colours. On the hatch path, gp_terstr turns the layer index into a second
' index, which then selects both the colour in gp_colore and the pattern code in gp_punret. On the
' colour path, fs is compared with the threshold from FsMinimoNorma and passed to one of two
' private helpers, each splitting its own range into five equal bands with a fixed palette.
Imports OmniaIS

Partial Public Module ModuloDisegni

    ''' <summary>
    ''' Changes the caller's sre in place and returns nothing. ind must lie within the bounds of
    ''' gp_terstr, and the value stored there must lie within the bounds of both gp_colore and
    ''' gp_punret, because the same second index reads both arrays.
    ''' </summary>
    Public Sub StileRetinoStrato(ByVal ind As Integer, ByVal sre As CadStileRetino)
        sre.UsaRiempimento = True
        ' Singolo is set before the Select, so every tiled case from 0 to 62 keeps it. Only code
        ' 63 and the Else branch replace the type.
        sre.Riempimento.Tipo = CadDatiTinta.TipoRetino.Singolo
        ' The colour is assigned whatever the pattern code is, so the solid fill of code 63 and
        ' the dotted fallback also use the layer's gp_colore entry.
        sre.Riempimento.Colore = gp_colore(gp_terstr(ind))
        ' Each case from 0 to 62 pairs one tile image with a PiastrellaScala factor. The factors
        ' differ per image, from 0.08 for Hatch042ACID up to 0.5 for Hatch006BRICK, so edit an
        ' image and its scale together.
        Select Case gp_punret(gp_terstr(ind))
            Case 0
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch052
                sre.Riempimento.PiastrellaScala = 0.3
            Case 1
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch006BRICK
                sre.Riempimento.PiastrellaScala = 0.5
            Case 2
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch007SAND
                sre.Riempimento.PiastrellaScala = 0.4
            Case 3
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch008TILE
                sre.Riempimento.PiastrellaScala = 0.4
            Case 4
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch010GRASS
                sre.Riempimento.PiastrellaScala = 0.3
            Case 5
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch011FOREST
                sre.Riempimento.PiastrellaScala = 0.4
            Case 6
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch012STEEL
                sre.Riempimento.PiastrellaScala = 0.2
            Case 7
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch013STONE
                sre.Riempimento.PiastrellaScala = 0.4
            Case 8
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch042ACID
                sre.Riempimento.PiastrellaScala = 0.08
            Case 9
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch025OAK
                sre.Riempimento.PiastrellaScala = 0.3
            Case 10
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch021VERTBRICK
                sre.Riempimento.PiastrellaScala = 0.3
            Case 11
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch022BRICKPAVER
                sre.Riempimento.PiastrellaScala = 0.3
            Case 12
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch023HERRINGBONE
                sre.Riempimento.PiastrellaScala = 0.3
            Case 13
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch024BRICKWALL
                sre.Riempimento.PiastrellaScala = 0.15
            Case 14
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch027WEBS
                sre.Riempimento.PiastrellaScala = 0.3
            Case 15
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch028LADRIERAV
                sre.Riempimento.PiastrellaScala = 0.3
            Case 16
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch032SAXONY
                sre.Riempimento.PiastrellaScala = 0.3
            Case 17
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch035HONEYB
                sre.Riempimento.PiastrellaScala = 0.3
            Case 18
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch034ESCHER
                sre.Riempimento.PiastrellaScala = 0.3
            Case 19
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch033YINYANG
                sre.Riempimento.PiastrellaScala = 0.3
            Case 20
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch056SAHARA
                sre.Riempimento.PiastrellaScala = 0.25
            Case 21
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch057ZIGEN
                sre.Riempimento.PiastrellaScala = 0.25
            Case 22
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch058LOOSE
                sre.Riempimento.PiastrellaScala = 0.25
            Case 23
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch046CLAY
                sre.Riempimento.PiastrellaScala = 0.2
            Case 24
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch047SWED
                sre.Riempimento.PiastrellaScala = 0.2
            Case 25
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch048VICTA
                sre.Riempimento.PiastrellaScala = 0.2
            Case 26
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch049THOR
                sre.Riempimento.PiastrellaScala = 0.2
            Case 27
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch050FLEX
                sre.Riempimento.PiastrellaScala = 0.2
            Case 28
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch051BELLA
                sre.Riempimento.PiastrellaScala = 0.2
            Case 29
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch053OCHRE
                sre.Riempimento.PiastrellaScala = 0.2
            Case 30
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch054GLAUCONITE
                sre.Riempimento.PiastrellaScala = 0.2
            Case 31
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch055MELTING
                sre.Riempimento.PiastrellaScala = 0.3
            Case 32
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch059DIAGBRICK
                sre.Riempimento.PiastrellaScala = 0.15
            Case 33
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch060COMPANY
                sre.Riempimento.PiastrellaScala = 0.25
                'coperture
            Case 34
                ' From 34 on, the codes follow the same image-plus-scale pattern. The code numbers
                ' do not track the numbers in the image names: for example, code 46 uses
                ' Hatch069COPARABILE while code 35 uses Hatch070.
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch068TILECOP
                sre.Riempimento.PiastrellaScala = 0.25
            Case 35
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch070
                sre.Riempimento.PiastrellaScala = 0.4
            Case 36
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch071
                sre.Riempimento.PiastrellaScala = 0.3
            Case 37
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch072
                sre.Riempimento.PiastrellaScala = 0.3
            Case 38
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch073
                sre.Riempimento.PiastrellaScala = 0.3
            Case 39
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch074
                sre.Riempimento.PiastrellaScala = 0.3
            Case 40
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch075
                sre.Riempimento.PiastrellaScala = 0.3
            Case 41
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch076
                sre.Riempimento.PiastrellaScala = 0.3
            Case 42
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch077
                sre.Riempimento.PiastrellaScala = 0.3
            Case 43
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch078
                sre.Riempimento.PiastrellaScala = 0.3
            Case 44
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch079
                sre.Riempimento.PiastrellaScala = 0.3
            Case 45
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch080
                sre.Riempimento.PiastrellaScala = 0.3
            Case 46
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch069COPARABILE
                sre.Riempimento.PiastrellaScala = 0.25
            Case 47
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch081
                sre.Riempimento.PiastrellaScala = 0.3
            Case 48
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch082
                sre.Riempimento.PiastrellaScala = 0.3
            Case 49
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch083
                sre.Riempimento.PiastrellaScala = 0.3
            Case 50
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch084
                sre.Riempimento.PiastrellaScala = 0.25
            Case 51
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch085
                sre.Riempimento.PiastrellaScala = 0.25
            Case 52
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch089
                sre.Riempimento.PiastrellaScala = 0.2
            Case 53
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch090
                sre.Riempimento.PiastrellaScala = 0.25
            Case 54
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch086
                sre.Riempimento.PiastrellaScala = 0.25
            Case 55
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch092
                sre.Riempimento.PiastrellaScala = 0.3
            Case 56
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch093
                sre.Riempimento.PiastrellaScala = 0.25
            Case 57
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch086
                sre.Riempimento.PiastrellaScala = 0.3
            Case 58
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch094
                sre.Riempimento.PiastrellaScala = 0.3
            Case 59
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch095
                sre.Riempimento.PiastrellaScala = 0.3
            Case 60
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch061
                sre.Riempimento.PiastrellaScala = 0.2
            Case 61
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch062
                sre.Riempimento.PiastrellaScala = 0.25
            Case 62
                sre.Riempimento.Piastrella = Risorse.NomeImmagine.Hatch063
                sre.Riempimento.PiastrellaScala = 0.25
            Case 63
                ' Code 63 switches to a solid fill and sets neither Piastrella nor
                ' PiastrellaScala, so any tile values sre already held are left as they were.
                sre.Riempimento.Tipo = CadDatiTinta.TipoRetino.Pieno
            Case Else
                ' Any code outside 0 to 63, including negative ones, lands here and gets the
                ' candeggiato type with the Punteggiato motif. As with code 63, the tile image and
                ' scale are not touched.
                sre.Riempimento.Tipo = CadDatiTinta.TipoRetino.candeggiato
                sre.Riempimento.MotivoStile = CadDatiTinta.StileMotivo.Punteggiato

        End Select
    End Sub



    ''' <summary>
    ''' RESTITUISCE SCALA DI COLORI DA 1 A 5 IN FUNZIONE DEL Fs
    ''' </summary>
    Public Function TrovaColoreFS(ByVal fs As Double, ByVal fsmin As Double, ByVal fsmax As Double) As Color
        ' fstn, from FsMinimoNorma, is the split point. It becomes the upper bound of the red
        ' range and the lower bound of the green range, while the caller's fsmin and fsmax only
        ' bound the outer ends.
        Dim fstn As Double = FsMinimoNorma(), colore As Color

        ' The strict comparison sends an fs exactly equal to fstn to the green helper, where it
        ' lands in the first, lightest band. Example: fsmin 0.8, fstn 1.3 and fs 1.0 go to the red
        ' helper with a range of 0.8 to 1.3.
        If fs < fstn Then
            colore = TrovaColoreFsNo(fsmin, fstn, fs)
        Else
            colore = TrovaColoreFsSi(fstn, fsmax, fs)
        End If
        Return colore

    End Function

    ''' <summary>
    ''' Called with fstn as its fsmax, so here the range runs from the caller's minimum up to the
    ''' threshold. The five colours go from pure red at the low end through orange shades to a
    ''' yellow tone near the threshold.
    ''' </summary>
    Private Function TrovaColoreFsNo(ByVal fsmin As Double, ByVal fsmax As Double, ByVal fs As Double) As Color
        Dim ColoreLivello1 As System.Drawing.Color = Color.Red
        Dim ColoreLivello2 As System.Drawing.Color = Color.FromArgb(255, 255, 77, 32)
        Dim ColoreLivello3 As System.Drawing.Color = Color.FromArgb(255, 255, 130, 32)
        Dim ColoreLivello4 As System.Drawing.Color = Color.FromArgb(255, 255, 187, 32)
        Dim ColoreLivello5 As System.Drawing.Color = Color.FromArgb(255, 255, 225, 30)

        ' Guards an empty or inverted range, which would make pas zero or negative. In that case
        ' every fs gets the first colour, for example when the caller's fsmin is already at or
        ' above fstn.
        If fsmax <= fsmin Then
            Return ColoreLivello1
        End If

        ' Band width. Example: fsmin 0.8 and fsmax 1.3 give pas 0.1, so the bounds are about 0.9,
        ' 1.0, 1.1 and 1.2. An fs of 1.05 passes the first two tests, is at or below 1.1 and
        ' returns ColoreLivello3.
        Dim pas As Double = (fsmax - fsmin) / 5

        ' Only upper bounds are tested, so an fs below fsmin still returns the first colour, and a
        ' value exactly on a bound belongs to the lower band.
        If fs <= fsmin + pas Then
            Return ColoreLivello1
        ElseIf fs <= fsmin + pas * 2 Then
            Return ColoreLivello2
        ElseIf fs <= fsmin + pas * 3 Then
            Return ColoreLivello3
        ElseIf fs <= fsmin + pas * 4 Then
            Return ColoreLivello4
        Else
            ' Reached for fs above the fourth bound. When called through TrovaColoreFS, fs is
            ' always below fstn here, so this is the band just under the threshold.
            Return ColoreLivello5
        End If

    End Function


    ''' <summary>
    ''' Mirror of TrovaColoreFsNo, called with fstn as its fsmin, so the range runs from the
    ''' threshold up to the caller's maximum. The palette goes from light green at the threshold to
    ''' dark green at the top.
    ''' </summary>
    Private Function TrovaColoreFsSi(ByVal fsmin As Double, ByVal fsmax As Double, ByVal fs As Double) As Color
        Dim ColoreLivello1 As System.Drawing.Color = Color.FromArgb(255, 182, 253, 147)
        Dim ColoreLivello2 As System.Drawing.Color = Color.FromArgb(255, 115, 227, 108)
        Dim ColoreLivello3 As System.Drawing.Color = Color.FromArgb(255, 0, 191, 96)
        Dim ColoreLivello4 As System.Drawing.Color = Color.FromArgb(255, 0, 128, 64)
        Dim ColoreLivello5 As System.Drawing.Color = Color.FromArgb(255, 0, 83, 0)

        ' Same degenerate-range guard: if the caller's fsmax does not exceed fstn, every fs at or
        ' above the threshold gets the lightest green.
        If fsmax <= fsmin Then
            Return ColoreLivello1
        End If

        ' Example: fsmin 1.3 and fsmax 2.3 give pas 0.2, so the bounds are about 1.5, 1.7, 1.9 and
        ' 2.1. An fs of 1.8 exceeds 1.5 and 1.7 but not 1.9, so it returns ColoreLivello3.
        Dim pas As Double = (fsmax - fsmin) / 5

        If fs <= fsmin + pas Then
            Return ColoreLivello1
        ElseIf fs <= fsmin + pas * 2 Then
            Return ColoreLivello2
        ElseIf fs <= fsmin + pas * 3 Then
            Return ColoreLivello3
        ElseIf fs <= fsmin + pas * 4 Then
            Return ColoreLivello4
        Else
            ' Anything above the fourth bound gets the darkest green, including fs values beyond
            ' fsmax, since no upper limit is checked.
            Return ColoreLivello5
        End If

    End Function

End Module
