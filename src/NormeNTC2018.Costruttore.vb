' Builds the form: takes a backup, sets b_eventoff, creates the controls and scales their fonts
' when the global flag asks for it. It then sets units and rounding on the two numeric boxes,
' fills the two category lists, runs AggiornaControlli and only then clears b_eventoff.
Imports OmniaIS
Imports OmniaIS.OTxt

Partial Public Class NormeNTC2018
    Inherits System.Windows.Forms.Form

    Public Sub New()
        backup_crea()
        b_eventoff = True
        InitializeComponent()

        'Sposto e ridimensiono i controlli in base al DPI
        If g_dp.ParGlo(0).ParBoolean(1) Then WGui.ScalaFontDpi(Me, 96) 'DPI 96=100%
        num_acceleraz.NumGrandezza = UMisGrandezza.Accelerazione
        num_acceleraz.NumIndiceUnita = 1
        num_acceleraz.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        txt_bs.NumGrandezza = UMisGrandezza.GrandezzaNulla
        txt_bs.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        cb_ctopografica.BeginUpdate()
        ' The blank first entry makes index 0 mean no category, so T1 to T4 sit at indices 1 to 4.
        cb_ctopografica.Items.Add("")
        cb_ctopografica.Items.Add("Categoria T1")
        cb_ctopografica.Items.Add("Categoria T2")
        cb_ctopografica.Items.Add("Categoria T3")
        cb_ctopografica.Items.Add("Categoria T4")
        cb_ctopografica.EndUpdate()

        cb_csottosuolo.BeginUpdate()
        ' The blank entry again takes index 0, so A to E sit at indices 1 to 5.
        cb_csottosuolo.Items.Add("")
        cb_csottosuolo.Items.Add("Categoria A")
        cb_csottosuolo.Items.Add("Categoria B")
        cb_csottosuolo.Items.Add("Categoria C")
        cb_csottosuolo.Items.Add("Categoria D")
        cb_csottosuolo.Items.Add("Categoria E")
        cb_csottosuolo.EndUpdate()


        AggiornaControlli()

        b_eventoff = False
    End Sub

End Class
