Imports OmniaIS

' Coefficiente sismico orizzontale secondo le NTC 2018, fatto come il gemello NTC 2008 in
' CalcolaCoeffSismico (ModuloCalcoli.vb).
Partial Module ModuloCalcoli

    ''' <summary>
    ''' Horizontal seismic coefficient kh for the NTC 2018 settings: the user value when ntc18_khper
    ''' is set, otherwise beta * amax / g with amax = SS * ST * ag (§7.11.3.5.2), where beta comes
    ''' from §7.11.4 (SLV) when ntc18_rifsi = 1 and from Tab. 7.11.I otherwise. 0 when a category is
    ''' not defined.
    ''' </summary>
    Public Function CalcolaCoeffSismicoKhNTC18() As Double
        If ntc18_khper Then
            Return ntc18_khute
        ElseIf Not ntc18_cattop = NorNTC17gen18.CategoriaTopografica.Undefined And Not ntc18_catsot = NorNTC17gen18.CategoriaSottosuolo.Undefined Then
            Dim beta As Double
            If ntc18_rifsi = 1 Then
                beta = NorNTC17gen18.CoefBetaEmmeCap7p11p4(NorNTC17gen18.TipoSL.SLV)
            Else
                beta = NorNTC17gen18.CoefBetaEsseCap7p11pI(ntc18_ag, ntc18_catsot)
            End If
            Return beta * CoeffSSNTC18(ntc18_catsot, ntc18_fo, ntc18_ag) * CoeffSTNTC18(ntc18_cattop) * ntc18_ag
        Else
            Return 0.0#
        End If
    End Function

    ' Coefficiente di amplificazione stratigrafica SS (NTC 2018 Tab. 3.2.IV), ag in g.
    Private Function CoeffSSNTC18(ByVal catsot As NorNTC17gen18.CategoriaSottosuolo, ByVal fo As Double, ByVal ag As Double) As Double
        Select Case catsot
            Case NorNTC17gen18.CategoriaSottosuolo.A : Return 1.0#
            Case NorNTC17gen18.CategoriaSottosuolo.B : Return Math.Min(Math.Max(1.4 - 0.4 * fo * ag, 1.0), 1.2)
            Case NorNTC17gen18.CategoriaSottosuolo.C : Return Math.Min(Math.Max(1.7 - 0.6 * fo * ag, 1.0), 1.5)
            Case NorNTC17gen18.CategoriaSottosuolo.D : Return Math.Min(Math.Max(2.4 - 1.5 * fo * ag, 0.9), 1.8)
            Case NorNTC17gen18.CategoriaSottosuolo.E : Return Math.Min(Math.Max(2.0 - 1.1 * fo * ag, 1.0), 1.6)
        End Select
        Return 0.0#
    End Function

    ' Coefficiente di amplificazione topografica ST (NTC 2018 Tab. 3.2.V).
    Private Function CoeffSTNTC18(ByVal cattop As NorNTC17gen18.CategoriaTopografica) As Double
        Select Case cattop
            Case NorNTC17gen18.CategoriaTopografica.T1 : Return 1.0#
            Case NorNTC17gen18.CategoriaTopografica.T2 : Return 1.2
            Case NorNTC17gen18.CategoriaTopografica.T3 : Return 1.2
            Case NorNTC17gen18.CategoriaTopografica.T4 : Return 1.4
        End Select
        Return 0.0#
    End Function

End Module
