Imports IS_Esterni
Imports OmniaIS

Public Class Muri
    ''' <summary>
    ''' True while code fills the controls; NomeMuri_SelectedIndexChanged and
    ''' txt_nomemuro_TextChanged exit early when it is set. The numeric ISNumTextChanging handlers
    ''' do not check it.
    ''' </summary>
    Dim b_eventoff As Boolean             ' gestione attivazione eventi dei controlli
    'Backup
    Dim bk_murnum As Integer            ' numero muri
    ''' <summary>
    ''' Snapshot of entries 0 to 9 of each wall-type array, taken by backup_crea at load and written
    ''' back by backup_ripristina.
    ''' </summary>
    Dim bk_murnom(10) As String          ' nome 
    Dim bk_muralt(10) As Double          ' altezza
    Dim bk_murbas(10) As Double          ' base
    Dim bk_murmon(10) As Double          ' inclinazione monte
    Dim bk_murval(10) As Double          ' inclinazione valle
    Dim bk_suoalt(10) As Double          ' altezza suola
    Dim bk_suomon(10) As Double          ' suola monte
    Dim bk_suoval(10) As Double          ' suola valle
    Dim bk_murpes(10) As Double          ' peso specif
    Dim bk_murcoe(10) As Double          ' coesione
    Dim bk_muratt(10) As Double          ' attrito
    Dim bk_murinc(10) As Double          ' inclinazione
    Dim bk_murcol(10) As Color           ' colore
    ''' <summary>
    ''' Copy of gp_punmur, the wall-type index of each model point. It stays Nothing if gp_punmur
    ''' was Nothing at load, and then restoring leaves point assignments untouched.
    ''' </summary>
    Dim bk_punmur As Array               ' tipo muro dei punti

    Public Sub New()
        InitializeComponent()
        ' Scales the form's fonts from a 96 DPI base only when the global flag
        ' ParGlo(0).ParBoolean(1) is set.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    ''' <summary>
    ''' The snapshot is taken first, before any control or handler can change the global arrays.
    ''' </summary>
    Private Sub Muri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' salva il backup
        backup_crea()

        b_eventoff = True

        ' setta unita'

        num_base.NumGrandezza = UMisGrandezza.Lunghezza
        ' Length, unit-weight and pressure fields follow the unit chosen in g_dp.UnitaMisura.
        ' Angle fields get a quantity type but no unit index.
        num_base.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_base.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_altezza.NumGrandezza = UMisGrandezza.Lunghezza
        num_altezza.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_altezza.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_inclinazvalle.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazvalle.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento


        num_altezsuola.NumGrandezza = UMisGrandezza.Lunghezza
        num_altezsuola.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_altezsuola.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_suolavalle.NumGrandezza = UMisGrandezza.Lunghezza
        num_suolavalle.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_suolavalle.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento


        num_peso.NumGrandezza = UMisGrandezza.PesoDiVolume
        num_peso.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
        num_peso.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_coesione.NumGrandezza = UMisGrandezza.Pressione
        num_coesione.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Pressione)
        num_coesione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_attrito.NumGrandezza = UMisGrandezza.AngoloPiano
        num_attrito.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_inclinazione.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento


        num_suolamonte.NumGrandezza = UMisGrandezza.Lunghezza
        num_suolamonte.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_suolamonte.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_inclinazmonte.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazmonte.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento


        ' dimensioni form ottimali
        Size = New Size(570, 450)

        NomeMuri.BeginUpdate()
        ' Relies on at least one wall type existing, because SelectedIndex is set to 0 next. The
        ' delete handler never lets the count drop below one.
        For i As Integer = 0 To gp_murnum - 1
            NomeMuri.Items.Add((i + 1) & " - " & gp_murnom(i))
        Next
        NomeMuri.SelectedIndex = 0
        NomeMuri.EndUpdate()

        b_eventoff = False

        ' Runs after b_eventoff is cleared and after the selection is set to 0, which matches the
        ' index passed here, because DisegnaMuro draws the list's selected type.
        AggiornaControlli(0)

    End Sub
    ' salva backup
    Private Sub backup_crea()
        Dim i As Integer

        bk_murnum = gp_murnum
        ' Copies all ten slots whatever bk_murnum is, so slots beyond the current count are saved
        ' as well.
        For i = 0 To 9
            bk_murnom(i) = gp_murnom(i)
            bk_muralt(i) = gp_muralt(i)
            bk_murbas(i) = gp_murbas(i)
            bk_murmon(i) = gp_murmon(i)
            bk_murval(i) = gp_murval(i)
            bk_suoalt(i) = gp_suoalt(i)
            bk_suomon(i) = gp_suomon(i)
            bk_suoval(i) = gp_suoval(i)
            bk_murpes(i) = gp_murpes(i)
            bk_murcoe(i) = gp_murcoe(i)
            bk_muratt(i) = gp_muratt(i)
            bk_murinc(i) = gp_murinc(i)
            bk_murcol(i) = gp_murcol(i)
        Next
        ' Clone gives a separate array, so reassigning points during a delete does not change the
        ' snapshot.
        If gp_punmur IsNot Nothing Then bk_punmur = CType(gp_punmur.Clone(), Array)
    End Sub
    ' ripristina backup 
    Private Sub backup_ripristina()
        Dim i As Integer

        gp_murnum = bk_murnum
        For i = 0 To 9
            gp_murnom(i) = bk_murnom(i)
            gp_muralt(i) = bk_muralt(i)
            gp_murbas(i) = bk_murbas(i)
            gp_murmon(i) = bk_murmon(i)
            gp_murval(i) = bk_murval(i)
            gp_suoalt(i) = bk_suoalt(i)
            gp_suomon(i) = bk_suomon(i)
            gp_suoval(i) = bk_suoval(i)
            gp_murpes(i) = bk_murpes(i)
            gp_murcoe(i) = bk_murcoe(i)
            gp_muratt(i) = bk_muratt(i)
            gp_murinc(i) = bk_murinc(i)
            gp_murcol(i) = bk_murcol(i)
        Next
        ' Overwrites the elements of the existing gp_punmur array instead of replacing the
        ' reference, for bk_punmur.Length elements.
        If bk_punmur IsNot Nothing Then Array.Copy(bk_punmur, gp_punmur, bk_punmur.Length)
    End Sub
    ' aggiorna controlli
    Public Sub AggiornaControlli(ByVal ind As Integer)

        ' Loads wall ind into the fields. Lengths are stored in metres, cohesion in kPa and
        ' unit weight in kN/m³, the fields show metres, Pa and N/m³: 2.5 m shows as 2.5, 20
        ' kPa as 20000, 18 kN/m³ as 18000. Angles are shown unchanged.
        b_eventoff = True

        ' DisegnaMuro draws NomeMuri.SelectedIndex, not ind, so callers set the list selection
        ' before calling this. Every caller here passes that same selection.
        DisegnaMuro()

        ' nome
        txt_nomemuro.Text = gp_murnom(ind)
        ' Each SetError with an empty string clears a message left by an earlier rejected entry,
        ' because the stored value is shown again.
        Err_prov.SetError(txt_nomemuro, "")

        ' base 
        num_base.NumValore = UMis.ConvertiLunghezza(gp_murbas(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        Err_prov.SetError(num_base, "")

        ' coesione 
        num_coesione.NumValore = UMis.ConvertiPressione(gp_murcoe(ind), UMis.UnitaPressione.kPa, UMis.UnitaPressione.Pascal)
        Err_prov.SetError(num_coesione, "")


        ' altezza
        num_altezza.NumValore = UMis.ConvertiLunghezza(gp_muralt(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        Err_prov.SetError(num_altezza, "")

        ' inclinazione monte
        num_inclinazmonte.NumValore = (gp_murmon(ind))
        Err_prov.SetError(num_inclinazmonte, "")

        ' inclinazione valle
        num_inclinazvalle.NumValore = (gp_murval(ind))
        Err_prov.SetError(num_inclinazvalle, "")

        ' altezza suola
        num_altezsuola.NumValore = UMis.ConvertiLunghezza(gp_suoalt(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        Err_prov.SetError(num_altezsuola, "")

        ' suola monte
        num_suolamonte.NumValore = UMis.ConvertiLunghezza(gp_suomon(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        Err_prov.SetError(num_suolamonte, "")

        ' suola valle
        num_suolavalle.NumValore = UMis.ConvertiLunghezza(gp_suoval(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        Err_prov.SetError(num_suolavalle, "")

        ' peso specifico
        num_peso.NumValore = UMis.ConvertiPesoDiVolume(gp_murpes(ind), UMis.UnitaPesoDiVolume.kN_m3, UMis.UnitaPesoDiVolume.N_m3)
        Err_prov.SetError(num_peso, "")

        ' attrito
        num_attrito.NumValore = (gp_muratt(ind))
        Err_prov.SetError(num_attrito, "")

        ' inclinazione
        num_inclinazione.NumValore = (gp_murinc(ind))
        Err_prov.SetError(num_inclinazione, "")

        ' colore
        pan_colore.BackColor = gp_murcol(ind)

        b_eventoff = False

    End Sub
    ' disegna muro
    Private Sub DisegnaMuro()
        ' Clears the preview, sets its scale, draws the type selected in NomeMuri at the origin,
        ' and then fits the view to the drawing.
        mnc_muro.CadSvuotaTutto(False)
        mnc_muro.CadImpostaScala(10, 0, 0)
        ModuloDisegni.DisegnaTipoMuro(NomeMuri.SelectedIndex, 0, 0, mnc_muro)
        mnc_muro.CadVistaOttimizza(5)

    End Sub
    ' cambio Muro
    Private Sub NomeMuri_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeMuri.SelectedIndexChanged
        ' Skipped while the list is being rebuilt; the code that rebuilds it calls
        ' AggiornaControlli itself afterwards.
        If b_eventoff Then Exit Sub
        AggiornaControlli(NomeMuri.SelectedIndex)
    End Sub
    ' aggiungi muro
    Private Sub bt_aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggiungi.Click
        Dim i As Integer

        ' Ten is the cap, and it matches the ten slots that backup_crea and backup_ripristina
        ' copy.
        If gp_murnum >= 10 Then
            MessageBox.Show("Raggiunto il limite massimo di muri", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The new type goes into slot gp_murnum. The list is then rebuilt from the updated count,
        ' and its last entry, gp_murnum - 1, is selected.
        AggiungiTipoMuro(gp_murnum)

        b_eventoff = True

        NomeMuri.BeginUpdate()
        NomeMuri.Items.Clear()
        For i = 0 To gp_murnum - 1
            NomeMuri.Items.Add((i + 1) & " - " & gp_murnom(i))
        Next
        NomeMuri.SelectedIndex = gp_murnum - 1
        NomeMuri.EndUpdate()

        b_eventoff = False

        AggiornaControlli(NomeMuri.SelectedIndex)

    End Sub

    ' elimina muro
    Private Sub bt_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elimina.Click
        Dim nind As Integer
        Dim conta As Integer
        Dim i As Integer

        ' At least one type must remain, because the form always shows and edits a selected type.
        If gp_murnum <= 1 Then
            MessageBox.Show("Raggiunto il numero minimo di muri", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' trova Indice da eliminare
        nind = NomeMuri.SelectedIndex

        ' Conta quanti muri sono del tipo selezionato
        conta = ContaMuriDiUnTipo(nind)
        ' When points in the model use this type, the user must confirm. Answering No leaves
        ' everything unchanged.
        If conta > 0 Then
            If (MessageBox.Show(String.Format("Tipologia utilizzata nel modello in {0} punto/i. Eliminare ugualmente?", conta), g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then Exit Sub

            ' Points of the first gp_nmur entries that used the deleted index are moved to type 0.
            For i = 0 To gp_nmur - 1
                If gp_punmur(i) = nind Then
                    gp_punmur(i) = 0
                End If
            Next
        End If

        ' elimina
        EliminaTipoMuro(nind)
        ' Keeps the selection inside the rebuilt list. For example, if gp_murnum is now 2 and nind
        ' was 2, the selection becomes 1; otherwise the same position is selected again.
        If nind >= gp_murnum Then
            nind = nind - 1
        End If

        b_eventoff = True

        NomeMuri.BeginUpdate()
        NomeMuri.Items.Clear()
        For i = 0 To gp_murnum - 1
            NomeMuri.Items.Add((i + 1) & " - " & gp_murnom(i))
        Next
        NomeMuri.SelectedIndex = nind
        NomeMuri.EndUpdate()

        b_eventoff = False

        AggiornaControlli(NomeMuri.SelectedIndex)


    End Sub
    ' cambia nome
    Private Sub txt_nomemuro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_nomemuro.TextChanged
        ' An empty name is rejected and the stored name stays unchanged. Any other text is stored
        ' at once, and the list entry is relabelled in place as "n - name".
        If b_eventoff Then Exit Sub

        Dim nom As String

        Err_prov.SetError(txt_nomemuro, "")
        nom = txt_nomemuro.Text
        If nom.Length < 1 Then
            Err_prov.SetError(txt_nomemuro, "Testo corto!")
            Exit Sub
        End If
        gp_murnom(NomeMuri.SelectedIndex) = nom
        NomeMuri.Items(NomeMuri.SelectedIndex) = (NomeMuri.SelectedIndex + 1) & " - " & gp_murnom(NomeMuri.SelectedIndex)
    End Sub

    Private Sub txt_nomemuro_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nomemuro.Leave
        ' Reloads the fields when focus leaves, so a name field left empty shows the stored name
        ' again and its error is cleared.
        AggiornaControlli(NomeMuri.SelectedIndex)
    End Sub

    ' button colore
    Private Sub btn_ncol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ncol.Click

        ' The colour dialog opens on the current colour. If it is cancelled, nothing changes; if
        ' OK is pressed, the new colour is stored, shown in pan_colore and the preview is redrawn.
        dlg_colore.Color = gp_murcol(NomeMuri.SelectedIndex)
        If (dlg_colore.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            gp_murcol(NomeMuri.SelectedIndex) = dlg_colore.Color
            pan_colore.BackColor = gp_murcol(NomeMuri.SelectedIndex)
            DisegnaMuro()
        End If
    End Sub

    ''' <summary>
    ''' Field change handlers share one pattern: clear the error, accept and store the new value
    ''' only if it is in range, then reload the fields and the drawing; otherwise keep the old value
    ''' and show an error. Here base must be strictly positive, so 0 is rejected.
    ''' </summary>
    Private Sub num_base_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_base.ISNumTextChanging
        Err_prov.SetError(num_base, "")
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            ' Stored in metres as typed.
            gp_murbas(NomeMuri.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_base, "Valore non corretto")
        End If
    End Sub

    Private Sub num_altezza_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_altezza.ISNumTextChanging
        Err_prov.SetError(num_altezza, "")
        ' Height must be strictly positive, like base.
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            gp_muralt(NomeMuri.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_altezza, "Valore non corretto")
        End If
    End Sub

    Private Sub num_inclinazmonte_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_inclinazmonte.ISNumTextChanging
        Err_prov.SetError(num_inclinazmonte, "")
        ' Angles are accepted from 0 up to, but not including, 90: 0 and 89.9 pass, 90 is
        ' rejected. Angles are stored exactly as typed.
        If e.ValoreNuovo >= 0 And e.ValoreNuovo < 90 Then
            e.ConsentiModifica = True
            gp_murmon(NomeMuri.SelectedIndex) = e.ValoreNuovo
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_inclinazmonte, "Valore non corretto")
        End If
    End Sub

    Private Sub num_inclinazvalle_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_inclinazvalle.ISNumTextChanging
        Err_prov.SetError(num_inclinazvalle, "")
        If e.ValoreNuovo >= 0 And e.ValoreNuovo < 90 Then
            e.ConsentiModifica = True
            gp_murval(NomeMuri.SelectedIndex) = e.ValoreNuovo
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_inclinazvalle, "Valore non corretto")
        End If
    End Sub

    Private Sub num_altezsuola_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_altezsuola.ISNumTextChanging
        Err_prov.SetError(num_altezsuola, "")
        ' Footing height and both footing projections accept 0, unlike base and height.
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
            gp_suoalt(NomeMuri.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_altezsuola, "Valore non corretto")
        End If
    End Sub

    Private Sub num_suolamonte_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_suolamonte.ISNumTextChanging
        Err_prov.SetError(num_suolamonte, "")
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
            gp_suomon(NomeMuri.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_suolamonte, "Valore non corretto")
        End If
    End Sub

    Private Sub num_suolavalle_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_suolavalle.ISNumTextChanging
        Err_prov.SetError(num_suolavalle, "")
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
            gp_suoval(NomeMuri.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_suolavalle, "Valore non corretto")
        End If
    End Sub

    Private Sub num_peso_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_peso.ISNumTextChanging
        Err_prov.SetError(num_peso, "")
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            ' The field is in N/m³ and storage is in kN/m³, so a typed 18000 is stored as 18. Zero
            ' or negative values are rejected.
            gp_murpes(NomeMuri.SelectedIndex) = UMis.ConvertiPesoDiVolume(e.ValoreNuovo, UMis.UnitaPesoDiVolume.N_m3, UMis.UnitaPesoDiVolume.kN_m3)
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_peso, "Valore non corretto")
        End If
    End Sub

    Private Sub num_coesione_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_coesione.ISNumTextChanging
        Err_prov.SetError(num_coesione, "")
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
            ' The field is in Pa and storage is in kPa, so a typed 20000 is stored as 20. Zero
            ' cohesion is allowed.
            gp_murcoe(NomeMuri.SelectedIndex) = UMis.ConvertiPressione(e.ValoreNuovo, UMis.UnitaPressione.Pascal, UMis.UnitaPressione.kPa)
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_coesione, "Valore non corretto")
        End If
    End Sub

    Private Sub num_attrito_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_attrito.ISNumTextChanging
        Err_prov.SetError(num_attrito, "")
        ' The friction angle uses the same 0 to under-90 range as the other angles.
        If e.ValoreNuovo >= 0 And e.ValoreNuovo < 90 Then
            e.ConsentiModifica = True
            gp_muratt(NomeMuri.SelectedIndex) = e.ValoreNuovo
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_attrito, "Valore non corretto")
        End If
    End Sub

    Private Sub num_inclinazione_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_inclinazione.ISNumTextChanging
        Err_prov.SetError(num_inclinazione, "")
        If e.ValoreNuovo >= 0 And e.ValoreNuovo < 90 Then
            e.ConsentiModifica = True
            gp_murinc(NomeMuri.SelectedIndex) = e.ValoreNuovo
            AggiornaControlli(NomeMuri.SelectedIndex)
        Else
            Err_prov.SetError(num_inclinazione, "Valore non corretto")
        End If
    End Sub

    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        ' DialogResult Yes is what Muri_FormClosing checks to keep the edits, so it must be set
        ' before Close.
        DialogResult = Windows.Forms.DialogResult.Yes
        Call Close()
    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' Restores the snapshot here; Muri_FormClosing will also restore it, because DialogResult
        ' is not Yes.
        backup_ripristina()
        Call Close()
    End Sub

    Private Sub pan_colore_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pan_colore.Paint

    End Sub

    Private Sub Muri_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any close without Conferma, including the window's close box, puts back the values saved
        ' at load.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub
End Class
