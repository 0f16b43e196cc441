' A dialog that edits one entry, reached through gp_pungra(gp_graind), and the inclination point
' stored in gp_xgra and gp_ygra at index gp_graind. On load it saves that point as a backup. It
' then fills the controls, turning stored metres into centimetres and kN/m3 into kg/m3. The radio
' buttons set which coordinates can be edited. Each text-changing handler checks the new value
' against the limits from CalcolaLimiti, writes it back in metres and, in single-axis mode, works
' out the other coordinate. Only Conferma keeps the edits, and every other way of closing restores
' the backup point.
Imports System.Math
Imports OmniaIS
Public Class ProprGradon

    ''' <summary>
    ''' Set to True while Load fills the controls and back to False at its end.
    ''' </summary>
    Private b_eventoff As Boolean

    'Variabili conferma modifiche strato
    Private bk_xgra(gp_graind) As Double
    Private bk_ygra(gp_graind) As Double

    ''' <summary>
    ''' Order matters here: the backup is taken before any handler can write new coordinates into
    ''' gp_xgra or gp_ygra.
    ''' </summary>
    Private Sub ProprGradon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'backup
        backup_crea()
        'Impostazioni
        b_eventoff = True
        'Thickness
        num_altgradoni.NumGrandezza = UMisGrandezza.Lunghezza
        num_altgradoni.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_altgradoni.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_largradoni.NumGrandezza = UMisGrandezza.Lunghezza
        num_largradoni.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_largradoni.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        ' inclinazione
        num_inclinazione.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        'Coord x inclin
        num_xgra.NumGrandezza = UMisGrandezza.Lunghezza
        ' The x and y controls use a fixed unit index of 1, unlike the thickness controls, which
        ' take theirs from the unit conventions.
        num_xgra.NumIndiceUnita = 1
        num_xgra.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        'Coord y inclin
        num_ygra.NumGrandezza = UMisGrandezza.Lunghezza
        num_ygra.NumIndiceUnita = 1
        num_ygra.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        'Nome gradonig
        gb_nomegrad.Text = gp_granom(gp_pungra(gp_graind))
        'Thickness
        num_altgradoni.NumValore = UMis.ConvertiLunghezza(gp_grahgr(gp_pungra(gp_graind)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        ' Stored values are in metres, but the controls show centimetres, so a stored width of 0.3
        ' shows as 30.
        num_largradoni.NumValore = UMis.ConvertiLunghezza(gp_graxgr(gp_pungra(gp_graind)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        'inclinaz
        num_inclinazione.NumValore = gp_grainc(gp_pungra(gp_graind))
        'peso
        num_peso.NumValore = UMis.ConvertiPesoDiVolume(gp_grapes(gp_pungra(gp_graind)), UMis.UnitaPesoDiVolume.kN_m3, UMis.UnitaPesoDiVolume.kg_m3)
        'editing controllo coord inclinazione
        rb_blocca.Checked = True
        ' The dialog always opens in locked mode, so both coordinates are read-only until the user
        ' picks another radio button.
        rb_ascissa.Checked = False
        rb_ordinata.Checked = False
        rb_ascordin.Checked = False

        'Coord x 
        num_xgra.NumValore = UMis.ConvertiLunghezza(gp_xgra(gp_graind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(Me.num_xgra, "")
        num_xgra.NumReadOnly = True
        'Coord y 
        num_ygra.NumValore = UMis.ConvertiLunghezza(gp_ygra(gp_graind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(Me.num_ygra, "")
        num_ygra.NumReadOnly = True

        b_eventoff = False
    End Sub
    'Crea backup
    Private Sub backup_crea()
        ' Only the coordinate pair is backed up, so Annulla can undo only changes to this point.
        bk_xgra(gp_graind) = gp_xgra(gp_graind)
        bk_ygra(gp_graind) = gp_ygra(gp_graind)
    End Sub

    'Ripristina backup
    Private Sub backup_ripristina()
        gp_xgra(gp_graind) = bk_xgra(gp_graind)
        gp_ygra(gp_graind) = bk_ygra(gp_graind)
    End Sub

    'Enable/disable-auto-manual
    Private Sub rb_blocca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_blocca.CheckedChanged
        ' Each handler acts only when its own button becomes checked. The button being unchecked
        ' changes nothing, so the newly checked button alone sets the read-only state.
        If rb_blocca.Checked Then
            num_xgra.NumReadOnly = True
            num_ygra.NumReadOnly = True
        End If
    End Sub

    'Enable/disable-auto-manual
    Private Sub rb_ascordin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascordin.CheckedChanged
        ' Both coordinates can be edited at once, and neither value is worked out from the other.
        If rb_ascordin.Checked Then
            num_ygra.NumReadOnly = False
            num_xgra.NumReadOnly = False
        End If
    End Sub

    'Enable/disable-auto-manual
    Private Sub rb_ascissa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascissa.CheckedChanged
        If rb_ascissa.Checked Then
            num_xgra.NumReadOnly = False
            num_ygra.NumReadOnly = True
        End If
    End Sub

    'Enable/disable-auto-manual
    Private Sub rb_ordinata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ordinata.CheckedChanged
        If rb_ordinata.Checked Then
            num_ygra.NumReadOnly = False
            num_xgra.NumReadOnly = True
        End If
    End Sub

    Private Sub num_xgra_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xgra.ISNumTextChanging
        Dim z_lim_inf As Double
        Dim z_lim_sup As Double
        Dim x_lim_inf As Double
        Dim x_lim_sup As Double

        Err_Prov.SetError(Me.num_xgra, "")

        'retrive limits 
        Call CalcolaLimiti(x_lim_inf, z_lim_inf, x_lim_sup, z_lim_sup)
        ' CalcolaLimiti returns limits in metres, while the control works in centimetres, hence
        ' the factor of 100. For example, an upper limit of 2.5 m allows up to 250. Typing 260
        ' shows the error and leaves ConsentiModifica unset, so the edit is refused.
        If e.ValoreNuovo >= x_lim_inf * 100 And e.ValoreNuovo <= x_lim_sup * 100 Then

            'set x value
            e.ConsentiModifica = True
            ' The accepted value is stored back in metres, so 150 is stored as 1.5.
            gp_xgra(gp_graind) = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

            'set y
            If rb_ascissa.Checked Then
                ' In abscissa mode, y follows x through TrovaySuperiore, and the y control is
                ' refreshed to show the derived value.
                gp_ygra(gp_graind) = TrovaySuperiore(gp_xgra(gp_graind))
                'Set value 
                num_ygra.NumValore = UMis.ConvertiLunghezza(gp_ygra(gp_graind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_Prov.SetError(Me.num_ygra, "")
                num_ygra.NumReadOnly = True
            End If
        Else
            'nope
            Err_Prov.SetError(Me.num_xgra, "Valore al di fuori dei limiti fissati")
        End If
    End Sub

    Private Sub num_ygra_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_ygra.ISNumTextChanging
        Dim z_lim_inf As Double
        Dim z_lim_sup As Double
        Dim x_lim_inf As Double
        Dim x_lim_sup As Double

        Err_Prov.SetError(Me.num_ygra, "")

        'retrive limits 
        Call CalcolaLimiti(x_lim_inf, z_lim_inf, x_lim_sup, z_lim_sup)

        ' The y value is checked against the z limits, again multiplied by 100 to compare
        ' centimetres with metres.
        If e.ValoreNuovo >= z_lim_inf * 100 And e.ValoreNuovo <= z_lim_sup * 100 Then
            'set y value
            e.ConsentiModifica = True
            gp_ygra(gp_graind) = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

            'set x
            If rb_ordinata.Checked Then
                ' In ordinate mode, x is worked out from the new y through TrovaxSuperiore, which
                ' mirrors the x handler.
                gp_xgra(gp_graind) = TrovaxSuperiore(gp_ygra(gp_graind))
                'Set value 
                num_xgra.NumValore = UMis.ConvertiLunghezza(gp_xgra(gp_graind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_Prov.SetError(Me.num_xgra, "")
                num_xgra.NumReadOnly = True
            End If
        Else
            'nope
            Err_Prov.SetError(Me.num_ygra, "Valore al di fuori dei limiti fissati")
        End If

    End Sub

    'CONFERMA proprietà speciali
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        ' FormClosing keeps the edited point only when DialogResult is Yes.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    'ANNULLA modifica
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' The point is restored before closing. Because DialogResult is not Yes, FormClosing
        ' restores it again with the same backup values.
        backup_ripristina()
        Me.Close()
    End Sub

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Se dpi = 120 scala le form di 1.25
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(Me, 96)
        End If

    End Sub

    Private Sub ProprGradon_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close except through Conferma restores the backup, including the window's close
        ' button.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub

End Class
