' A modal editor for up to ten backfill types, which are kept in shared global arrays named
' gp_rin*. On load, every array is copied into private backup arrays. The editor then fills the
' type combo and loads the selected type into the controls. Each edit checks its range, writes
' straight into the global array for the selected index and calls AggiornaControlli, which redraws
' the preview and reloads every control. Conferma keeps the edits and returns DialogResult.Yes,
' while Annulla copies the backups back over the globals before closing, so cancelling undoes
' adds, deletes and edits alike.
Imports System.Windows.Forms
Imports OmniaIS

Public Class Rinterro

    'Finestra di editazione del rinterro

#Region "Variabili globali"

    ''' <summary>
    ''' Set to True while the code itself fills the combo or the controls. The combo selection and
    ''' name handlers return early while it is set, so that programmatic changes are not taken as
    ''' user edits.
    ''' </summary>
    Dim b_eventoff As Boolean
    'variabili di backup
    Dim bk_rinnom(10) As String
    Dim bk_rinnum As Integer
    Dim bk_rinimo(10), bk_riniva(10), bk_riniba(10), bk_riniso(10), bk_rinbas(10), bk_rinalt(10), bk_rinpes(10) As Double
    Dim bk_rincoe(10), bk_rinatt(10), bk_rinsat(10) As Double
    Dim bk_rincol(10) As System.Drawing.Color

#End Region '---------------------------------------------------------------------| Variabili globali |---


    ''' <summary>
    ''' Rescales the form's fonts for the screen DPI only when the global boolean parameter read
    ''' here is set.
    ''' </summary>
    Public Sub New()

        ' Chiamata obbligatoria per il progettista.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If g_dp.ParGlo(0).ParBoolean(1) Then Call ScalaFontDpi(Me)

    End Sub

#Region "Subroutine"

    ''' <summary>
    ''' Backs up the data first, so Annulla can always restore the state the dialog opened with. It
    ''' then sets the quantity of each numeric control with rounding turned off. Lengths, pressures
    ''' and unit weights also get the unit index chosen in the program's unit settings, while angle
    ''' controls get only their quantity.
    ''' </summary>
    Private Sub Rinterro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'necessario procedere al backup dei rinterri
        Call backup_crea()

        'imposta unità di misura
        b_eventoff = True
        With num_incsomm
            .NumGrandezza = UMisGrandezza.AngoloPiano
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_incbase
            .NumGrandezza = UMisGrandezza.AngoloPiano
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_lbase
            .NumGrandezza = UMisGrandezza.Lunghezza
            .NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_incmonte
            .NumGrandezza = UMisGrandezza.AngoloPiano
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_incvalle
            .NumGrandezza = UMisGrandezza.AngoloPiano
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_altezza
            .NumGrandezza = UMisGrandezza.Lunghezza
            .NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_coesione
            .NumGrandezza = UMisGrandezza.Pressione
            .NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Pressione)
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_angolo
            .NumGrandezza = UMisGrandezza.AngoloPiano
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_peso
            .NumGrandezza = UMisGrandezza.PesoDiVolume
            .NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        With num_pesosaturo
            .NumGrandezza = UMisGrandezza.PesoDiVolume
            .NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
            .NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        End With

        'carica combo rinterri
        With NomeRinter
            .BeginUpdate()
            For i = 0 To gp_rinnum - 1
                .Items.Add(CStr(i + 1) & " - " & bk_rinnom(i))
            Next
            ' Falls back to the first type when the stored index is not one of the current types.
            If gp_rinind >= 0 AndAlso gp_rinind < gp_rinnum Then
                .SelectedIndex = gp_rinind
            Else
                .SelectedIndex = 0
            End If
            .EndUpdate()
        End With

        ' The selection above was made with events suppressed, so the controls are loaded
        ' explicitly here after re-enabling them.
        b_eventoff = False
        'aggiorna controlli
        Call AggiornaControlli(NomeRinter.SelectedIndex)


    End Sub

    ''' <summary>
    ''' Copies the item count and all ten slots of every property, including unused ones, so a
    ''' restore also brings back slots that were changed while the dialog was open.
    ''' </summary>
    Private Sub backup_crea()
        'necessario procedere al backup dei rinterri
        bk_rinnum = gp_rinnum
        For i = 0 To 9
            bk_rinnom(i) = gp_rinnom(i)
            bk_rinimo(i) = gp_rinimo(i)
            bk_riniva(i) = gp_riniva(i)
            bk_riniba(i) = gp_riniba(i)
            bk_riniso(i) = gp_riniso(i)
            bk_rinbas(i) = gp_rinbas(i)
            bk_rinalt(i) = gp_rinalt(i)
            bk_rinpes(i) = gp_rinpes(i)
            bk_rincoe(i) = gp_rincoe(i)
            bk_rinatt(i) = gp_rinatt(i)
            bk_rinsat(i) = gp_rinsat(i)
            bk_rincol(i) = gp_rincol(i)
        Next
    End Sub

    ''' <summary>
    ''' Reverses backup_crea slot by slot. It must run before the form closes on cancel, because the
    ''' editing handlers change the globals immediately rather than on confirm.
    ''' </summary>
    Private Sub backup_ripristina()
        'necessario procedere al ripristino dei rinterri
        gp_rinnum = bk_rinnum
        For i = 0 To 9
            gp_rinnom(i) = bk_rinnom(i)
            gp_rinimo(i) = bk_rinimo(i)
            gp_riniva(i) = bk_riniva(i)
            gp_riniba(i) = bk_riniba(i)
            gp_riniso(i) = bk_riniso(i)
            gp_rinbas(i) = bk_rinbas(i)
            gp_rinalt(i) = bk_rinalt(i)
            gp_rinpes(i) = bk_rinpes(i)
            gp_rincoe(i) = bk_rincoe(i)
            gp_rinatt(i) = bk_rinatt(i)
            gp_rinsat(i) = bk_rinsat(i)
            gp_rincol(i) = bk_rincol(i)
        Next
    End Sub

    ''' <summary>
    ''' Reloads every control from the stored values of type ind and clears all error markers, so an
    ''' input rejected earlier shows the last accepted value again. Values are stored in metres, kPa
    ''' and kg/m3 and converted to the display unit here. For example, with centimetres as the
    ''' display length unit, a stored base of 2.5 becomes 250 in num_lbase. Angles are shown as
    ''' stored, without conversion.
    ''' </summary>
    Public Sub AggiornaControlli(ByVal ind As Integer)

        'aggiornamento controlli
        b_eventoff = True

        ' The preview is drawn from the combo's current selection, not from ind, so callers keep
        ' the two in step.
        Call DisegnaRinterro()
        'aggiorna caratteristiche del rinterro
        txt_nomerint.Text = gp_rinnom(ind)
        Err_prov.SetError(txt_nomerint, "")

        num_incbase.NumValore = gp_riniba(ind)
        Err_prov.SetError(num_incbase, "")

        num_lbase.NumValore = UMis.ConvertiLunghezza(gp_rinbas(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.Predefinita)
        Err_prov.SetError(num_lbase, "")

        num_altezza.NumValore = UMis.ConvertiLunghezza(gp_rinalt(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.Predefinita)
        Err_prov.SetError(num_altezza, "")

        num_incmonte.NumValore = gp_rinimo(ind)
        Err_prov.SetError(num_incmonte, "")

        num_incvalle.NumValore = gp_riniva(ind)
        Err_prov.SetError(num_incvalle, "")

        num_incsomm.NumValore = gp_riniso(ind)
        Err_prov.SetError(num_incsomm, "")

        num_coesione.NumValore = UMis.ConvertiPressione(gp_rincoe(ind), UMis.UnitaPressione.kPa, UMis.UnitaPressione.Predefinita)
        Err_prov.SetError(num_coesione, "")

        num_angolo.NumValore = gp_rinatt(ind)
        Err_prov.SetError(num_angolo, "")

        num_peso.NumValore = UMis.ConvertiPesoDiVolume(gp_rinpes(ind), UMis.UnitaPesoDiVolume.kg_m3, UMis.UnitaPesoDiVolume.Predefinita)
        Err_prov.SetError(num_peso, "")

        num_pesosaturo.NumValore = UMis.ConvertiPesoDiVolume(gp_rinsat(ind), UMis.UnitaPesoDiVolume.kg_m3, UMis.UnitaPesoDiVolume.Predefinita)
        Err_prov.SetError(num_pesosaturo, "")

        pan_colore.BackColor = gp_rincol(ind)
        b_eventoff = False
    End Sub
    ''' <summary>
    ''' Clears the drawing surface, sets the scale, draws the selected type at the origin and then
    ''' fits the view with a margin argument of 5.
    ''' </summary>
    Private Sub DisegnaRinterro()
        mnc_rint.CadSvuotaTutto(False)
        mnc_rint.CadImpostaScala(10, 0, 0)
        Call DisegnaTipoRinterro(CInt(NomeRinter.SelectedIndex), 0, 0, mnc_rint)
        mnc_rint.CadVistaOttimizza(5)
    End Sub
#End Region '-----------------------------------------------------------------------------| Subroutine |---

#Region "Eventi"
    Private Sub NomeRinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeRinter.SelectedIndexChanged
        ' Ignores the selection changes made while the combo is being refilled.
        If b_eventoff Then Exit Sub
        Call AggiornaControlli(NomeRinter.SelectedIndex)
    End Sub

    Private Sub bt_aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggiungi.Click

        ' Ten is the capacity of the global and backup slots used by this form.
        If gp_rinnum >= 10 Then
            MessageBox.Show("Raggiunto il limite massimo di rinterri", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The new type is created at the current count. Afterwards the combo is rebuilt from the
        ' updated globals and the last entry, the new type, is selected.
        Call AggiungiTipoRinterro(gp_rinnum)

        'aggiorna combo
        b_eventoff = True
        With NomeRinter
            .BeginUpdate()
            .Items.Clear()
            For i = 0 To gp_rinnum - 1
                .Items.Add(CStr(i + 1) & " - " & gp_rinnom(i))
            Next
            .SelectedIndex = gp_rinnum - 1
            .EndUpdate()
        End With

        b_eventoff = False
        'aggiorna controlli
        Call AggiornaControlli(NomeRinter.SelectedIndex)

    End Sub

    Private Sub bt_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elimina.Click

        'controllo limite minimo
        If gp_rinnum <= 1 Then
            MessageBox.Show("Raggiunto il numero minimo di rinterri", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'elimina tipai rinterro
        Dim ind As Integer = NomeRinter.SelectedIndex
        Call EliminaTipoRinterro(ind)
        ' Keeps the selection inside the shorter list. For example, when the last of three types
        ' is deleted (ind 2) and the count drops to 2, the selection moves to index 1. Deleting a
        ' middle type leaves ind pointing at the type that moved into its place.
        If ind >= gp_rinnum Then ind -= 1

        'aggiorna combo
        b_eventoff = True
        With NomeRinter
            .BeginUpdate()
            .Items.Clear()
            For i = 0 To gp_rinnum - 1
                .Items.Add(CStr(i + 1) & " - " & gp_rinnom(i))
            Next
            .SelectedIndex = ind
            .EndUpdate()
        End With

        b_eventoff = False
        'aggiorna controlli
        Call AggiornaControlli(NomeRinter.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Accepts any non-empty text as the name of the selected type and renames its combo entry in
    ''' place. An empty box only shows an error and keeps the previously stored name.
    ''' </summary>
    Private Sub txt_nomerint_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nomerint.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_nomerint, "")
        Dim s As String = txt_nomerint.Text
        If s.Length < 1 Then
            Err_prov.SetError(txt_nomerint, "Testo corto!")
            Exit Sub
        End If
        gp_rinnom(NomeRinter.SelectedIndex) = s
        NomeRinter.Items(NomeRinter.SelectedIndex) = CStr(NomeRinter.SelectedIndex + 1) & " - " & gp_rinnom(NomeRinter.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Leaving the box reloads the controls, so an empty field shows the stored name again and its
    ''' error marker is cleared.
    ''' </summary>
    Private Sub txt_nomerint_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nomerint.Leave
        Call AggiornaControlli(NomeRinter.SelectedIndex)
    End Sub

    Private Sub btn_ncol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ncol.Click
        ' The dialog opens on the current colour. Only OK stores the new choice and redraws the
        ' preview, so Cancel leaves the type unchanged.
        dlg_colore.Color = gp_rincol(NomeRinter.SelectedIndex)
        If dlg_colore.ShowDialog = Windows.Forms.DialogResult.OK Then
            gp_rincol(NomeRinter.SelectedIndex) = dlg_colore.Color
            pan_colore.BackColor = gp_rincol(NomeRinter.SelectedIndex)
            Call DisegnaRinterro()
        End If
    End Sub
    ''' <summary>
    ''' A change is applied only when the handler sets ConsentiModifica. A rejected value leaves
    ''' ConsentiModifica unset and shows an error marker. The base inclination accepts -80 to 80
    ''' inclusive, so negative slopes are allowed here but not for the upstream and downstream
    ''' inclinations.
    ''' </summary>
    Private Sub num_incbase_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_incbase.ISNumTextChanging
        Err_prov.SetError(num_incbase, "")
        If (e.ValoreNuovo) >= (-80) And (e.ValoreNuovo) <= (80) Then
            e.ConsentiModifica = True
            gp_riniba(NomeRinter.SelectedIndex) = e.ValoreNuovo
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_incbase, "Valore non corretto")
        End If
    End Sub

    ''' <summary>
    ''' The base length must be strictly positive. It is converted from the display unit to metres
    ''' before it is stored.
    ''' </summary>
    Private Sub num_lbase_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_lbase.ISNumTextChanging
        Err_prov.SetError(num_lbase, "")
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            gp_rinbas(NomeRinter.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.Predefinita, UMis.UnitaLunghezza.metro)
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_lbase, "Valore non corretto")
        End If
    End Sub

    Private Sub num_incmonte_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_incmonte.ISNumTextChanging
        Err_prov.SetError(num_incmonte, "")
        ' The upstream inclination is limited to 0 to 80 inclusive. A value such as 85 or -5 is
        ' rejected.
        If (e.ValoreNuovo) >= 0 And (e.ValoreNuovo) <= (80) Then
            e.ConsentiModifica = True
            gp_rinimo(NomeRinter.SelectedIndex) = e.ValoreNuovo
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_incmonte, "Valore non corretto")
        End If
    End Sub

    Private Sub num_incvalle_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_incvalle.ISNumTextChanging
        Err_prov.SetError(num_incvalle, "")
        ' The downstream inclination uses the same 0 to 80 range as the upstream inclination.
        If (e.ValoreNuovo) >= 0 And (e.ValoreNuovo) <= (80) Then
            e.ConsentiModifica = True
            gp_riniva(NomeRinter.SelectedIndex) = e.ValoreNuovo
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_incvalle, "Valore non corretto")
        End If
    End Sub

    Private Sub num_altezza_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_altezza.ISNumTextChanging
        Err_prov.SetError(num_altezza, "")
        ' The height must be strictly positive and is stored in metres, like the base length.
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            gp_rinalt(NomeRinter.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.Predefinita, UMis.UnitaLunghezza.metro)
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_altezza, "Valore non corretto")
        End If
    End Sub

    Private Sub num_incsomm_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_incsomm.ISNumTextChanging
        Err_prov.SetError(num_incsomm, "")
        ' The top inclination accepts -80 to 80, like the base inclination.
        If (e.ValoreNuovo) >= (-80) And (e.ValoreNuovo) <= (80) Then
            e.ConsentiModifica = True
            gp_riniso(NomeRinter.SelectedIndex) = e.ValoreNuovo
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_incsomm, "Valore non corretto")
        End If
    End Sub

    Private Sub num_coesione_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_coesione.ISNumTextChanging
        Err_prov.SetError(num_coesione, "")
        ' Unlike the lengths and weights, a cohesion of zero is accepted. It is stored in kPa.
        If (e.ValoreNuovo) >= (0) Then
            e.ConsentiModifica = True
            gp_rincoe(NomeRinter.SelectedIndex) = UMis.ConvertiPressione(e.ValoreNuovo, UMis.UnitaPressione.Predefinita, UMis.UnitaPressione.kPa)
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_coesione, "Valore non corretto")
        End If
    End Sub

    Private Sub num_angolo_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_angolo.ISNumTextChanging
        Err_prov.SetError(num_angolo, "")
        ' Any angle of zero or more is accepted, with no upper limit.
        If (e.ValoreNuovo) >= (0) Then
            e.ConsentiModifica = True
            gp_rinatt(NomeRinter.SelectedIndex) = e.ValoreNuovo
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_angolo, "Valore non corretto")
        End If
    End Sub

    Private Sub num_pesosaturo_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_pesosaturo.ISNumTextChanging
        Err_prov.SetError(num_pesosaturo, "")
        ' The saturated unit weight must be strictly positive and is stored in kg/m3.
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            gp_rinsat(NomeRinter.SelectedIndex) = UMis.ConvertiPesoDiVolume(e.ValoreNuovo, UMis.UnitaPesoDiVolume.Predefinita, UMis.UnitaPesoDiVolume.kg_m3)
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_pesosaturo, "Valore non corretto")
        End If
    End Sub

    Private Sub num_peso_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_peso.ISNumTextChanging
        Err_prov.SetError(num_peso, "")
        ' The unit weight must be strictly positive and is stored in kg/m3, like the saturated
        ' weight.
        If (e.ValoreNuovo) > 0 Then
            e.ConsentiModifica = True
            gp_rinpes(NomeRinter.SelectedIndex) = UMis.ConvertiPesoDiVolume(e.ValoreNuovo, UMis.UnitaPesoDiVolume.Predefinita, UMis.UnitaPesoDiVolume.kg_m3)
            Call AggiornaControlli(NomeRinter.SelectedIndex)
        Else
            Err_prov.SetError(num_peso, "Valore non corretto")
        End If
    End Sub

    ''' <summary>
    ''' The edits are already in the globals, so confirming only needs to report Yes to the caller.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' Restores the backup before closing. DialogResult is not set to Yes here, which lets the
        ' caller tell a cancel from a confirm.
        Call backup_ripristina()
        Me.Close()
    End Sub

#End Region '-----------------------------------------------------------------------------------| Eventi |---


End Class
