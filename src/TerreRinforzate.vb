' Edits the reinforced-earth types held in the shared gp_ter, gp_tes, gp_tef and gp_teq arrays,
' where each type uses one index across all of them, and shows a drawing and a calculation report
' for the selected type. On load the form snapshots those arrays and the point-to-type assignments
' in gp_punter. It then sets each numeric control's quantity and unit, fills the type list, and
' fills the controls and report for index 0. Each numeric field has a pair of handlers:
' ISNumTextChanging accepts or refuses the typed value against a range, and ISNumTextChanged
' writes the accepted value into the selected type's slot and then refreshes the controls and
' report. Closing through Conferma sets DialogResult to Yes and keeps the edits; any other close
' copies the snapshot back.
Imports OmniaIS

Public Class TerreRinforzate

    ''' <summary>
    ''' Raised while the code itself fills controls; the NomeTer, txt_nometer and TipoRinforzo
    ''' handlers return at once while it is True, so filling the controls for one type does not
    ''' write values back into the gp arrays or start another reload.
    ''' </summary>
    Private b_eventoff As Boolean       'variabile per gestire l'inibizione dell'evento
    'backup per terre
    Private bk_ternum As Integer
    ''' <summary>
    ''' Each bk_ array mirrors the gp_ array with the same suffix, slot for slot; bounds of 10 give
    ''' eleven slots, which covers the ten types bt_aggiungi allows.
    ''' </summary>
    Private bk_ternom(10) As String
    Private bk_tertip(10) As TerraRinforzata
    Private bk_ternel(10) As Integer
    Private bk_terint(10) As Double
    Private bk_tertra(10) As Double
    Private bk_terftr(10) As Double
    Private bk_terinc(10) As Double
    Private bk_terlun(10) As Double
    Private bk_terris(10) As Double
    Private bk_tercpo(10) As Double
    Private bk_tercds(10) As Double
    Private bk_teralf(10) As Double
    Private bk_tercoe(10) As Double
    Private bk_terang(10) As Double
    Private bk_terpes(10) As Double
    Private bk_tescoe(10) As Double
    Private bk_tesang(10) As Double
    Private bk_tespes(10) As Double
    Private bk_tefcoe(10) As Double
    Private bk_tefang(10) As Double
    Private bk_tefpes(10) As Double
    Private bk_teqvc(10) As Double
    Private bk_teqdc(10) As DurataCarico
    Private bk_tercol(10) As System.Drawing.Color
    'backup per assegnazione tipi ai punti del modello
    Private bk_punter As Array

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'GESTIONE DPI E FONT - Bisogna farla come prima cosa, subito dopo il New()
        If g_dp.ParGlo(0).ParBoolean(1) Then
            OmniaIS.WGui.ScalaFontDpi(Me, 96)
        End If

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub TerreRinforzate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The snapshot is taken before any control is touched, so Annulla, or a close without
        ' confirmation, returns the arrays to exactly what they held when the form opened.
        backup_crea()
        ' Events stay inhibited until both lists are filled, so setting SelectedIndex below cannot
        ' trigger a reload while the numeric controls are still unconfigured.
        b_eventoff = True
        ' Every numeric control gets a physical quantity, a unit index taken from the program's
        ' unit conventions, and no rounding, so typed values keep full precision; angles get no
        ' unit index.
        num_coesioner.NumGrandezza = UMisGrandezza.Pressione
        num_coesioner.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.pressione)
        num_coesioner.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_angolor.NumGrandezza = UMisGrandezza.AngoloPiano
        num_angolor.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_pesor.NumGrandezza = UMisGrandezza.PesoDiVolume
        num_pesor.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
        num_pesor.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_coesiones.NumGrandezza = UMisGrandezza.Pressione
        num_coesiones.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.pressione)
        num_coesiones.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_angolos.NumGrandezza = UMisGrandezza.AngoloPiano
        num_angolos.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_pesos.NumGrandezza = UMisGrandezza.PesoDiVolume
        num_pesos.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
        num_pesos.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_coesionef.NumGrandezza = UMisGrandezza.Pressione
        num_coesionef.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.pressione)
        num_coesionef.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_angolof.NumGrandezza = UMisGrandezza.AngoloPiano
        num_angolof.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_pesof.NumGrandezza = UMisGrandezza.PesoDiVolume
        num_pesof.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
        num_pesof.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_valoreq.NumGrandezza = UMisGrandezza.Pressione
        num_valoreq.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.pressione)
        num_valoreq.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento


        num_interasse.NumGrandezza = UMisGrandezza.Lunghezza
        num_interasse.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.lunghezza)
        num_interasse.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_lunghezza.NumGrandezza = UMisGrandezza.Lunghezza
        num_lunghezza.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.lunghezza)
        num_lunghezza.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_risvolto.NumGrandezza = UMisGrandezza.Lunghezza
        num_risvolto.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.lunghezza)
        num_risvolto.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_inclinazione.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclinazione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_restrazione.NumGrandezza = UMisGrandezza.CaricoLineare
        num_restrazione.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.CaricoLineare)
        num_restrazione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        ' The reinforcement count and the four coefficient fields are dimensionless, so no unit is
        ' attached to them.
        num_numrinf.NumGrandezza = UMisGrandezza.GrandezzaNulla
        num_numrinf.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_cpo.NumGrandezza = UMisGrandezza.GrandezzaNulla
        num_cpo.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_cds.NumGrandezza = UMisGrandezza.GrandezzaNulla
        num_cds.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_alfa.NumGrandezza = UMisGrandezza.GrandezzaNulla
        num_alfa.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_fsltdsp.NumGrandezza = UMisGrandezza.GrandezzaNulla
        num_fsltdsp.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        NomeTer.BeginUpdate()
        ' List labels are one-based, so index 0 shows as "1 - name"; every place that rebuilds the
        ' list uses the same format, which keeps labels and positions aligned.
        For i As Integer = 0 To gp_ternum - 1
            NomeTer.Items.Add(CStr(i + 1) + " - " + gp_ternom(i))
        Next
        ' Selecting index 0 assumes at least one type exists; bt_elimina never lets the count drop
        ' below one.
        NomeTer.SelectedIndex = 0
        NomeTer.EndUpdate()

        TipoRinforzo.BeginUpdate()
        ' Item order matters: position 0 must match TerraRinforzata.geogriglie and position 1
        ' geosintetici. gp_tertip values are assigned straight to SelectedIndex here and in
        ' AggiornaControlli, while the change handler maps the two positions back by name.
        TipoRinforzo.Items.Add("Geogriglie")
        TipoRinforzo.Items.Add("Geosintetici")
        TipoRinforzo.SelectedIndex = gp_tertip(0)
        TipoRinforzo.EndUpdate()

        ' Lowered before the first full refresh; AggiornaControlli raises and lowers the flag
        ' again on its own.
        b_eventoff = False
        AggiornaControlli(0)
        CtrAggiornaRelazione(0)
    End Sub
#Region "backup"
    ''' <summary>
    ''' Copies the first gp_ternum slots of every gp_ array; slots beyond the count are not copied.
    ''' gp_punter is cloned into a new array, so later writes to gp_punter do not reach the copy.
    ''' </summary>
    Private Sub backup_crea()
        bk_ternum = gp_ternum
        If gp_punter IsNot Nothing Then bk_punter = CType(gp_punter.Clone(), Array)
        For i As Integer = 0 To bk_ternum - 1
            bk_ternom(i) = gp_ternom(i)
            bk_tertip(i) = gp_tertip(i)
            bk_ternel(i) = gp_ternel(i)
            bk_terint(i) = gp_terint(i)
            bk_tertra(i) = gp_tertra(i)
            bk_terftr(i) = gp_terftr(i)
            bk_terinc(i) = gp_terinc(i)
            bk_terlun(i) = gp_terlun(i)
            bk_terris(i) = gp_terris(i)
            bk_tercpo(i) = gp_tercpo(i)
            bk_tercds(i) = gp_tercds(i)
            bk_teralf(i) = gp_teralf(i)
            bk_tercoe(i) = gp_tercoe(i)
            bk_terang(i) = gp_terang(i)
            bk_terpes(i) = gp_terpes(i)
            bk_tescoe(i) = gp_tescoe(i)
            bk_tesang(i) = gp_tesang(i)
            bk_tespes(i) = gp_tespes(i)
            bk_tefcoe(i) = gp_tefcoe(i)
            bk_tefang(i) = gp_tefang(i)
            bk_tefpes(i) = gp_tefpes(i)
            bk_teqvc(i) = gp_teqvc(i)
            bk_teqdc(i) = gp_teqdc(i)
            bk_tercol(i) = gp_tercol(i)
        Next i
    End Sub
    ''' <summary>
    ''' Writes the snapshot back. gp_ternum is reset first, so the loop covers exactly the types
    ''' present at load, and types added since then remain in the arrays beyond the count.
    ''' Array.Copy writes into the existing gp_punter instead of replacing it, so gp_punter must
    ''' still hold at least as many elements as the snapshot.
    ''' </summary>
    Private Sub backup_ripristina()
        gp_ternum = bk_ternum
        If bk_punter IsNot Nothing Then Array.Copy(bk_punter, gp_punter, bk_punter.Length)
        For i As Integer = 0 To gp_ternum - 1
            gp_ternom(i) = bk_ternom(i)
            gp_tertip(i) = bk_tertip(i)
            gp_ternel(i) = bk_ternel(i)
            gp_terint(i) = bk_terint(i)
            gp_tertra(i) = bk_tertra(i)
            gp_terftr(i) = bk_terftr(i)
            gp_terinc(i) = bk_terinc(i)
            gp_terlun(i) = bk_terlun(i)
            gp_terris(i) = bk_terris(i)
            gp_tercpo(i) = bk_tercpo(i)
            gp_tercds(i) = bk_tercds(i)
            gp_teralf(i) = bk_teralf(i)
            gp_tercoe(i) = bk_tercoe(i)
            gp_terang(i) = bk_terang(i)
            gp_terpes(i) = bk_terpes(i)
            gp_tescoe(i) = bk_tescoe(i)
            gp_tesang(i) = bk_tesang(i)
            gp_tespes(i) = bk_tespes(i)
            gp_tefcoe(i) = bk_tefcoe(i)
            gp_tefang(i) = bk_tefang(i)
            gp_tefpes(i) = bk_tefpes(i)
            gp_teqvc(i) = bk_teqvc(i)
            gp_teqdc(i) = bk_teqdc(i)
            gp_tercol(i) = bk_tercol(i)
        Next i
    End Sub

#End Region

    ''' <summary>
    ''' Fills every control for type ind from the gp arrays, converting stored values to display
    ''' units, and clears any error marker left by a refused entry. Because it reads the arrays and
    ''' not the controls, calling it after an edit shows exactly what was stored.
    ''' </summary>
    Public Sub AggiornaControlli(ByVal ind As Integer)
        b_eventoff = True

        ' The drawing uses NomeTer.SelectedIndex rather than ind; every caller passes the current
        ' selection, so the two agree.
        DisegnaTerra()
        txt_nometer.Text = gp_ternom(ind)
        Err_prov.SetError(txt_nometer, "")
        pan_colore.BackColor = gp_tercol(ind)
        TipoRinforzo.SelectedIndex = gp_tertip(ind)
        num_numrinf.NumValore = gp_ternel(ind)
        Err_prov.SetError(num_numrinf, "")
        ' Lengths are stored in the unit with enum value 1 and shown in value 0; the
        ' ISNumTextChanged handlers convert with the pair reversed, so a value shown and written
        ' back unchanged returns to the stored number.
        num_interasse.NumValore = UMis.ConvertiLunghezza(gp_terint(ind), CType(1, UMis.UnitaLunghezza), CType(0, UMis.UnitaLunghezza))
        Err_prov.SetError(num_interasse, "")
        ' Linear load is stored in unit value 2, pressure-type fields in value 7 and unit weights
        ' in value 1; each is shown in value 0.
        num_restrazione.NumValore = UMis.ConvertiCaricoLineare(gp_tertra(ind), CType(2, UMis.UnitaCaricoLineare), CType(0, UMis.UnitaCaricoLineare))
        Err_prov.SetError(num_restrazione, "")
        ' Inclination and friction angles are passed through without conversion, both here and
        ' when they are stored.
        num_inclinazione.NumValore = gp_terinc(ind)
        Err_prov.SetError(num_inclinazione, "")
        num_lunghezza.NumValore = UMis.ConvertiLunghezza(gp_terlun(ind), CType(1, UMis.UnitaLunghezza), CType(0, UMis.UnitaLunghezza))
        Err_prov.SetError(num_lunghezza, "")
        num_risvolto.NumValore = UMis.ConvertiLunghezza(gp_terris(ind), CType(1, UMis.UnitaLunghezza), CType(0, UMis.UnitaLunghezza))
        Err_prov.SetError(num_risvolto, "")
        num_pesor.NumValore = UMis.ConvertiPesoDiVolume(gp_terpes(ind), CType(1, UMis.UnitaPesoDiVolume), CType(0, UMis.UnitaPesoDiVolume))
        Err_prov.SetError(num_pesor, "")

        num_coesioner.NumValore = UMis.ConvertiPressione(gp_tercoe(ind), CType(7, UMis.UnitaPressione), CType(0, UMis.UnitaPressione))
        Err_prov.SetError(num_coesioner, "")
        num_angolor.NumValore = gp_terang(ind)
        Err_prov.SetError(num_angolor, "")
        num_pesos.NumValore = UMis.ConvertiPesoDiVolume(gp_tespes(ind), CType(1, UMis.UnitaPesoDiVolume), CType(0, UMis.UnitaPesoDiVolume))
        Err_prov.SetError(num_pesos, "")
        num_coesiones.NumValore = UMis.ConvertiPressione(gp_tescoe(ind), CType(7, UMis.UnitaPressione), CType(0, UMis.UnitaPressione))
        Err_prov.SetError(num_coesiones, "")
        num_angolos.NumValore = gp_tesang(ind)
        Err_prov.SetError(num_angolos, "")
        num_pesof.NumValore = UMis.ConvertiPesoDiVolume(gp_tefpes(ind), CType(1, UMis.UnitaPesoDiVolume), CType(0, UMis.UnitaPesoDiVolume))
        Err_prov.SetError(num_pesof, "")

        num_coesionef.NumValore = UMis.ConvertiPressione(gp_tefcoe(ind), CType(7, UMis.UnitaPressione), CType(0, UMis.UnitaPressione))
        Err_prov.SetError(num_coesionef, "")
        num_angolof.NumValore = gp_tefang(ind)
        Err_prov.SetError(num_angolof, "")
        num_valoreq.NumValore = UMis.ConvertiPressione(gp_teqvc(ind), CType(7, UMis.UnitaPressione), CType(0, UMis.UnitaPressione))
        Err_prov.SetError(num_valoreq, "")
        ' Only the two known durations check a radio button; any other value leaves both buttons
        ' as they were.
        If gp_teqdc(ind) = DurataCarico.permanente Then
            rb_durataq0.Checked = True
        ElseIf gp_teqdc(ind) = DurataCarico.variabile Then
            rb_durataq1.Checked = True
        End If
        ' The dimensionless coefficients are shown exactly as stored.
        num_cpo.NumValore = gp_tercpo(ind)
        Err_prov.SetError(num_cpo, "")
        num_cds.NumValore = gp_tercds(ind)
        Err_prov.SetError(num_cds, "")
        num_alfa.NumValore = gp_teralf(ind)
        Err_prov.SetError(num_alfa, "")
        num_fsltdsp.NumValore = gp_terftr(ind)
        Err_prov.SetError(num_fsltdsp, "")
        b_eventoff = False
    End Sub
    ''' <summary>
    ''' Clears the CAD control, sets scale 10 with origin 0,0, draws the selected type at the origin
    ''' and then fits the view, so each call starts from an empty drawing instead of adding to the
    ''' previous one.
    ''' </summary>
    Private Sub DisegnaTerra()
        mnc_terre.CadSvuotaTutto(False)
        mnc_terre.CadImpostaScala(10, 0.0, 0.0)

        ModuloDisegni.DisegnaTipoTerraRinf(NomeTer.SelectedIndex, 0, 0, mnc_terre)
        mnc_terre.CadVistaOttimizza(5)
    End Sub

    ''' <summary>
    ''' A selection the user makes reloads the controls and the report. When b_eventoff is set, the
    ''' list is being rebuilt in code and the caller does its own refresh afterwards.
    ''' </summary>
    Private Sub NomeTer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeTer.SelectedIndexChanged
        If b_eventoff = True Then Exit Sub
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    Private Sub bt_aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggiungi.Click
        ' The cap of 10 keeps every type that can exist inside the backup arrays filled by
        ' backup_crea.
        If gp_ternum >= 10 Then
            MessageBox.Show("Raggiunto il limite massimo di terre rinforzate", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The new type is created at index gp_ternum, the first slot past the current count.
        AggiungiTipoTerra(gp_ternum)

        ' The list is rebuilt with events off, so the intermediate selection changes cannot reload
        ' the form; one refresh follows EndUpdate.
        b_eventoff = True
        NomeTer.BeginUpdate()
        NomeTer.Items.Clear()
        For i As Integer = 0 To gp_ternum - 1
            NomeTer.Items.Add(CStr(i + 1) + " - " + gp_ternom(i))
        Next
        ' Selects the last entry, index gp_ternum - 1.
        NomeTer.SelectedIndex = gp_ternum - 1
        NomeTer.EndUpdate()
        b_eventoff = False

        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub

    Private Sub bt_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elimina.Click
        ' At least one type must remain, because Load and the list handling assume index 0 exists.
        If gp_ternum <= 1 Then
            MessageBox.Show("Raggiunto il numero minimo di terre rinforzate", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim ind As Integer = NomeTer.SelectedIndex
        ' conta is the number of model points assigned to this type. The user is asked only when
        ' it is positive, and answering No leaves everything unchanged.
        Dim conta As Integer = ContaTerreDiUnTipo(ind)
        If conta > 0 Then
            If MessageBox.Show(String.Format("Tipologia utilizzata nel modello in {0} punto/i. Eliminare ugualmente?", conta), g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
            ' Points that used the deleted type are reassigned to type 0; for example, gp_punter =
            ' {1, 2, 1} with ind = 1 becomes {0, 2, 0}.
            For i As Integer = 0 To gp_nter - 1
                If gp_punter(i) = ind Then
                    gp_punter(i) = 0
                End If
            Next
        End If

        EliminaTipoTerra(ind)
        ' Keeps the selection inside the rebuilt list; for example, with ind 2 and gp_ternum now
        ' 2, the selection moves to 1.
        If ind >= gp_ternum Then ind -= 1

        b_eventoff = True
        NomeTer.BeginUpdate()
        NomeTer.Items.Clear()
        For i As Integer = 0 To gp_ternum - 1
            NomeTer.Items.Add(CStr(i + 1) + " - " + gp_ternom(i))
        Next
        NomeTer.SelectedIndex = ind
        NomeTer.EndUpdate()
        b_eventoff = False

        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
#Region "Terra rinforzata"
    ''' <summary>
    ''' Each keystroke stores the name and relabels the list item in place in the same "n - name"
    ''' format; the list is not rebuilt, so the selection stays where it is.
    ''' </summary>
    Private Sub txt_nometer_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_nometer.TextChanged
        If b_eventoff = True Then Exit Sub

        Err_prov.SetError(txt_nometer, "")
        Dim strtmp As String = txt_nometer.Text
        gp_ternom(NomeTer.SelectedIndex) = strtmp
        NomeTer.Items(NomeTer.SelectedIndex) = CStr(NomeTer.SelectedIndex + 1) + " - " + gp_ternom(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Leaving the box refreshes every control from the arrays, which shows the name exactly as
    ''' stored.
    ''' </summary>
    Private Sub txt_nometer_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nometer.Leave
        AggiornaControlli(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Maps the combo position back to the enum; a position other than 0 or 1 leaves gp_tertip
    ''' unchanged.
    ''' </summary>
    Private Sub TipoRinforzo_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipoRinforzo.SelectedIndexChanged
        If b_eventoff = True Then Exit Sub
        If TipoRinforzo.SelectedIndex = 0 Then
            gp_tertip(NomeTer.SelectedIndex) = TerraRinforzata.geogriglie
        ElseIf TipoRinforzo.SelectedIndex = 1 Then
            gp_tertip(NomeTer.SelectedIndex) = TerraRinforzata.geosintetici
        End If
    End Sub
    ''' <summary>
    ''' The color dialog opens on the stored color. Cancel changes nothing; on OK the swatch and the
    ''' drawing are updated directly, without a full refresh.
    ''' </summary>
    Private Sub btn_ncol_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ncol.Click
        dlg_colore.Color = gp_tercol(NomeTer.SelectedIndex)
        If dlg_colore.ShowDialog = Windows.Forms.DialogResult.OK Then
            gp_tercol(NomeTer.SelectedIndex) = dlg_colore.Color
            pan_colore.BackColor = gp_tercol(NomeTer.SelectedIndex)
            DisegnaTerra()
        End If
    End Sub
    Private Sub txt_numelem_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Validation pattern shared by every numeric field: clear the marker, refuse the edit by
    ''' default, accept it only inside the range, and otherwise show the message. Here the count
    ''' must lie strictly between 0 and 30, which means 1 to 29 for whole numbers.
    ''' </summary>
    Private Sub num_numrinf_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_numrinf.ISNumTextChanging
        Err_prov.SetError(num_numrinf, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 AndAlso e.ValoreNuovo < 30 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_numrinf, "Valore non corretto")
        End If
    End Sub
    ''' <summary>
    ''' Convert.ToInt32 rounds to the nearest integer and sends halves to the even neighbour, so 2.5
    ''' is stored as 2 and 3.5 as 4.
    ''' </summary>
    Private Sub num_numrinf_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_numrinf.ISNumTextChanged
        gp_ternel(NomeTer.SelectedIndex) = Convert.ToInt32(num_numrinf.NumValore)
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' The coefficient must be greater than 0 and at most 10, so 10 is accepted and 0 is refused.
    ''' </summary>
    Private Sub num_cpo_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_cpo.ISNumTextChanging
        Err_prov.SetError(num_cpo, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 AndAlso e.ValoreNuovo <= 10 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_cpo, "Valore non corretto")
        End If
    End Sub
    ''' <summary>
    ''' Stored without conversion because the field is dimensionless; like every ISNumTextChanged
    ''' handler, this one then refreshes the controls and the report so the drawing and the
    ''' calculation show the new value.
    ''' </summary>
    Private Sub num_cpo_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_cpo.ISNumTextChanged
        gp_tercpo(NomeTer.SelectedIndex) = num_cpo.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same range as num_cpo: greater than 0, at most 10.
    ''' </summary>
    Private Sub num_cds_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_cds.ISNumTextChanging
        Err_prov.SetError(num_cds, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 AndAlso e.ValoreNuovo <= 10 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_cds, "Valore non corretto")
        End If
    End Sub
    Private Sub num_cds_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_cds.ISNumTextChanged
        gp_tercds(NomeTer.SelectedIndex) = num_cds.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same range as num_cpo: greater than 0, at most 10.
    ''' </summary>
    Private Sub num_alfa_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_alfa.ISNumTextChanging
        Err_prov.SetError(num_alfa, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 AndAlso e.ValoreNuovo <= 10 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_alfa, "Valore non corretto")
        End If
    End Sub
    Private Sub num_alfa_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_alfa.ISNumTextChanged
        gp_teralf(NomeTer.SelectedIndex) = num_alfa.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same range as num_cpo: greater than 0, at most 10.
    ''' </summary>
    Private Sub num_fsltdsp_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_fsltdsp.ISNumTextChanging
        Err_prov.SetError(num_fsltdsp, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 AndAlso e.ValoreNuovo <= 10 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_fsltdsp, "Valore non corretto")
        End If
    End Sub
    Private Sub num_fsltdsp_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_fsltdsp.ISNumTextChanged
        gp_terftr(NomeTer.SelectedIndex) = num_fsltdsp.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Spacing must be strictly positive, so zero is refused.
    ''' </summary>
    Private Sub num_interasse_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_interasse.ISNumTextChanging
        Err_prov.SetError(num_interasse, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_interasse, "Valore non corretto")
        End If
    End Sub
    Private Sub num_interasse_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_interasse.ISNumTextChanged
        ' Converted from display unit 0 to storage unit 1, the pair AggiornaControlli reverses.
        gp_terint(NomeTer.SelectedIndex) = UMis.ConvertiLunghezza(num_interasse.NumValore, CType(0, UMis.UnitaLunghezza), CType(1, UMis.UnitaLunghezza))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Tensile resistance must be strictly positive.
    ''' </summary>
    Private Sub num_restrazione_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_restrazione.ISNumTextChanging
        Err_prov.SetError(num_restrazione, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_restrazione, "Valore non corretto")
        End If
    End Sub
    Private Sub num_restrazione_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_restrazione.ISNumTextChanged
        ' Stored in linear-load unit 2, the same unit AggiornaControlli converts from.
        gp_tertra(NomeTer.SelectedIndex) = UMis.ConvertiCaricoLineare(num_restrazione.NumValore, CType(0, UMis.UnitaCaricoLineare), CType(2, UMis.UnitaCaricoLineare))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Length must be strictly positive.
    ''' </summary>
    Private Sub num_lunghezza_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_lunghezza.ISNumTextChanging
        Err_prov.SetError(num_lunghezza, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_lunghezza, "Valore non corretto")
        End If
    End Sub
    Private Sub num_lunghezza_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_lunghezza.ISNumTextChanged
        gp_terlun(NomeTer.SelectedIndex) = UMis.ConvertiLunghezza(num_lunghezza.NumValore, CType(0, UMis.UnitaLunghezza), CType(1, UMis.UnitaLunghezza))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Unlike the length field, a zero turn-back is accepted here; only negative values are
    ''' refused.
    ''' </summary>
    Private Sub num_risvolto_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_risvolto.ISNumTextChanging
        Err_prov.SetError(num_risvolto, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_risvolto, "Valore non corretto")
        End If
    End Sub
    Private Sub num_risvolto_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_risvolto.ISNumTextChanged
        gp_terris(NomeTer.SelectedIndex) = UMis.ConvertiLunghezza(num_risvolto.NumValore, CType(0, UMis.UnitaLunghezza), CType(1, UMis.UnitaLunghezza))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Inclination must lie from 0 to 45 inclusive, so both bounds are accepted.
    ''' </summary>
    Private Sub num_inclinazione_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_inclinazione.ISNumTextChanging
        Err_prov.SetError(num_inclinazione, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo >= 0 And e.ValoreNuovo <= 45 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_inclinazione, "Valore non corretto")
        End If
    End Sub
    Private Sub num_inclinazione_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_inclinazione.ISNumTextChanged
        gp_terinc(NomeTer.SelectedIndex) = num_inclinazione.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' This unit weight and the other two must be strictly positive.
    ''' </summary>
    Private Sub num_pesor_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_pesor.ISNumTextChanging
        Err_prov.SetError(num_pesor, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_pesor, "Valore non corretto")
        End If
    End Sub
    Private Sub num_pesor_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_pesor.ISNumTextChanged
        ' Stored in unit-weight unit 1 after conversion from display unit 0.
        gp_terpes(NomeTer.SelectedIndex) = UMis.ConvertiPesoDiVolume(num_pesor.NumValore, CType(0, UMis.UnitaPesoDiVolume), CType(1, UMis.UnitaPesoDiVolume))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' All three cohesion fields accept zero and refuse only negative values.
    ''' </summary>
    Private Sub num_coesioner_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_coesioner.ISNumTextChanging
        Err_prov.SetError(num_coesioner, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_coesioner, "Valore non corretto")
        End If
    End Sub
    Private Sub num_coesioner_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_coesioner.ISNumTextChanged
        ' Stored in pressure unit 7 after conversion from display unit 0.
        gp_tercoe(NomeTer.SelectedIndex) = UMis.ConvertiPressione(num_coesioner.NumValore, CType(0, UMis.UnitaPressione), CType(7, UMis.UnitaPressione))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' All three friction angles must be strictly positive, so an angle of 0 is refused.
    ''' </summary>
    Private Sub num_angolor_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_angolor.ISNumTextChanging
        Err_prov.SetError(num_angolor, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_angolor, "Valore non corretto")
        End If
    End Sub
    Private Sub num_angolor_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_angolor.ISNumTextChanged
        gp_terang(NomeTer.SelectedIndex) = num_angolor.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    Private Sub num_pesos_ISNumTextChanging(ByVal sender As System.Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_pesos.ISNumTextChanging
        Err_prov.SetError(num_pesos, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_pesos, "Valore non corretto")
        End If
    End Sub
    Private Sub num_pesos_ISNumTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_pesos.ISNumTextChanged
        gp_tespes(NomeTer.SelectedIndex) = UMis.ConvertiPesoDiVolume(num_pesos.NumValore, CType(0, UMis.UnitaPesoDiVolume), CType(1, UMis.UnitaPesoDiVolume))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same rule as num_coesioner: zero or more.
    ''' </summary>
    Private Sub num_coesiones_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_coesiones.ISNumTextChanging
        Err_prov.SetError(num_coesiones, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_coesiones, "Valore non corretto")
        End If
    End Sub
    Private Sub num_coesiones_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_coesiones.ISNumTextChanged
        gp_tescoe(NomeTer.SelectedIndex) = UMis.ConvertiPressione(num_coesiones.NumValore, CType(0, UMis.UnitaPressione), CType(7, UMis.UnitaPressione))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same rule as num_angolor: strictly positive.
    ''' </summary>
    Private Sub num_angolos_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_angolos.ISNumTextChanging
        Err_prov.SetError(num_angolos, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_angolos, "Valore non corretto")
        End If
    End Sub
    Private Sub num_angolos_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_angolos.ISNumTextChanged
        gp_tesang(NomeTer.SelectedIndex) = num_angolos.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same rule as num_pesor: strictly positive.
    ''' </summary>
    Private Sub num_pesof_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_pesof.ISNumTextChanging
        Err_prov.SetError(num_pesof, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_pesof, "Valore non corretto")
        End If
    End Sub
    Private Sub num_pesof_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_pesof.ISNumTextChanged
        gp_tefpes(NomeTer.SelectedIndex) = UMis.ConvertiPesoDiVolume(num_pesof.NumValore, CType(0, UMis.UnitaPesoDiVolume), CType(1, UMis.UnitaPesoDiVolume))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same rule as num_coesioner: zero or more.
    ''' </summary>
    Private Sub num_coesionef_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_coesionef.ISNumTextChanging
        Err_prov.SetError(num_coesionef, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_coesionef, "Valore non corretto")
        End If
    End Sub
    Private Sub num_coesionef_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_coesionef.ISNumTextChanged
        gp_tefcoe(NomeTer.SelectedIndex) = UMis.ConvertiPressione(num_coesionef.NumValore, CType(0, UMis.UnitaPressione), CType(7, UMis.UnitaPressione))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Same rule as num_angolor: strictly positive.
    ''' </summary>
    Private Sub num_angolof_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_angolof.ISNumTextChanging
        Err_prov.SetError(num_angolof, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_angolof, "Valore non corretto")
        End If
    End Sub
    Private Sub num_angolof_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_angolof.ISNumTextChanged
        gp_tefang(NomeTer.SelectedIndex) = num_angolof.NumValore
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The load value may be zero; only negative values are refused.
    ''' </summary>
    Private Sub num_valoreq_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_valoreq.ISNumTextChanging
        Err_prov.SetError(num_valoreq, "")
        e.ConsentiModifica = False
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
        Else
            Err_prov.SetError(num_valoreq, "Valore non corretto")
        End If
    End Sub
    Private Sub num_valoreq_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_valoreq.ISNumTextChanged
        ' Stored in pressure unit 7, like the cohesion fields.
        gp_teqvc(NomeTer.SelectedIndex) = UMis.ConvertiPressione(num_valoreq.NumValore, CType(0, UMis.UnitaPressione), CType(7, UMis.UnitaPressione))
        AggiornaControlli(NomeTer.SelectedIndex)
        CtrAggiornaRelazione(NomeTer.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Acts only on the button that becomes checked; the CheckedChanged the other button raises as
    ''' it unchecks does nothing, so each switch writes gp_teqdc once.
    ''' </summary>
    Private Sub rb_durataq0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_durataq0.CheckedChanged
        If rb_durataq0.Checked = True Then
            gp_teqdc(NomeTer.SelectedIndex) = DurataCarico.permanente
            AggiornaControlli(NomeTer.SelectedIndex)
        End If
    End Sub
    Private Sub rb_durataq1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_durataq1.CheckedChanged
        If rb_durataq1.Checked = True Then
            gp_teqdc(NomeTer.SelectedIndex) = DurataCarico.variabile
            AggiornaControlli(NomeTer.SelectedIndex)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' FormClosing checks for DialogResult Yes, so only this path keeps the edits.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores and closes; FormClosing then restores again from the same snapshot, because
    ''' DialogResult is not Yes, and the result is the same.
    ''' </summary>
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        backup_ripristina()
        Me.Close()
    End Sub

#Region "Relazione di calcolo"
    ''' <summary>
    ''' A negative index, which is what SelectedIndex returns with nothing selected, hides the
    ''' report instead of building one.
    ''' </summary>
    Private Sub CtrAggiornaRelazione(ByVal ind As Integer)
        If ind < 0 Then
            c_web_rel.Visible = False
            Exit Sub
        End If
        c_web_rel.Visible = True

        ' A new report is built on every call, filled for type ind from the current arrays.
        Dim rel As New RelRelazione()
        'funzione di riempimento della relazione e visualizzazione in browser
        ModuloRelazione.RelazioneTerraRinf(ind, rel)

        ' The panel stays disabled until DocumentCompleted fires; navigation is allowed only while
        ' the generated page loads, and any exception from setting these properties is ignored so
        ' the report still opens.
        c_web_pan.Enabled = False  'per evitare che si possa uscire dalla relazione prima del caricamento della relazione
        Try
            c_web_rel.AllowNavigation = True
            c_web_rel.AllowWebBrowserDrop = True
        Catch ex As Exception
        End Try
        App.RelApriWebCtr(rel, c_web_rel)
    End Sub
    ''' <summary>
    ''' Once the page has loaded, navigation and drag-and-drop are blocked so the user cannot leave
    ''' the report, and the panel disabled in CtrAggiornaRelazione is enabled again.
    ''' </summary>
    Private Sub c_web_rel_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles c_web_rel.DocumentCompleted
        Try
            c_web_rel.AllowNavigation = False
            c_web_rel.AllowWebBrowserDrop = False
        Catch ex As Exception
        End Try
        c_web_pan.Enabled = True 'una volta caricata la pagina si riabilità il pannello
    End Sub

    ''' <summary>
    ''' Every close that did not come through Conferma, including Annulla and the window's close
    ''' box, puts the snapshot back.
    ''' </summary>
    Private Sub TerreRinforzate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub
#End Region

End Class
