' Edits the list of types held in the shared gp_tir* arrays, where one index holds one type, with
' no more than ten and no fewer than one type. On load, the form copies those arrays into the bk_*
' fields, fills the selectors and shows type 0. Each edit writes straight into the gp_* entry at
' NomeTir.SelectedIndex. AggiornaControlli then reloads the fields and the drawing, and
' CtrAggiornaRelazione rebuilds the report. Lengths, areas, forces and pressures are stored in
' base units and converted to the current display units in both directions. Conferma keeps the
' edits, and every other way of closing restores the copy.
Imports OmniaIS
Imports OmniaIS.Geo

Public Class Tiranti

    ''' <summary>
    ''' Set to True while code fills controls, so that NomeTir_SelectedIndexChanged and
    ''' txt_nometir_TextChanged ignore changes the code makes itself. Those two are the only
    ''' handlers that check it.
    ''' </summary>
    Dim b_eventoff As Boolean

    ''' <summary>
    ''' Copy of every gp_tir* array and of gp_puntir, taken once at load, so the dialog can undo all
    ''' edits on cancel. The arrays have eleven slots, but only indexes 0 to 9 are copied, which
    ''' matches the limit of ten types in bt_aggiungi_Click.
    ''' </summary>
    Dim bk_tirnum As Integer
    Dim bk_tirnom(10) As String
    Dim bk_tirlib(10) As Double
    Dim bk_tirsig(10) As Double
    Dim bk_tirinc(10) As Double
    Dim bk_tirint(10) As Double
    Dim bk_tirare(10) As Double
    Dim bk_tirdia(10) As Double
    Dim bk_tirtir(10) As Double
    Dim bk_tircol(10) As System.Drawing.Color
    Dim bk_tirini(10) As BustDoixTipoIniezione
    Dim bk_tirter(10) As BustDoixTipoSuolo
    Dim bk_tir_sptpl(10) As Integer
    Dim bk_tirspt(10) As Integer
    Dim bk_tirpl(10) As Double
    Dim bk_tirest(10) As Boolean
    Dim bk_tirtes(10) As Double
    Dim bk_puntir As Array

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Fonts are rescaled only when this global option is set.
        If g_dp.ParGlo(0).ParBoolean(1) = True Then
            WGui.ScalaFontDpi(Me, 96)
        End If

    End Sub

    Private Sub Tiranti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The copy must be taken before any control is filled, because filling the combos below
        ' already writes values back into the gp_* arrays.
        backup_crea()

        ' Blocks the NomeTir handler while its list is filled, so AggiornaControlli runs just
        ' once, at the end of Load.
        b_eventoff = True

        '*** LUNGHEZZA LIBERA ***
        num_lunghlib.NumGrandezza = UMisGrandezza.Lunghezza
        ' The numeric boxes show values in the current display unit for their quantity, while the
        ' gp_* arrays keep base units. Rounding is turned off so that a stored value survives the
        ' round trip unchanged.
        num_lunghlib.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_lunghlib.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** LUNGHEZZA SIGILLATA ***
        num_lunghsig.NumGrandezza = UMisGrandezza.Lunghezza
        num_lunghsig.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_lunghsig.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** INCLINAZIONE ***
        num_inclinazione.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** INTERASSE ***
        num_interasse.NumGrandezza = UMisGrandezza.Lunghezza
        num_interasse.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_interasse.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** AREA ***
        num_area.NumGrandezza = UMisGrandezza.Superficie
        num_area.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Superficie)
        num_area.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** DIAMETRO ***
        num_diametro.NumGrandezza = UMisGrandezza.Lunghezza
        ' Diameter uses the LunghezzaBaseMass unit type, unlike the other lengths, and
        ' AggiornaControlli and num_diametro_ISNumTextChanged use the matching
        ' UMisCorrente.LunghezzaBaseMass.
        num_diametro.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.LunghezzaBaseMass)
        num_diametro.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** TIRO APPLICATO ***
        num_tiroapplic.NumGrandezza = UMisGrandezza.Forza
        num_tiroapplic.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.ForzaBaseMass)
        num_tiroapplic.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** TENSIONE DI ESERCIZIO strutturale ***
        num_tenses.NumGrandezza = UMisGrandezza.Pressione
        num_tenses.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PressioneBaseMass)
        num_tenses.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** tensione d'esercizio terreno
        num_pl.NumGrandezza = UMisGrandezza.Pressione
        num_pl.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PressioneBaseMass)
        num_pl.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        '*** spt
        num_spt.NumGrandezza = UMisGrandezza.GrandezzaNulla
        ' SPT has no unit type, so its value is stored exactly as typed, apart from the integer
        ' rounding in num_spt_ISNumTextChanged.
        num_spt.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        With NomeTir
            .BeginUpdate()
            ' Each entry is the 1-based number plus the name, for example "2 - " followed by
            ' gp_tirnom(1). Selecting index 0 assumes at least one type exists, which
            ' bt_elimina_Click keeps true.
            For k = 0 To gp_tirnum - 1
                .Items.Add((k + 1).ToString + " - " + gp_tirnom(k))
            Next
            .SelectedIndex = 0
            .EndUpdate()
        End With

        With cb_iniezione
            .BeginUpdate()
            ' The item order defines the index stored in gp_tirini, so each stored value must be 0
            ' or 1.
            .Items.Add("Metodo IRS")
            .Items.Add("Metodo IGU")
            .SelectedIndex = gp_tirini(0)
            .EndUpdate()
        End With

        With cb_terreno
            .BeginUpdate()
            ' The position of each item is the index stored in gp_tirter, so stored values must
            ' stay within 0 to 12. Reordering these lines would change the meaning of saved data.
            .Items.Add("Ghiaia") '0
            .Items.Add("GhiaiaSabbiosa") '1
            .Items.Add("SabbiaGhiaiosa") '2
            .Items.Add("SabbiaGrossolana") '3
            .Items.Add("SabbiaMedia") '4
            .Items.Add("SabbiaFina") '5
            .Items.Add("SabbiaLimosa") '6
            .Items.Add("Limo") '7
            .Items.Add("Argilla") '8
            .Items.Add("Marna") '9 
            .Items.Add("CalcariMarnosi") '10
            .Items.Add("GessoAlteratoEFratturato") '11
            .Items.Add("RocciaAlterataEFratturata") '12
            .SelectedIndex = gp_tirter(0)
            .EndUpdate()
        End With

        With cb_pl_spt
            .BeginUpdate()
            ' Index 0 selects the SPT input and index 1 selects the pl input. The choice is stored
            ' in gp_tir_sptpl.
            .Items.Add("SPT medio")
            .Items.Add("pl media")
            .SelectedIndex = gp_tir_sptpl(0)
            .EndUpdate()
        End With

        ' Only one of num_spt and num_pl sits at (147, 326). The other is moved to (10000, 10000),
        ' outside the visible form, so the two inputs share one place on screen.
        ' cb_pl_spt_SelectedIndexChanged applies the same layout.
        If cb_pl_spt.SelectedIndex = 0 Then
            num_spt.Location = New System.Drawing.Point(147, 326)
            num_pl.Location = New System.Drawing.Point(10000, 10000)
        Else
            num_spt.Location = New System.Drawing.Point(10000, 10000)
            num_pl.Location = New System.Drawing.Point(147, 326)
        End If

        b_eventoff = False

        ' Type 0 is shown directly here, because the NomeTir handler was blocked while
        ' SelectedIndex was set.
        AggiornaControlli(0)

        'relazione
        CtrAggiornaRelazione(0)

    End Sub

    ''' <summary>
    ''' Copies the value fields one by one and makes a copy of the gp_puntir array with Clone, so
    ''' later edits to gp_puntir do not reach bk_puntir. If gp_puntir is Nothing, bk_puntir stays
    ''' Nothing and is never restored.
    ''' </summary>
    Private Sub backup_crea()
        bk_tirnum = gp_tirnum
        For i = 0 To 10 - 1
            bk_tirnom(i) = gp_tirnom(i)
            bk_tirlib(i) = gp_tirlib(i)
            bk_tirsig(i) = gp_tirsig(i)
            bk_tirinc(i) = gp_tirinc(i)
            bk_tirint(i) = gp_tirint(i)
            bk_tirare(i) = gp_tirare(i)
            bk_tirdia(i) = gp_tirdia(i)
            bk_tirtir(i) = gp_tirtir(i)
            bk_tircol(i) = gp_tircol(i)
            bk_tirini(i) = gp_tirini(i)
            bk_tirter(i) = gp_tirter(i)
            bk_tirspt(i) = gp_tirspt(i)
            bk_tirpl(i) = gp_tirpl(i)
            bk_tir_sptpl(i) = gp_tir_sptpl(i)
            bk_tirest(i) = gp_tirest(i)
            bk_tirtes(i) = gp_tirtes(i)
        Next
        If gp_puntir IsNot Nothing Then bk_puntir = CType(gp_puntir.Clone(), Array)
    End Sub

    ''' <summary>
    ''' Writes the copy back into the existing gp_* arrays instead of replacing them. gp_puntir is
    ''' refilled with Array.Copy, so it must still be at least as long as bk_puntir. gp_tirnum also
    ''' returns to its value at load, which undoes additions and deletions.
    ''' </summary>
    Private Sub backup_ripristina()
        gp_tirnum = bk_tirnum
        For i = 0 To 10 - 1
            gp_tirnom(i) = bk_tirnom(i)
            gp_tirlib(i) = bk_tirlib(i)
            gp_tirsig(i) = bk_tirsig(i)
            gp_tirinc(i) = bk_tirinc(i)
            gp_tirint(i) = bk_tirint(i)
            gp_tirare(i) = bk_tirare(i)
            gp_tirdia(i) = bk_tirdia(i)
            gp_tirtir(i) = bk_tirtir(i)
            gp_tircol(i) = bk_tircol(i)
            gp_tirini(i) = bk_tirini(i)
            gp_tirter(i) = bk_tirter(i)
            gp_tirspt(i) = bk_tirspt(i)
            gp_tirpl(i) = bk_tirpl(i)
            gp_tir_sptpl(i) = bk_tir_sptpl(i)
            gp_tirest(i) = bk_tirest(i)
            gp_tirtes(i) = bk_tirtes(i)
        Next
        If bk_puntir IsNot Nothing Then Array.Copy(bk_puntir, gp_puntir, bk_puntir.Length)
    End Sub

    ''' <summary>
    ''' Shows the type at index ind in every control and clears every error icon. It raises
    ''' b_eventoff for the whole run, so the name and list handlers do not treat these assignments
    ''' as user edits.
    ''' </summary>
    Public Sub AggiornaControlli(ByVal ind As Integer)

        b_eventoff = True

        ' DisegnaTirante draws the entry at NomeTir.SelectedIndex, not at ind, so callers pass the
        ' selected index to keep the drawing and the fields in step.
        DisegnaTirante()

        '*** NOME ***
        txt_nometir.Text = gp_tirnom(ind)
        Err_prov.SetError(txt_nometir, "")

        '*** COLORE ***
        pan_colore.BackColor = gp_tircol(ind)

        '*** LUNGHEZZA LIBERA ***
        num_lunghlib.NumValore = UMis.ConvertiLunghezza(gp_tirlib(ind), UMisBase.Metro, UMisCorrente.Lunghezza)
        Err_prov.SetError(num_lunghlib, "")

        '*** LUNGHEZZA SIGILLATA ***
        num_lunghsig.NumValore = UMis.ConvertiLunghezza(gp_tirsig(ind), UMisBase.Metro, UMisCorrente.Lunghezza)
        Err_prov.SetError(num_lunghsig, "")

        '*** INCLINAZIONE ***
        num_inclinazione.NumValore = gp_tirinc(ind)
        Err_prov.SetError(num_inclinazione, "")

        '*** INTERASSE ***
        num_interasse.NumValore = UMis.ConvertiLunghezza(gp_tirint(ind), UMisBase.Metro, UMisCorrente.Lunghezza)
        Err_prov.SetError(num_interasse, "")

        '*** AREA ***
        num_area.NumValore = UMis.ConvertiSuperficie(gp_tirare(ind), UMisBase.MetroQuadrato, UMisCorrente.Superficie)
        Err_prov.SetError(num_area, "")

        '*** DIAMETRO ***
        num_diametro.NumValore = UMis.ConvertiLunghezza(gp_tirdia(ind), UMisBase.Metro, UMisCorrente.LunghezzaBaseMass)
        Err_prov.SetError(num_diametro, "")

        '*** TIRO APPLICATO ***
        num_tiroapplic.NumValore = UMis.ConvertiForza(gp_tirtir(ind), UMisBase.Kilogrammo, UMisCorrente.ForzaBaseMass)
        Err_prov.SetError(num_tiroapplic, "")

        '*** TENSIONE DI ESERCIZIO strutturale ***
        num_tenses.NumValore = UMis.ConvertiPressione(gp_tirtes(ind), UMisBase.MetroQuadrato, UMisCorrente.PressioneBaseMass)
        Err_prov.SetError(num_tenses, "")

        '*** TIPO DI INIEZIONE ***
        cb_iniezione.SelectedIndex = gp_tirini(ind)

        '*** TIPO DI TERRENO ***
        cb_terreno.SelectedIndex = gp_tirter(ind)

        '*** SCELTA SPT MEDIO O PL ***
        cb_pl_spt.SelectedIndex = gp_tir_sptpl(ind)

        '*** SPT TERRENO ***
        num_spt.NumValore = gp_tirspt(ind)
        Err_prov.SetError(num_spt, "")

        '*** PL TERRENO ***
        num_pl.NumValore = gp_tirpl(ind)
        Err_prov.SetError(num_pl, "")

        '*** ESTERNO ***
        If gp_tirest(ind) = True Then
            cb_esterno.Checked = True
        Else
            cb_esterno.Checked = False
        End If

        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Clears the drawing control, sets its scale, draws the selected type at the origin and then
    ''' fits the view to the drawing.
    ''' </summary>
    Private Sub DisegnaTirante()

        mnc_tirante.CadSvuotaTutto(False)
        mnc_tirante.CadImpostaScala(8, 0, 0)

        DisegnaTipoTirante(NomeTir.SelectedIndex, 0, 0, mnc_tirante)

        mnc_tirante.CadVistaOttimizza(5)

    End Sub

    Private Sub NomeTir_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NomeTir.SelectedIndexChanged

        ' Skipped while the code itself refills or selects entries in the list.
        If b_eventoff = True Then Exit Sub

        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub bt_aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggiungi.Click

        ' Ten types is the most allowed, which matches the ten indexes the backup copies.
        If gp_tirnum >= 10 Then
            MessageBox.Show("Raggiunto il limite massimo di tiranti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The list is rebuilt from gp_tirnum after this call, so the value that call leaves in
        ' gp_tirnum sets the number of entries, and the last entry is selected.
        AggiungiTipoTirante(gp_tirnum)

        ' The rebuild would raise SelectedIndexChanged, so the flag is set and the controls and
        ' report are refreshed once, by hand, afterwards.
        b_eventoff = True

        With NomeTir
            .BeginUpdate()
            .Items.Clear()
            For k = 0 To gp_tirnum - 1
                .Items.Add((k + 1).ToString & " - " & gp_tirnom(k))
            Next
            .SelectedIndex = gp_tirnum - 1
            .EndUpdate()
        End With

        b_eventoff = False

        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub bt_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elimina.Click

        ' At least one type must remain, because Load and the other handlers index gp_* with
        ' NomeTir.SelectedIndex.
        If gp_tirnum <= 1 Then
            MessageBox.Show("Raggiunto il numero minimo di tiranti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim ind As Integer = NomeTir.SelectedIndex

        ' Counts how often this type is used elsewhere. Deletion then needs confirmation, and
        ' every gp_puntir entry that refers to it is set to type 0. Entries that refer to other
        ' types are left as they are.
        Dim nutil As Integer = ContaTirantiDiUnTipo(ind)
        If nutil > 0 Then
            If MessageBox.Show(String.Format("Tipologia utilizzata nel modello in {0} punto/i. Eliminare ugualmente?", nutil), g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            For i = 0 To gp_ntir - 1
                If gp_puntir(i) = ind Then gp_puntir(i) = 0
            Next
        End If

        EliminaTipoTirante(ind)

        ' Keeps the selection inside the shorter list. For example, with three types and index 2
        ' deleted, if gp_tirnum drops to 2, the selection moves to index 1. Deleting index 0 of
        ' three keeps the selection at 0, which is now the former second type.
        If ind >= gp_tirnum Then ind -= 1

        b_eventoff = True

        'aggiornamento elenco tiranti
        With NomeTir
            .BeginUpdate()
            .Items.Clear()
            For k = 0 To gp_tirnum - 1
                .Items.Add((k + 1).ToString & " - " & gp_tirnom(k))
            Next
            .SelectedIndex = ind
            .EndUpdate()
        End With

        b_eventoff = False

        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub txt_nometir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_nometir.TextChanged

        If b_eventoff = True Then Exit Sub

        '*** NOME ***
        Err_prov.SetError(txt_nometir, "")
        ' An empty name is refused with an error icon and is not stored, so gp_tirnom keeps its
        ' previous value.
        Dim stemp As String = txt_nometir.Text
        If stemp.Length < 1 Then
            Err_prov.SetError(txt_nometir, "Testo corto!")
            Exit Sub
        End If
        gp_tirnom(NomeTir.SelectedIndex) = stemp
        ' The list item is updated in place, so the list keeps its order and its selection.
        NomeTir.Items(NomeTir.SelectedIndex) = (NomeTir.SelectedIndex + 1).ToString + " - " + gp_tirnom(NomeTir.SelectedIndex)

    End Sub

    Private Sub txt_nometir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nometir.Leave

        ' Reloads the controls when focus leaves the box. If the text was left empty, the box
        ' returns to the last name that was stored.
        AggiornaControlli(NomeTir.SelectedIndex)

    End Sub

    Private Sub btn_ncol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ncol.Click

        '*** COLORE ***
        dlg_colore.Color = gp_tircol(NomeTir.SelectedIndex)
        If dlg_colore.ShowDialog() = Windows.Forms.DialogResult.OK Then
            gp_tircol(NomeTir.SelectedIndex) = dlg_colore.Color
            pan_colore.BackColor = gp_tircol(NomeTir.SelectedIndex)
            DisegnaTirante()
        End If

    End Sub

    Private Sub num_lunghlib_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_lunghlib.ISNumTextChanging

        Err_prov.SetError(num_lunghlib, "")
        ' The new value is accepted only by setting ConsentiModifica. Otherwise only the error
        ' icon is set. Free length may be zero, while most other fields here require a value above
        ' zero.
        If (e.ValoreNuovo >= 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_lunghlib, "Valore non corretto")
        End If

    End Sub

    Private Sub num_lunghlib_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_lunghlib.ISNumTextChanged

        '*** LUNGHEZZA LIBERA ***
        gp_tirlib(NomeTir.SelectedIndex) = UMis.ConvertiLunghezza(num_lunghlib.NumValore, UMisCorrente.Lunghezza, UMisBase.Metro)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_lunghsig_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_lunghsig.ISNumTextChanging

        Err_prov.SetError(num_lunghsig, "")
        If (e.ValoreNuovo > 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_lunghsig, "Valore non corretto")
        End If

    End Sub

    Private Sub num_lunghsig_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_lunghsig.ISNumTextChanged

        '*** LUNGHEZZA SIGILLATA ***
        gp_tirsig(NomeTir.SelectedIndex) = UMis.ConvertiLunghezza(num_lunghsig.NumValore, UMisCorrente.Lunghezza, UMisBase.Metro)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_inclinazione_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_inclinazione.ISNumTextChanging

        Err_prov.SetError(num_inclinazione, "")
        ' Inclination is accepted only from 0 to 90 inclusive. For example, 90 is accepted and
        ' 90.5 is refused.
        If (e.ValoreNuovo >= 0 And e.ValoreNuovo <= 90) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_inclinazione, "Valore non corretto")
        End If

    End Sub

    Private Sub num_inclinazione_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_inclinazione.ISNumTextChanged

        '*** INCLINAZIONE ***
        gp_tirinc(NomeTir.SelectedIndex) = num_inclinazione.NumValore
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_interasse_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_interasse.ISNumTextChanging

        Err_prov.SetError(num_interasse, "")
        If (e.ValoreNuovo > 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_interasse, "Valore non corretto")
        End If

    End Sub

    Private Sub num_interasse_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_interasse.ISNumTextChanged

        '*** INTERASSE ***
        gp_tirint(NomeTir.SelectedIndex) = UMis.ConvertiLunghezza(num_interasse.NumValore, UMisCorrente.Lunghezza, UMisBase.Metro)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_area_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_area.ISNumTextChanging

        Err_prov.SetError(num_area, "")
        If (e.ValoreNuovo > 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_area, "Valore non corretto")
        End If

    End Sub

    Private Sub num_area_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_area.ISNumTextChanged

        '*** AREA ***
        gp_tirare(NomeTir.SelectedIndex) = UMis.ConvertiSuperficie(num_area.NumValore, UMisCorrente.Superficie, UMisBase.MetroQuadrato)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_diametro_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_diametro.ISNumTextChanging

        Err_prov.SetError(num_diametro, "")
        If (e.ValoreNuovo > 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_diametro, "Valore non corretto")
        End If

    End Sub

    Private Sub num_diametro_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_diametro.ISNumTextChanged

        '*** DIAMETRO ***
        gp_tirdia(NomeTir.SelectedIndex) = UMis.ConvertiLunghezza(num_diametro.NumValore, UMisCorrente.LunghezzaBaseMass, UMisBase.Metro)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_tiroapplic_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_tiroapplic.ISNumTextChanging

        Err_prov.SetError(num_tiroapplic, "")
        ' Applied load may be zero, unlike the pressure, area and diameter fields.
        If (e.ValoreNuovo >= 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_tiroapplic, "Valore non corretto")
        End If

    End Sub

    Private Sub num_tiroapplic_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_tiroapplic.ISNumTextChanged

        '*** TIRO APPLICATO ***
        gp_tirtir(NomeTir.SelectedIndex) = UMis.ConvertiForza(num_tiroapplic.NumValore, UMisCorrente.ForzaBaseMass, UMisBase.Kilogrammo)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_tenses_ISNumTextChanging(sender As Object, e As CtrNumero.ISNumTextChangingEventArgs) Handles num_tenses.ISNumTextChanging
        Err_prov.SetError(num_tenses, "")
        If (e.ValoreNuovo > 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_tenses, "Valore non corretto")
        End If
    End Sub

    Private Sub num_tenses_ISNumTextChanged(sender As Object, e As EventArgs) Handles num_tenses.ISNumTextChanged
        ' Working stress is stored after conversion to the base pressure unit and is shown again
        ' through the opposite conversion in AggiornaControlli.
        gp_tirtes(NomeTir.SelectedIndex) = UMis.ConvertiPressione(num_tenses.NumValore, UMisCorrente.PressioneBaseMass, UMisBase.MetroQuadrato)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)
    End Sub

    Private Sub num_pl_ISNumTextChanging(sender As Object, e As CtrNumero.ISNumTextChangingEventArgs) Handles num_pl.ISNumTextChanging
        Err_prov.SetError(num_pl, "")
        If (e.ValoreNuovo > 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_pl, "Valore non corretto")
        End If
    End Sub

    Private Sub num_pl_ISNumTextChanged(sender As Object, e As EventArgs) Handles num_pl.ISNumTextChanged

        '*** PL ***
        gp_tirpl(NomeTir.SelectedIndex) = num_pl.NumValore
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub num_spt_ISNumTextChanging(sender As Object, e As CtrNumero.ISNumTextChangingEventArgs) Handles num_spt.ISNumTextChanging
        Err_prov.SetError(num_spt, "")
        If (e.ValoreNuovo > 0) Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_spt, "Valore non corretto")
        End If
    End Sub

    Private Sub num_spt_ISNumTextChanged(sender As Object, e As EventArgs) Handles num_spt.ISNumTextChanged

        '*** SPT ***
        gp_tirspt(NomeTir.SelectedIndex) = CInt(num_spt.NumValore)
        AggiornaControlli(NomeTir.SelectedIndex)

        'relazione
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub cb_iniezione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_iniezione.SelectedIndexChanged

        ' This also runs when AggiornaControlli or Load sets the index. It writes to the entry at
        ' NomeTir.SelectedIndex, so that index must already point to the type being shown.
        gp_tirini(NomeTir.SelectedIndex) = cb_iniezione.SelectedIndex
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub cb_terreno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_terreno.SelectedIndexChanged

        gp_tirter(NomeTir.SelectedIndex) = cb_terreno.SelectedIndex
        CtrAggiornaRelazione(NomeTir.SelectedIndex)

    End Sub

    Private Sub cb_pl_spt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_pl_spt.SelectedIndexChanged

        ' The choice is stored and the matching input is moved into view. The inactive input keeps
        ' its stored value.
        gp_tir_sptpl(NomeTir.SelectedIndex) = cb_pl_spt.SelectedIndex

        If cb_pl_spt.SelectedIndex = 0 Then
            num_spt.Location = New System.Drawing.Point(147, 326)
            num_pl.Location = New System.Drawing.Point(10000, 10000)
        Else
            num_spt.Location = New System.Drawing.Point(10000, 10000)
            num_pl.Location = New System.Drawing.Point(147, 326)
        End If

    End Sub

    Private Sub cb_esterno_CheckedChanged(sender As Object, e As EventArgs) Handles cb_esterno.CheckedChanged

        ' Stores the checkbox state without redrawing or rebuilding the report.
        If cb_esterno.Checked = True Then
            gp_tirest(NomeTir.SelectedIndex) = True
        Else
            gp_tirest(NomeTir.SelectedIndex) = False
        End If

    End Sub

    Private Sub Conferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Conferma.Click

        ' A result of Yes is what stops Tiranti_FormClosing from restoring the copy, so the edits
        ' are kept.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub Annulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Annulla.Click

        ' The copy is restored here, and again in Tiranti_FormClosing because DialogResult is not
        ' Yes. Restoring twice writes the same values, so the result is the same.
        backup_ripristina()
        Me.Close()

    End Sub

    Private Sub CtrAggiornaRelazione(ByVal ind As Integer)
        ' A negative index means no type is selected, so the report view is hidden rather than
        ' built.
        If ind < 0 Then
            c_web_rel.Visible = False
            Return
        End If
        c_web_rel.Visible = True

        ' A new report object is filled for the type at ind and then opened in the browser
        ' control.
        Dim RelazioneRTF As New RelRelazione

        RelazioneTirante(ind, RelazioneRTF)

        ' The panel stays disabled until c_web_rel_DocumentCompleted turns it back on, so it
        ' cannot be used while the report loads.
        c_web_pan.Enabled = False

        ' Navigation is allowed only while the report loads, and exceptions from setting these
        ' properties are ignored.
        Try
            c_web_rel.AllowNavigation = True
            c_web_rel.AllowWebBrowserDrop = True
        Catch ex As Exception
        End Try

        App.RelApriWebCtr(RelazioneRTF, c_web_rel)
    End Sub

    Private Sub c_web_rel_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles c_web_rel.DocumentCompleted

        Try
            ' Once the document has loaded, navigation and drag-and-drop are turned off again, and
            ' the panel turned off in CtrAggiornaRelazione is turned back on.
            c_web_rel.AllowNavigation = False
            c_web_rel.AllowWebBrowserDrop = False
        Catch ex As Exception
        End Try

        c_web_pan.Enabled = True

    End Sub

    Private Sub Tiranti_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close except through Conferma, including the window's close button, undoes all
        ' edits made since load.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub

End Class
