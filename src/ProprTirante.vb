' A dialog that shows the properties of the entry selected by gp_tirind (name, two lengths,
' inclination, injection type) and lets the user change its x and y position. On load it copies
' the current coordinates into a backup, fills the controls and shows both coordinates in
' centimetres as read-only. The radio buttons choose which coordinate can be typed. Each accepted
' edit is written straight into gp_xtir or gp_ytir in metres, and in single-axis mode the other
' coordinate is recomputed. Confirming with Conferma keeps the edits; every other way of closing
' copies the backup back.
Imports OmniaIS
Imports OmniaIS.UMisConvenzioni
Imports OmniaIS.Geo
Imports OmniaIS.Norme

Public Class ProprTirante
    Private b_eventoff As Boolean
    ''' <summary>
    ''' Backups of the coordinates, sized with gp_tirind as the upper bound so that index gp_tirind
    ''' exists. The edit handlers change the global arrays live, so these copies are the only way to
    ''' undo.
    ''' </summary>
    Private bk_xtir(gp_tirind) As Double
    Private bk_ytir(gp_tirind) As Double

#Region "Evento"
    Private Sub ProprTirante_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The backup must be taken before any control is filled, while the global coordinates
        ' still hold their original values.
        backup_crea()
        ' Stays True while the controls are filled, and is set back to False only at the end of
        ' Load.
        b_eventoff = True

        num_lunghlib.NumGrandezza = UMisGrandezza.Lunghezza
        num_lunghlib.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(Tipologia.Lunghezza)
        num_lunghlib.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_lunghsig.NumGrandezza = UMisGrandezza.Lunghezza
        num_lunghsig.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(Tipologia.Lunghezza)
        num_lunghsig.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_inclinazione.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_xtir.NumGrandezza = UMisGrandezza.Lunghezza
        num_xtir.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(Tipologia.Lunghezza)
        num_xtir.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_ytir.NumGrandezza = UMisGrandezza.Lunghezza
        num_ytir.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(Tipologia.Lunghezza)
        num_ytir.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        gb_nometirante.Text = gp_tirnom(gp_puntir(gp_tirind))
        ' Stored and shown in metres.
        num_lunghlib.NumValore = UMis.ConvertiLunghezza(gp_tirlib(gp_puntir(gp_tirind)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        num_lunghsig.NumValore = UMis.ConvertiLunghezza(gp_tirsig(gp_puntir(gp_tirind)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        num_inclinazione.NumValore = gp_tirinc(gp_puntir(gp_tirind))
        ' Only these two injection types set a label; any other value leaves txt_iniezione's text
        ' as it is.
        If gp_tirini(gp_puntir(gp_tirind)) = BustDoixTipoIniezione.Gruntz Then
            txt_iniezione.Text = "IRS"
        ElseIf gp_tirini(gp_puntir(gp_tirind)) = BustDoixTipoIniezione.Unilateral Then
            txt_iniezione.Text = "IGU"
        End If

        'Condizione di modifica della posizione
        rb_blocca.Checked = True
        ' The dialog always opens in the locked mode, with both coordinate fields read-only.
        rb_ascissa.Checked = False
        rb_ordinata.Checked = False
        rb_ascordin.Checked = False
        ' The coordinates are shown in centimetres, so 3.2 m appears as 320.
        num_xtir.NumValore = UMis.ConvertiLunghezza(gp_xtir(gp_tirind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_xtir, "")
        num_xtir.NumReadOnly = True
        num_ytir.NumValore = UMis.ConvertiLunghezza(gp_ytir(gp_tirind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_ytir, "")
        num_ytir.NumReadOnly = True
        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Copies only the entry at gp_tirind; backup_ripristina reverses exactly this copy.
    ''' </summary>
    Private Sub backup_crea()
        bk_xtir(gp_tirind) = gp_xtir(gp_tirind)
        bk_ytir(gp_tirind) = gp_ytir(gp_tirind)
    End Sub

    Private Sub backup_ripristina()
        gp_xtir(gp_tirind) = bk_xtir(gp_tirind)
        gp_ytir(gp_tirind) = bk_ytir(gp_tirind)
    End Sub

    ''' <summary>
    ''' Each radio handler acts only when its button becomes checked, so the handler of the button
    ''' being unchecked changes nothing.
    ''' </summary>
    Private Sub rb_blocca_CheckedChanged(sender As Object, e As EventArgs) Handles rb_blocca.CheckedChanged
        If rb_blocca.Checked = True Then
            num_xtir.NumReadOnly = True
            num_ytir.NumReadOnly = True
        End If
    End Sub

    Private Sub rb_ascissa_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ascissa.CheckedChanged
        If rb_ascissa.Checked = True Then
            num_xtir.NumReadOnly = False
            num_ytir.NumReadOnly = True
        End If
    End Sub

    Private Sub rb_ordinata_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ordinata.CheckedChanged
        If rb_ordinata.Checked = True Then
            num_ytir.NumReadOnly = False
            num_xtir.NumReadOnly = True
        End If
    End Sub

    Private Sub rb_ascordin_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ascordin.CheckedChanged
        If rb_ascordin.Checked = True Then
            num_ytir.NumReadOnly = False
            num_xtir.NumReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' The stored coordinate is updated while the text is changing, not on confirm.
    ''' ConsentiModifica is set only inside the accepted range.
    ''' </summary>
    Private Sub num_xtir_ISNumTextChanging(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_xtir.ISNumTextChanging
        Err_Prov.SetError(Me.num_xtir, "")
        Dim Hc As Double, Hk As Double, Hkmax As Double, Hcmax As Double
        ' The limits are recomputed on every keystroke and compared after multiplying by 100, so
        ' they match the centimetre units of the field.
        CalcolaLimiti(Hk, Hcmax, Hc, Hkmax)
        ' CalcolaLimiti gives Hk = xmin and Hc = xmax in metres; the value, in cm, is accepted only
        ' between them. Otherwise the error is shown and gp_xtir keeps its last value.
        If e.ValoreNuovo >= Hk * 100 And e.ValoreNuovo <= Hc * 100 Then
            e.ConsentiModifica = True
            ' The value entered in centimetres is stored in metres, e.g. 320 cm becomes 3.2 m.
            gp_xtir(gp_tirind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            ' In abscissa-only mode, y follows x through TrovaySuperiore. Its field is refreshed
            ' in centimetres and kept read-only.
            If rb_ascissa.Checked = True Then 'Aggiorna il valore di ytir
                gp_ytir(gp_tirind) = TrovaySuperiore(gp_xtir(gp_tirind))
                num_ytir.NumValore = UMis.ConvertiLunghezza(gp_ytir(gp_tirind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_Prov.SetError(num_ytir, "")
                num_ytir.NumReadOnly = True
            End If
        Else
            Err_Prov.SetError(Me.num_xtir, "Valore al di fuori dei limiti fissati")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the x handler, with the roles of the two coordinates swapped.
    ''' </summary>
    Private Sub num_ytir_ISNumTextChanging(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_ytir.ISNumTextChanging
        Err_Prov.SetError(Me.num_ytir, "")
        Dim Hc As Double, Hk As Double, Hkmax As Double, Hcmax As Double
        CalcolaLimiti(Hk, Hcmax, Hc, Hkmax)
        ' The same rule for the ordinate, using the range Hcmax*100 (ymin) to Hkmax*100 (ymax).
        If e.ValoreNuovo >= Hcmax * 100 And e.ValoreNuovo <= Hkmax * 100 Then
            e.ConsentiModifica = True
            gp_ytir(gp_tirind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            ' In ordinate-only mode, x is derived from the new y through TrovaxSuperiore.
            If rb_ordinata.Checked = True Then
                gp_xtir(gp_tirind) = TrovaxSuperiore(gp_ytir(gp_tirind))
                num_xtir.NumValore = UMis.ConvertiLunghezza(gp_xtir(gp_tirind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_Prov.SetError(num_xtir, "")
                num_xtir.NumReadOnly = True
            End If
        Else
            Err_Prov.SetError(Me.num_ytir, "Valore al di fuori dei limiti fissati")
        End If
    End Sub

    Private Sub Conferma_Click(sender As Object, e As EventArgs) Handles Conferma.Click
        ' Yes is the only result that FormClosing treats as keeping the edits.
        DialogResult = Windows.Forms.DialogResult.Yes
        Close()
    End Sub

    Private Sub Annulla_Click(sender As Object, e As EventArgs) Handles Annulla.Click
        ' FormClosing restores the same backup again during Close, so the second copy leaves the
        ' values unchanged.
        backup_ripristina()
        Close()
    End Sub

#End Region


    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        'Verifica se scalare i font per DPI del monitor
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    Private Sub ProprTirante_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any close without Yes, including the window's close button, puts back the coordinates
        ' saved at load.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub

End Class
