' A dialog that edits the pile-wall types kept in the shared global arrays (gp_palnom, gp_pallun
' and so on): name, colour, length, diameter, spacing, soil weight, cohesion, friction angle and
' two optional resistances per type. On load it copies those arrays into the private bk_ arrays.
' Every accepted edit is written straight into the globals, then the controls are refilled, the
' section is redrawn and an HTML report is rebuilt. Confirm closes with DialogResult.Yes. Any
' other way of closing copies the snapshot back in FormClosing. Numeric input is checked in the
' ISNumTextChanging handlers before the matching ISNumTextChanged handler stores it.
Imports OmniaIS

Public Class Paratie
    'variabili locali
    Private b_eventoff As Boolean
    ''' <summary>
    ''' Snapshot of the global type arrays, filled by backup_crea and copied back by
    ''' backup_ripristina. Each array is declared with upper bound 10, so it has 11 slots. That
    ''' covers the 10-type limit enforced in bt_aggiungi_Click.
    ''' </summary>
    Private bk_palnom(10) As String
    ''' <summary>
    ''' Number of valid entries in the snapshot; only indexes 0 to bk_palnum - 1 are copied in
    ''' either direction.
    ''' </summary>
    Private bk_palnum As Integer
    Private bk_pallun(10) As Double
    Private bk_paldia(10) As Double
    Private bk_palint(10) As Double
    Private bk_palpes(10) As Double
    Private bk_palcoe(10) As Double
    Private bk_palatt(10) As Double
    Private bk_palcol(10) As System.Drawing.Color
    ''' <summary>
    ''' The rsmomu and rstagu flags hold 1 when the resistance is enabled and 0 otherwise. The
    ''' values are stored in kgcm (moment) and kg (force), going by the conversions in
    ''' AggiornaControlli.
    ''' </summary>
    Private bk_rsmomu(10) As Integer
    Private bk_rsmomv(10) As Double
    Private bk_rstagu(10) As Integer
    Private bk_rstagv(10) As Double
    ''' <summary>
    ''' Separate copy of the global per-point type array, so zeroing references in bt_elimina_Click
    ''' does not alter the snapshot.
    ''' </summary>
    Private bk_punpal As Array

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' When this global option is set, fonts are scaled relative to a 96 DPI baseline.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            'adatta form alla risoluzione dello schermo'
            WGui.ScalaFontDpi(Me, 96)
        End If

    End Sub

    Private Sub Paratie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The backup must be taken before any control is filled, so that cancelling restores the
        ' state from before the dialog opened.
        Dim i As Integer

        'salva backup dell'elenco palificate'
        backup_crea()

        'imposta caselle di selezione e arrotondamenti visualizzazione'
        b_eventoff = True

        ' Each numeric control gets its physical quantity and its display unit from the global
        ' unit settings, with rounding switched off.
        num_lunghezza.NumGrandezza = UMisGrandezza.Lunghezza
        num_lunghezza.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_lunghezza.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_diametro.NumGrandezza = UMisGrandezza.Lunghezza
        num_diametro.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_diametro.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_interasse.NumGrandezza = UMisGrandezza.Lunghezza
        num_interasse.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_interasse.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_resmom.NumGrandezza = UMisGrandezza.Coppia
        num_resmom.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Coppia)
        num_resmom.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_restag.NumGrandezza = UMisGrandezza.Forza
        num_restag.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Forza)
        num_restag.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_peso.NumGrandezza = UMisGrandezza.PesoDiVolume
        num_peso.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
        num_peso.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_coesione.NumGrandezza = UMisGrandezza.Pressione
        num_coesione.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Pressione)
        num_coesione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        ' For the friction angle only the quantity and rounding are set; AggiornaControlli passes
        ' the stored value through with no conversion.
        num_attrito.NumGrandezza = UMisGrandezza.AngoloPiano

        num_attrito.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        'imposta elenco palificate'
        NomePali.BeginUpdate()
        ' List items read "1 - name", "2 - name" and so on. Setting SelectedIndex to 0 assumes at
        ' least one type exists. With b_eventoff True the selection handler returns at once, which
        ' is why the controls and report are refreshed explicitly afterwards.
        For i = 0 To gp_palnum - 1
            NomePali.Items.Add(CStr(i + 1) & " - " & gp_palnom(i))
        Next i
        NomePali.SelectedIndex = 0
        NomePali.EndUpdate()

        b_eventoff = False

        'aggiorna controlli'
        AggiornaControlli(0)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(0)

    End Sub

    ''' <summary>
    ''' Copies element by element rather than by reference, so later writes to the global arrays
    ''' leave the snapshot unchanged. Slots beyond gp_palnum are not copied.
    ''' </summary>
    Private Sub backup_crea()
        Dim i As Integer

        bk_palnum = gp_palnum

        For i = 0 To bk_palnum - 1
            bk_palnom(i) = gp_palnom(i)
            bk_pallun(i) = gp_pallun(i)
            bk_paldia(i) = gp_paldia(i)
            bk_palint(i) = gp_palint(i)
            bk_palpes(i) = gp_palpes(i)
            bk_palcoe(i) = gp_palcoe(i)
            bk_palatt(i) = gp_palatt(i)
            bk_palcol(i) = gp_palcol(i)
            bk_rsmomu(i) = gp_rsmomu(i)
            bk_rsmomv(i) = gp_rsmomv(i)
            bk_rstagu(i) = gp_rstagu(i)
            bk_rstagv(i) = gp_rstagv(i)

        Next i
        If gp_punpal IsNot Nothing Then bk_punpal = CType(gp_punpal.Clone(), Array)

    End Sub

    ''' <summary>
    ''' Writes the snapshot back into the existing global arrays, including the entry count. Slots
    ''' at or beyond bk_palnum keep whatever value they have now.
    ''' </summary>
    Private Sub backup_ripristina()
        Dim i As Integer

        gp_palnum = bk_palnum

        For i = 0 To bk_palnum - 1
            gp_palnom(i) = bk_palnom(i)
            gp_pallun(i) = bk_pallun(i)
            gp_paldia(i) = bk_paldia(i)
            gp_palint(i) = bk_palint(i)
            gp_palpes(i) = bk_palpes(i)
            gp_palcoe(i) = bk_palcoe(i)
            gp_palatt(i) = bk_palatt(i)
            gp_palcol(i) = bk_palcol(i)
            gp_rsmomu(i) = bk_rsmomu(i)
            gp_rsmomv(i) = bk_rsmomv(i)
            gp_rstagu(i) = bk_rstagu(i)
            gp_rstagv(i) = bk_rstagv(i)

        Next i
        ' Array.Copy copies bk_punpal.Length elements, so gp_punpal must be at least as long as it
        ' was when the snapshot was taken.
        If bk_punpal IsNot Nothing Then Array.Copy(bk_punpal, gp_punpal, bk_punpal.Length)

    End Sub

    ''' <summary>
    ''' Refills every editor from the stored values of entry ind, converting storage units to
    ''' display units. For example, a stored length of 0.6 m becomes 60 cm. Error markers are
    ''' cleared and b_eventoff is held True meanwhile. The drawing uses NomePali.SelectedIndex
    ''' rather than ind, so callers set the list selection first.
    ''' </summary>
    Public Sub AggiornaControlli(ByVal ind As Integer)

        b_eventoff = True

        'disegna palificata'
        DisegnaPalificata()

        'nomepal'
        txt_nomepal.Text = gp_palnom(ind)
        ' Clearing the marker here removes a "Testo corto!" error left by an empty name, because
        ' the stored name is shown again.
        Err_prov.SetError(txt_nomepal, "")

        'colore'
        pan_colore.BackColor = gp_palcol(ind)

        'lunghezza palo'
        num_lunghezza.NumValore = UMis.ConvertiLunghezza(gp_pallun(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_prov.SetError(num_lunghezza, "")

        'diametro palo'
        num_diametro.NumValore = UMis.ConvertiLunghezza(gp_paldia(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_prov.SetError(num_diametro, "")

        'interasse pali'
        num_interasse.NumValore = UMis.ConvertiLunghezza(gp_palint(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_prov.SetError(num_interasse, "")

        'resmomu'
        If gp_rsmomu(ind) = 1 Then
            cb_resmom.Checked = True
            num_resmom.NumReadOnly = False
        Else
            cb_resmom.Checked = False
            num_resmom.NumReadOnly = True
        End If

        'resmomv'
        num_resmom.NumValore = UMis.ConvertiCoppia(gp_rsmomv(ind), UMis.UnitaCoppia.kgcm, UMis.UnitaCoppia.kNm)
        Err_prov.SetError(num_resmom, "")

        'rstagu'
        If gp_rstagu(ind) = 1 Then
            cb_restag.Checked = True
            num_restag.NumReadOnly = False
        Else
            cb_restag.Checked = False
            num_restag.NumReadOnly = True
        End If

        'rstagv'
        num_restag.NumValore = UMis.ConvertiForza(gp_rstagv(ind), UMis.UnitaForza.kg, UMis.UnitaForza.kN)
        Err_prov.SetError(num_restag, "")

        'peso terreno'
        num_peso.NumValore = UMis.ConvertiPesoDiVolume(gp_palpes(ind), UMis.UnitaPesoDiVolume.kN_m3, UMis.UnitaPesoDiVolume.kN_m3)
        Err_prov.SetError(num_peso, "")

        'coesione terreno'
        num_coesione.NumValore = UMis.ConvertiPressione(gp_palcoe(ind), UMis.UnitaPressione.Kgcmq, UMis.UnitaPressione.kPa)
        Err_prov.SetError(num_coesione, "")

        'attrito terreno'
        num_attrito.NumValore = gp_palatt(ind)
        Err_prov.SetError(num_attrito, "")

        pan_colore.BackColor = gp_palcol(ind)

        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Clears the drawing control, sets its scale, draws the type currently selected in the list at
    ''' the origin and then fits the view.
    ''' </summary>
    Private Sub DisegnaPalificata()
        mnc_paratia.CadSvuotaTutto(False)
        mnc_paratia.CadImpostaScala(6, 0, 0)
        ModuloDisegni.DisegnaTipoPalificata(NomePali.SelectedIndex, 0, 0, mnc_paratia)
        mnc_paratia.CadVistaOttimizza(5)
    End Sub

    Private Sub NomePali_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomePali.SelectedIndexChanged
        'uscita in caso di gestione off'
        If b_eventoff Then Exit Sub

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Adds at most 10 types. After AggiungiTipoPalificata, the list is rebuilt and its last item,
    ''' gp_palnum - 1, is selected. This happens with events off, so the refresh below runs only
    ''' once.
    ''' </summary>
    Private Sub bt_aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggiungi.Click
        Dim i As Integer

        If gp_palnum >= 10 Then
            MessageBox.Show("Raggiunto il limite massimo di palificate", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'aggiungi palificata'
        AggiungiTipoPalificata(gp_palnum)

        b_eventoff = True

        'aggiorna elenco palificate'
        NomePali.BeginUpdate()
        NomePali.Items.Clear()
        For i = 0 To gp_palnum - 1
            NomePali.Items.Add(CStr(i + 1) & " - " & gp_palnom(i))
        Next i
        'seleziona ultima palificata'
        NomePali.SelectedIndex = gp_palnum - 1
        NomePali.EndUpdate()

        b_eventoff = False

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Requires at least two types, so one always remains. If the selected type is used by model
    ''' points, the user must confirm, and those points are then reset to type 0. After removal the
    ''' same index stays selected unless it is now past the end. For example, deleting index 2 of
    ''' three types leaves gp_palnum at 2 and selects index 1.
    ''' </summary>
    Private Sub bt_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elimina.Click
        Dim ind As Integer
        Dim punti As Integer
        Dim i As Integer

        If gp_palnum <= 1 Then
            MessageBox.Show("Raggiunto il numero minimo di palificate", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'indice palificata selezionata'
        ind = NomePali.SelectedIndex

        'leggi numero punti con palo utilizzato'
        punti = ContaPalificateDiUnTipo(ind)

        'se palo utilizzato in uno o più punti si richiede conferma'
        If punti > 0 Then
            ' Answering No leaves both the types and the point assignments untouched.
            If MessageBox.Show(String.Format("Tipologia utilizzata nel modello in {0} punto/i. Eliminare ugualmente?", punti), g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            'cicla i punti rimuovendo il riferimento al palificata eliminata '
            For i = 0 To gp_npal - 1
                ' Only points that reference the deleted index are changed; each is pointed at the
                ' first type.
                If gp_punpal(i) = ind Then gp_punpal(i) = 0
            Next i

        End If


        'rimuovi palificata'
        EliminaTipoPalificata(ind)

        'selezione palificata successiva'
        If ind >= gp_palnum Then ind = ind - 1

        b_eventoff = True

        'aggiorna elenco palificate'
        NomePali.BeginUpdate()
        NomePali.Items.Clear()
        For i = 0 To gp_palnum - 1
            NomePali.Items.Add(CStr(i + 1) & " - " & gp_palnom(i))
        Next i
        NomePali.SelectedIndex = ind
        NomePali.EndUpdate()

        b_eventoff = False

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' An empty name is rejected with an error marker and the stored name is kept. Otherwise the
    ''' global name and the list label change on every keystroke. The checks are skipped while
    ''' AggiornaControlli is filling the box.
    ''' </summary>
    Private Sub txt_nomepal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nomepal.TextChanged
        Dim testo As String

        'uscita in caso di gestione off'
        If b_eventoff Then Exit Sub

        Err_prov.SetError(txt_nomepal, "")

        testo = txt_nomepal.Text
        If testo.Length < 1 Then
            Err_prov.SetError(txt_nomepal, "Testo corto!")
        Else
            gp_palnom(NomePali.SelectedIndex) = testo
            NomePali.Items(NomePali.SelectedIndex) = CStr(NomePali.SelectedIndex + 1) & " - " & gp_palnom(NomePali.SelectedIndex)
        End If

    End Sub
    ''' <summary>
    ''' The refresh rewrites the box from the stored name. After an empty name was rejected, leaving
    ''' the box therefore brings back the last accepted name.
    ''' </summary>
    Private Sub txt_nomepal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nomepal.Leave

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' The colour dialog opens on the current colour. Cancelling it changes nothing, and OK stores
    ''' the colour and redraws the section.
    ''' </summary>
    Private Sub btn_ncol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ncol.Click

        dlg_colore.Color = gp_palcol(NomePali.SelectedIndex)
        If dlg_colore.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            gp_palcol(NomePali.SelectedIndex) = dlg_colore.Color
            pan_colore.BackColor = gp_palcol(NomePali.SelectedIndex)
            DisegnaPalificata()
        End If

    End Sub

    ''' <summary>
    ''' ConsentiModifica is set True only for valid input; otherwise it is left unset and an error
    ''' marker is shown. A length must be greater than zero.
    ''' </summary>
    Private Sub num_lunghezza_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_lunghezza.ISNumTextChanging
        Err_prov.SetError(num_lunghezza, "")
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_lunghezza, "Valore non corretto")
        End If
    End Sub

    ''' <summary>
    ''' The conversion is the inverse of the one in AggiornaControlli, so 250 cm typed is stored as
    ''' 2.5 m.
    ''' </summary>
    Private Sub num_lunghezza_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_lunghezza.ISNumTextChanged

        ' The displayed centimetres are converted back to metres before storing. The controls are then
        ' refilled from the stored value.
        gp_pallun(NomePali.SelectedIndex) = UMis.ConvertiLunghezza(num_lunghezza.NumValore, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' The new value is in cm, so dividing by 100 gives metres to compare with the stored spacing.
    ''' With a spacing of 0.8 m, typing 60 gives 0.6 and is accepted, while typing 80 gives 0.8 and
    ''' is rejected.
    ''' </summary>
    Private Sub num_diametro_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_diametro.ISNumTextChanging
        Err_prov.SetError(num_diametro, "")
        If e.ValoreNuovo > 0 And (e.ValoreNuovo / 100) < gp_palint(NomePali.SelectedIndex) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_diametro, "Valore non corretto o maggiore o uguale all'interasse tra i pali.")
        End If

    End Sub

    Private Sub num_diametro_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_diametro.ISNumTextChanged

        gp_paldia(NomePali.SelectedIndex) = UMis.ConvertiLunghezza(num_diametro.NumValore, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)
    End Sub

    ''' <summary>
    ''' This mirrors the diameter check: the spacing must be strictly greater than the stored
    ''' diameter. With a diameter of 0.6 m, typing 60 is rejected and 61 is accepted.
    ''' </summary>
    Private Sub num_interasse_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_interasse.ISNumTextChanging
        Err_prov.SetError(num_interasse, "")
        If e.ValoreNuovo > 0 And (e.ValoreNuovo / 100) > gp_paldia(NomePali.SelectedIndex) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_interasse, "Valore non corretto o minore o uguale al diametro del palo.")
        End If
    End Sub

    Private Sub num_interasse_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_interasse.ISNumTextChanged

        gp_palint(NomePali.SelectedIndex) = UMis.ConvertiLunghezza(num_interasse.NumValore, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Stores the flag as 1 or 0. The refresh then switches the moment field between editable and
    ''' read-only.
    ''' </summary>
    Private Sub cb_resmom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_resmom.CheckedChanged

        If cb_resmom.Checked Then
            gp_rsmomu(NomePali.SelectedIndex) = 1
        Else
            gp_rsmomu(NomePali.SelectedIndex) = 0
        End If

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' The resisting moment must be strictly positive; zero is rejected.
    ''' </summary>
    Private Sub num_resmom_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_resmom.ISNumTextChanging
        Err_prov.SetError(num_resmom, "")
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_resmom, "Valore non corretto (negativo o nullo).")
        End If
    End Sub

    Private Sub num_resmom_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_resmom.ISNumTextChanged

        ' Converts the displayed kNm value back to the kgcm unit used for storage.
        gp_rsmomv(NomePali.SelectedIndex) = UMis.ConvertiCoppia(num_resmom.NumValore, UMis.UnitaCoppia.kNm, UMis.UnitaCoppia.kgcm)

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    Private Sub cb_restag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_restag.CheckedChanged
        If cb_restag.Checked Then
            gp_rstagu(NomePali.SelectedIndex) = 1
        Else
            gp_rstagu(NomePali.SelectedIndex) = 0
        End If

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' The resisting force must be strictly positive; zero is rejected.
    ''' </summary>
    Private Sub num_restag_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_restag.ISNumTextChanging
        Err_prov.SetError(num_restag, "")
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_restag, "Valore non corretto (negativo o nullo).")
        End If
    End Sub

    Private Sub num_restag_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_restag.ISNumTextChanged

        ' Converts the displayed kN value back to the kg unit used for storage.
        gp_rstagv(NomePali.SelectedIndex) = UMis.ConvertiForza(num_restag.NumValore, UMis.UnitaForza.kN, UMis.UnitaForza.kg)

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Soil unit weight must be strictly positive.
    ''' </summary>
    Private Sub num_peso_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_peso.ISNumTextChanging
        Err_prov.SetError(num_peso, "")
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_peso, "Valore non corretto")
        End If
    End Sub

    Private Sub num_peso_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_peso.ISNumTextChanged

        ' Source and target units are the same, so the value is stored as entered.
        gp_palpes(NomePali.SelectedIndex) = UMis.ConvertiPesoDiVolume(num_peso.NumValore, UMis.UnitaPesoDiVolume.kN_m3, UMis.UnitaPesoDiVolume.kN_m3)

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Zero cohesion is allowed, but negative values are not.
    ''' </summary>
    Private Sub num_coesione_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_coesione.ISNumTextChanging
        Err_prov.SetError(num_coesione, "")
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_coesione, "Valore non corretto")
        End If
    End Sub

    Private Sub num_coesione_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_coesione.ISNumTextChanged

        ' Converts the displayed kPa value back to the kg/cm² unit used for storage.
        gp_palcoe(NomePali.SelectedIndex) = UMis.ConvertiPressione(num_coesione.NumValore, UMis.UnitaPressione.kPa, UMis.UnitaPressione.Kgcmq)

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' The friction angle must lie in [0, 90); for example 0 and 89.9 are accepted, 90 is rejected.
    ''' </summary>
    Private Sub num_attrito_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_attrito.ISNumTextChanging
        Err_prov.SetError(num_attrito, "")
        If e.ValoreNuovo >= 0 And e.ValoreNuovo < 90 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_attrito, "Valore non corretto")
        End If
    End Sub

    Private Sub num_attrito_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_attrito.ISNumTextChanged

        ' Stored exactly as entered, with no unit conversion.
        gp_palatt(NomePali.SelectedIndex) = num_attrito.NumValore

        'aggiorna controlli'
        AggiornaControlli(NomePali.SelectedIndex)

        'aggiorna relazione palificata'
        CtrAggiornaRelazione(NomePali.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Checks spacing against diameter only for the selected type before accepting. Setting
    ''' DialogResult to Yes is what stops FormClosing from restoring the snapshot.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click

        If gp_palint(NomePali.SelectedIndex) <= gp_paldia(NomePali.SelectedIndex) Then
            MessageBox.Show("L'interasse tra i pali deve essere maggiore del diametro.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    ''' <summary>
    ''' FormClosing also runs the restore, because DialogResult is not Yes. Copying again from the
    ''' same snapshot gives the same result.
    ''' </summary>
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click

        'ripristina backup elenco palificate'
        backup_ripristina()

        Me.Close()

    End Sub

    ''' <summary>
    ''' A negative index, meaning no selection, hides the report browser. Otherwise the report for
    ''' the type is built and loaded into the browser. Navigation is allowed and the panel disabled
    ''' until DocumentCompleted runs. Exceptions from setting the browser properties are ignored.
    ''' </summary>
    Private Sub CtrAggiornaRelazione(ByVal ind As Integer)

        'se tipologia palificata non disponibile esce senza aggiornare
        If ind < 0 Then
            c_web_rel.Visible = False
            Exit Sub
        End If

        c_web_rel.Visible = True

        Dim rp_rel As New RelRelazione
        ModuloRelazione.RelazionePalificata(ind, 0.0, rp_rel)

        'Disabilita pannello web '
        Me.c_web_pan.Enabled = False
        Try
            'abilita navigazione del controllo'
            c_web_rel.AllowNavigation = True
            c_web_rel.AllowWebBrowserDrop = True
        Catch ex As Exception

        End Try

        'apri relazione nel controllo'
        App.RelApriWebCtr(rp_rel, c_web_rel)

    End Sub

    ''' <summary>
    ''' Once the report has loaded, navigation and drop are blocked again so the browser stays on
    ''' the generated page, and the panel is re-enabled.
    ''' </summary>
    Private Sub c_web_rel_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles c_web_rel.DocumentCompleted
        Try
            'blocca la navigazione del controllo web'
            c_web_rel.AllowNavigation = False
            c_web_rel.AllowWebBrowserDrop = False
        Catch ex As Exception

        End Try

        'Riabilita pannello web '
        Me.c_web_pan.Enabled = True
    End Sub

    ''' <summary>
    ''' Any close without a Yes result restores the snapshot, including the window's close button
    ''' and Annulla, so edits survive only through Conferma.
    ''' </summary>
    Private Sub Paratie_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub

End Class
