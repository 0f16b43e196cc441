Imports OmniaIS

' Parametri NTC 2018 (D.M. 17/01/2018): approccio, coefficienti parziali e dati sismici del sito usati
' dalla finestra NormeNTC2018, fatti come i loro gemelli NTC 2008 (ntc_*, ApprocciNTC,
' GeneraCoefficientiNTC08) in Module1.vb.
Partial Public Module Module1

    Public Enum ApprocciNTC18 As Integer
        appr1comb2 = 0
        apprApplic = 1
        apprUtente = 2
    End Enum

    ' Nuovi parametri NTC18. I coefficienti con la "s" finale sono quelli per le verifiche in
    ' condizioni sismiche, gli altri per le verifiche statiche.
    Public ntc18_appro As ApprocciNTC18
    Public ntc18_ute_nome As String
    Public ntc18_gammac As Double
    Public ntc18_gammacu As Double
    Public ntc18_gammafi As Double
    Public ntc18_gammag As Double
    Public ntc18_gammacs As Double
    Public ntc18_gammacus As Double
    Public ntc18_gammafis As Double
    Public ntc18_gammags As Double
    Public ntc18_gamper As Double
    Public ntc18_gamvar As Double
    Public ntc18_gampers As Double
    Public ntc18_gamvars As Double
    Public ntc18_gammar As Double
    Public ntc18_gammars As Double
    Public ntc18_gammaa As Double
    Public ntc18_csia As Double
    Public ntc18_gammap As Double
    Public ntc18_csip As Double
    Public ntc18_gammatpo As Double
    Public ntc18_gammatds As Double
    Public ntc18_gammatrt As Double
    Public ntc18_gammamsc As Double
    Public ntc18_gammamcp As Double
    Public ntc18_gammammr As Double
    Public ntc18_gammamscs As Double
    Public ntc18_gammamcps As Double
    Public ntc18_gammammrs As Double
    Public ntc18_fo As Double
    Public ntc18_ag As Double ' in g.
    Public ntc18_catsot As NorNTC17gen18.CategoriaSottosuolo
    Public ntc18_cattop As NorNTC17gen18.CategoriaTopografica
    Public ntc18_rifsi As Integer ' 0 = Tab. 7.11.I (pendii), 1 = §7.11.4 (fronti di scavo e rilevati).
    Public ntc18_khper As Boolean
    Public ntc18_khute As Double

    ''' <summary>
    ''' Sets the NTC18 partial factors from ntc18_appro. apprUtente matches no branch, so whatever
    ''' values are already held stay untouched.
    ''' </summary>
    Public Sub GeneraCoefficientiNTC18()
        ' APPROCCIO 1, COMBINAZIONE 2 (A2+M2+R2).
        If ntc18_appro = ApprocciNTC18.appr1comb2 Then
            ' Statico: azioni A2, parametri M2, resistenza R2 (Tab. 6.2.I, 6.2.II, 6.8.I).
            ntc18_gammac = 1.25
            ntc18_gammafi = 1.25
            ntc18_gammacu = 1.4
            ntc18_gammag = 1.0
            ntc18_gamper = 1.0
            ntc18_gamvar = 1.3
            ntc18_gammar = 1.1
            ' Sismico: azioni e parametri unitari (§7.11.1), resistenza gammaR = 1.2 (§7.11.4).
            ntc18_gammacs = 1.0
            ntc18_gammafis = 1.0
            ntc18_gammacus = 1.0
            ntc18_gammags = 1.0
            ntc18_gampers = 1.0
            ntc18_gamvars = 1.0
            ntc18_gammars = 1.2
            ' Tiranti (Tab. 6.6.I, 6.6.III) e pali a carichi trasversali (Tab. 6.4.VI, 6.4.IV).
            ntc18_gammaa = 1.2
            ntc18_csia = 1.8
            ntc18_gammap = 1.3
            ntc18_csip = 1.7
            ' Terre rinforzate.
            ntc18_gammatpo = 2.5
            ntc18_gammatds = 1.5
            ntc18_gammatrt = 1.5
            ' Opere di sostegno: statico R3 (Tab. 6.5.I), sismico (Tab. 7.11.III).
            ntc18_gammamsc = 1.1
            ntc18_gammamcp = 1.4
            ntc18_gammammr = 1.15
            ntc18_gammamscs = 1.0
            ntc18_gammamcps = 1.2
            ntc18_gammammrs = 1.0

            ' APPROCCIO applicazioni numeriche.
        ElseIf ntc18_appro = ApprocciNTC18.apprApplic Then
            ntc18_gammac = 1.0
            ntc18_gammafi = 1.0
            ntc18_gammacu = 1.0
            ntc18_gammag = 1.0
            ntc18_gamper = 1.0
            ntc18_gamvar = 1.0
            ntc18_gammar = 1.0
            ntc18_gammacs = 1.0
            ntc18_gammafis = 1.0
            ntc18_gammacus = 1.0
            ntc18_gammags = 1.0
            ntc18_gampers = 1.0
            ntc18_gamvars = 1.0
            ntc18_gammars = 1.0
            ntc18_gammaa = 1.2
            ntc18_csia = 1.8
            ntc18_gammap = 1.3
            ntc18_csip = 1.7
            ntc18_gammatpo = 2.5
            ntc18_gammatds = 1.5
            ntc18_gammatrt = 1.5
            ntc18_gammamsc = 1.0
            ntc18_gammamcp = 1.0
            ntc18_gammammr = 1.0
            ntc18_gammamscs = 1.0
            ntc18_gammamcps = 1.0
            ntc18_gammammrs = 1.0
        End If
    End Sub

End Module
