' Edits the x and y position of the rinterro selected by gp_rinind and writes each accepted value
' straight into the shared gp_xrin and gp_yrin arrays. Load first backs up the current position,
' then fills the controls by converting the stored centimetre values to metres. The radio buttons
' decide which coordinate can be edited. The value-changing handlers check each new value against
' CalcolaLimiti, and when only one axis is free they derive the other one. Confirm keeps the
' edits, while Cancel or any other way of closing puts the backed-up position back.
Imports OmniaIS


Public Class ProprRinterro


    Private b_eventoff As Boolean
    ''' <summary>
    ''' Each array has gp_rinind + 1 slots, but only slot gp_rinind is used, so gp_rinind must
    ''' already be set when the form is constructed.
    ''' </summary>
    Dim bk_xrin(gp_rinind) As Double
    Dim bk_yrin(gp_rinind) As Double

    Private Sub ProprRinterro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The backup is taken before anything else runs, so a later restore returns exactly the
        ' position the dialog opened with.
        backup_crea()
        b_eventoff = True
        'numeri
        num_base.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        ' The length fields use the program's current length unit index, the angle fields use
        ' index 0, and the coordinate fields below use the fixed index 1.
        num_base.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_base.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_altezza.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_altezza.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_altezza.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_inclinazmonte.NumGrandezza = OmniaIS.UMisGrandezza.AngoloPiano
        num_inclinazmonte.NumIndiceUnita = 0
        num_inclinazmonte.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_inclinazvalle.NumGrandezza = OmniaIS.UMisGrandezza.AngoloPiano
        num_inclinazvalle.NumIndiceUnita = 0
        num_inclinazvalle.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_xrin.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_xrin.NumIndiceUnita = 1
        num_xrin.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_yrin.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_yrin.NumIndiceUnita = 1
        num_yrin.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        ' The descriptive properties are read through gp_punrin(gp_rinind), but the coordinates
        ' further down are indexed by gp_rinind directly.
        gb_nomerin.Text = gp_rinnom(gp_punrin(gp_rinind))
        num_base.NumValore = UMis.ConvertiLunghezza(gp_rinbas(gp_punrin(gp_rinind)), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        num_altezza.NumValore = UMis.ConvertiLunghezza(gp_rinalt(gp_punrin(gp_rinind)), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

        num_inclinazmonte.NumValore = gp_rinimo(gp_punrin(gp_rinind))
        num_inclinazvalle.NumValore = gp_riniva(gp_punrin(gp_rinind))

        ' The dialog opens with both coordinates locked, which matches the ReadOnly settings
        ' applied below.
        rb_blocca.Checked = True
        rb_ascissa.Checked = False
        rb_ordinata.Checked = False
        rb_ascordin.Checked = False

        num_xrin.NumValore = UMis.ConvertiLunghezza(gp_xrin(gp_rinind), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Err_Prov.SetError(num_xrin, "")
        num_xrin.NumReadOnly = True

        num_yrin.NumValore = UMis.ConvertiLunghezza(gp_yrin(gp_rinind), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Err_Prov.SetError(num_yrin, "")
        num_yrin.NumReadOnly = True


        b_eventoff = False
    End Sub
    Private Sub backup_crea()

        bk_xrin(gp_rinind) = gp_xrin(gp_rinind)
        bk_yrin(gp_rinind) = gp_yrin(gp_rinind)

    End Sub
    Private Sub backup_ripristina()

        gp_xrin(gp_rinind) = bk_xrin(gp_rinind)
        gp_yrin(gp_rinind) = bk_yrin(gp_rinind)

    End Sub

    ''' <summary>
    ''' There are four modes: blocca locks both coordinates, ascissa frees x and derives y, ordinata
    ''' frees y and derives x, and ascordin frees both.
    ''' </summary>
    Private Sub rb_blocca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_blocca.CheckedChanged

        If rb_blocca.Checked Then
            num_xrin.NumReadOnly = True
            num_yrin.NumReadOnly = True
        End If
    End Sub
    Private Sub rb_ascordin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascordin.CheckedChanged

        If rb_ascordin.Checked Then
            num_yrin.NumReadOnly = False
            num_xrin.NumReadOnly = False
        End If
    End Sub
    Private Sub rb_ascissa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascissa.CheckedChanged

        If rb_ascissa.Checked Then
            num_xrin.NumReadOnly = False
            num_yrin.NumReadOnly = True
        End If
    End Sub
    Private Sub rb_ordinata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ordinata.CheckedChanged

        If rb_ordinata.Checked Then
            num_yrin.NumReadOnly = False
            num_xrin.NumReadOnly = True
        End If
    End Sub
    Private Sub num_xrin_ISNumTextChanging(ByVal sender As System.Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_xrin.ISNumTextChanging
        Dim xmin, xmax, ymin, ymax As Double
        Err_Prov.SetError(num_xrin, "")

        ' The limits are recalculated on every change, so they always reflect the current global
        ' state.
        CalcolaLimiti(xmin, ymin, xmax, ymax)

        ' The value is accepted only inside the limits scaled by 100; for example, with xmin 2 and
        ' xmax 10, the values 200 to 1000 pass and 1001 is rejected. On rejection ConsentiModifica
        ' is not set, so the new value is not allowed.
        If Not (e.ValoreNuovo < xmin * 100 Or e.ValoreNuovo > xmax * 100) Then
            e.ConsentiModifica = True
            ' The global is overwritten at once rather than on confirm, which is why every cancel
            ' path has to restore the backup.
            gp_xrin(gp_rinind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
            If rb_ascissa.Checked Then
                ' In ascissa mode y is always derived from the new x, and its field is kept
                ' locked.
                gp_yrin(gp_rinind) = TrovaySuperiore(gp_xrin(gp_rinind))
                num_yrin.NumValore = UMis.ConvertiLunghezza(gp_yrin(gp_rinind), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
                Err_Prov.SetError(num_yrin, "")
                num_yrin.NumReadOnly = True
            End If
        Else
            Err_Prov.SetError(num_xrin, "Valore al di fuori dei limiti fissati")
        End If
    End Sub
    Private Sub num_yrin_ISNumTextChanging(ByVal sender As System.Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_yrin.ISNumTextChanging
        Dim xmin, xmax, ymin, ymax As Double
        Err_Prov.SetError(num_yrin, "")

        CalcolaLimiti(xmin, ymin, xmax, ymax)

        ' This check works the same way as the x check, but against ymin and ymax.
        If Not (e.ValoreNuovo < ymin * 100 Or e.ValoreNuovo > ymax * 100) Then
            e.ConsentiModifica = True
            gp_yrin(gp_rinind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
            If rb_ordinata.Checked Then
                ' In ordinata mode x is derived from the new y instead.
                gp_xrin(gp_rinind) = TrovaxSuperiore(gp_yrin(gp_rinind))
                num_xrin.NumValore = UMis.ConvertiLunghezza(gp_xrin(gp_rinind), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
                Err_Prov.SetError(num_xrin, "")
                num_xrin.NumReadOnly = True
            End If
        Else
            Err_Prov.SetError(num_yrin, "Valore al di fuori dei limiti fissati")
        End If
    End Sub
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        ' A DialogResult of Yes is the only marker FormClosing uses to keep the edits.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' FormClosing restores the backup again because the result is not Yes, but that second
        ' restore writes the same values.
        backup_ripristina()
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()

        ' Fonts are rescaled for the screen DPI only when this global option is on.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            OmniaIS.WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    Private Sub ProprRinterro_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by any route other than Confirm, such as the window's close button, reverts the
        ' coordinates.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub
End Class
