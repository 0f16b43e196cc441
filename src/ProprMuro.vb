Imports OmniaIS

''' <summary>
''' Dialog for one wall: geometry is shown read-only, and only the position can be edited, depending
''' on the selected mode.
''' </summary>
Public Class ProprMuro
    Private b_eventoff As Boolean
    'Dichiarazione di matrici di backup
    Dim bk_xmur(gp_murind) As Double
    Dim bk_ymur(gp_murind) As Double

    ''' <summary>
    ''' The backup is taken before anything else so that Annulla restores the position held when the
    ''' dialog opened.
    ''' </summary>
    Private Sub ProprMuro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Memorizzazione stato iniziale per eventuali ripristini
        backup_crea()

        ' Raised while the controls are filled from code below, and lowered at the end of Load.
        b_eventoff = True

        num_base.NumGrandezza = UMisGrandezza.Lunghezza
        num_base.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_base.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_altezza.NumGrandezza = UMisGrandezza.Lunghezza
        num_altezza.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_altezza.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_inclinazmonte.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazmonte.NumIndiceUnita = 0
        num_inclinazmonte.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_inclinazvalle.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazvalle.NumIndiceUnita = 0
        num_inclinazvalle.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xmur.NumGrandezza = UMisGrandezza.Lunghezza
        num_xmur.NumIndiceUnita = 1
        num_xmur.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_ymur.NumGrandezza = UMisGrandezza.Lunghezza
        num_ymur.NumIndiceUnita = 1
        num_ymur.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        'Reset degli elementi del Form

        gb_nomemuro.Text = gp_murnom(gp_punmur(gp_murind))
        ' Geometry is indexed through gp_punmur(gp_murind), whereas the position arrays are
        ' indexed by gp_murind directly. Lengths are stored in metres and converted to the
        ' user's unit.
        num_base.NumValore = UMis.ConvertiLunghezza(gp_murbas(gp_punmur(gp_murind)), UMis.UnitaLunghezza.metro, g_dp.UnitaMisura.UnitaLunghezza)
        num_altezza.NumValore = UMis.ConvertiLunghezza(gp_muralt(gp_punmur(gp_murind)), UMis.UnitaLunghezza.metro, g_dp.UnitaMisura.UnitaLunghezza)
        ' Inclinations are shown as stored, without conversion.
        num_inclinazmonte.NumValore = gp_murmon(gp_punmur(gp_murind))
        num_inclinazvalle.NumValore = gp_murval(gp_punmur(gp_murind))

        ' Lock mode is the default, so both coordinate fields start read-only.
        rb_blocca.Checked = True
        rb_ascissa.Checked = False
        rb_ascordin.Checked = False

        num_xmur.NumValore = UMis.ConvertiLunghezza(gp_xmur(gp_murind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_xmur, "")
        num_xmur.NumReadOnly = True

        num_ymur.NumValore = UMis.ConvertiLunghezza(gp_ymur(gp_murind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_ymur, "")
        num_ymur.NumReadOnly = True

        b_eventoff = False

    End Sub

    Private Sub backup_crea()
        bk_xmur(gp_murind) = gp_xmur(gp_murind)
        bk_ymur(gp_murind) = gp_ymur(gp_murind)
    End Sub

    Private Sub backup_ripristina()
        gp_xmur(gp_murind) = bk_xmur(gp_murind)
        gp_ymur(gp_murind) = bk_ymur(gp_murind)
    End Sub

    ''' <summary>
    ''' Each mode handler acts only when its button becomes checked. The handler of the button being
    ''' unchecked does nothing, so the read-only state is set only by the new mode.
    ''' </summary>
    Private Sub rb_blocca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_blocca.CheckedChanged
        If rb_blocca.Checked Then
            num_xmur.NumReadOnly = True
            num_ymur.NumReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' In abscissa mode the ordinate stays read-only because it is derived from the ground surface.
    ''' </summary>
    Private Sub rb_ascissa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascissa.CheckedChanged
        If rb_ascissa.Checked Then
            num_xmur.NumReadOnly = False
            num_ymur.NumReadOnly = True
        End If
    End Sub

    Private Sub rb_ascordin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascordin.CheckedChanged
        If rb_ascordin.Checked Then
            num_ymur.NumReadOnly = False
            num_xmur.NumReadOnly = False
        End If
    End Sub
    Private Sub num_xmur_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xmur.ISNumTextChanging

        Err_Prov.SetError(num_xmur, "")

        Dim d_xmin As Double
        Dim d_xmax As Double
        Dim d_ymin As Double
        Dim d_ymax As Double
        Call CalcolaLimiti(d_xmin, d_ymin, d_xmax, d_ymax)
        'Trovata la coordinata x minima e massima, le moltiplichiamo per 100 perché libreria omniaIS non funziona in stessa unità di misura delle variabili globali
        If (e.ValoreNuovo >= d_xmin * 100) And (e.ValoreNuovo <= d_xmax * 100) Then
            ' The global coordinate is written while the user is typing, so the change is live
            ' before Conferma. Only Annulla undoes it.
            e.ConsentiModifica = True

            'Aggiornamento variabile globale con utilizzo conversione in centimetri
            gp_xmur(gp_murind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            'Operazioni solo in caso di modifica di ascissa
            If rb_ascissa.Checked = True Then
                ' The ordinate follows the ground surface at the new abscissa, and its field is
                ' refreshed to match.
                gp_ymur(gp_murind) = TrovaySuperiore(gp_xmur(gp_murind))
                num_ymur.NumValore = UMis.ConvertiLunghezza(gp_ymur(gp_murind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_Prov.SetError(num_ymur, "")
                num_ymur.NumReadOnly = True
            End If
        Else
            ' On this branch the global coordinate is left unchanged and only the field is
            ' flagged.
            Err_Prov.SetError(num_xmur, "Valore al di fuori dei limiti fissati")
        End If

    End Sub

    Private Sub num_ymur_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_ymur.ISNumTextChanging

        Err_Prov.SetError(num_ymur, "")

        Dim d_xmin As Double
        Dim d_xmax As Double
        Dim d_ymin As Double
        Dim d_ymax As Double
        Call CalcolaLimiti(d_xmin, d_ymin, d_xmax, d_ymax)
        'Trovata la coordinata y minima e massima, le moltiplichiamo per 100 perché libreria omniaIS non funziona in stessa unità di misura delle variabili globali
        If (e.ValoreNuovo >= d_ymin * 100) And (e.ValoreNuovo <= d_ymax * 100) Then
            e.ConsentiModifica = True

            'Aggiornamento variabile globale con utilizzo conversione in centimetri
            gp_ymur(gp_murind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

        Else
            Err_Prov.SetError(num_ymur, "Valore al di fuori dei limiti fissati")
        End If

    End Sub

    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        ' Callers see Yes, not OK, on confirmation. The globals already hold the edited position.
        DialogResult = System.Windows.Forms.DialogResult.Yes
        Close()
    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' Restores the position saved in Load before closing.
        backup_ripristina()
        Close()
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        'Gestione DPI per le risoluzioni del formato immagine e del font.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            ' Runs after InitializeComponent so that it scales the controls already created. It
            ' runs only when the global parameter is set.
            WGui.ScalaFontDpi(Me)
        End If
    End Sub

    Private Sub ProprMuro_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub

End Class
