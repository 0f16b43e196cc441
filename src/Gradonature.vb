' Edits the list of gradone types held in the shared gp_* arrays and, when a type is deleted, the
' point-to-type table gp_pungra. On load the form snapshots all of them into the bk_* fields,
' fills the NomeGra combo and shows entry 0. Every accepted edit is written straight into the
' shared arrays, so the snapshot is the only way back. Closing with any result other than Yes,
' Annulla included, copies the snapshot over the shared state. AggiornaControlli is the one
' refresh path: it redraws the preview and rewrites every input from the stored values while
' b_eventoff mutes the change handlers.
Imports OmniaIS

Public Class Gradonature

#Region "variabili"
    ''' <summary>
    ''' While True, the combo and text-box change handlers return at once, so filling controls from
    ''' code is not mistaken for a user edit; it is set around each programmatic refresh.
    ''' </summary>
    Dim b_eventoff As Boolean
    'variabili di appoggio per i dati dei gradoni per salvataggio di backup
    Dim bk_granum As Integer, bk_granom(10) As String, bk_grangr(10) As Integer
    Dim bk_grahgr(10) As Double, bk_graxgr(10) As Double, bk_grainc(10) As Double
    Dim bk_gracoe(10) As Double, bk_graatt(10) As Double, bk_grasat(10) As Double
    Dim bk_grapes(10) As Double, bk_gracol(10) As Color
    ''' <summary>
    ''' Holds a clone of gp_pungra taken on load; stays Nothing if gp_pungra was Nothing then, and
    ''' restore is skipped in that case.
    ''' </summary>
    Dim bk_pungra As Array

#End Region 'variabili

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        '----------- verifica dimensione finestra e font -------
        If g_dp.ParGlo(0).ParBoolean(1) = True Then WGui.ScalaFontDpi(Me, 96)
    End Sub

#Region "controlli interfaccia"
    Private Sub Gradonature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The snapshot is taken before anything else, so every later change made in this form can
        ' be rolled back.
        backup_crea()
        b_eventoff = True
        '---------- numerici ------------
        num_altgradoni.NumGrandezza = UMisGrandezza.Lunghezza 'metri
        ' The control shows lengths in the unit chosen in the global settings, with rounding
        ' turned off.
        num_altgradoni.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_altgradoni.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        '---------- numerici ------------
        num_largradoni.NumGrandezza = UMisGrandezza.Lunghezza 'metri
        num_largradoni.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_largradoni.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        '---------- numerici ------------
        num_coesione.NumGrandezza = UMisGrandezza.Pressione 'KN/m2
        num_coesione.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Pressione)
        num_coesione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        '---------- numerici ------------
        num_angolo.NumGrandezza = UMisGrandezza.AngoloPiano 'gradi
        num_angolo.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        '---------- numerici ------------
        num_peso.NumGrandezza = UMisGrandezza.PesoDiVolume 'kN/m3
        num_peso.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
        num_peso.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        '---------- numerici ------------
        num_pesosaturo.NumGrandezza = UMisGrandezza.PesoDiVolume 'kN/m3
        num_pesosaturo.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.PesoDiVolume)
        num_pesosaturo.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        NomeGra.BeginUpdate()
        Dim i As Integer
        ' Each combo item reads "position - name", e.g. "1 - " followed by the name of the entry
        ' at index 0.
        For i = 0 To gp_granum - 1
            NomeGra.Items.Add(CStr(i + 1) & " - " & gp_granom(i))
        Next
        ' Setting index 0 needs at least one entry in the list; on an empty list this assignment
        ' throws.
        NomeGra.SelectedIndex = 0
        NomeGra.EndUpdate()
        b_eventoff = False
        ' Called explicitly because b_eventoff suppressed the SelectedIndexChanged handler during
        ' the fill.
        AggiornaControlli(0)

    End Sub

    Private Sub backup_crea()

        bk_granum = gp_granum
        Dim i As Integer
        ' All ten slots are copied whatever gp_granum is, so slots freed by a later delete are
        ' restored as well.
        For i = 0 To 9
            bk_granom(i) = gp_granom(i)
            bk_grangr(i) = gp_grangr(i)
            bk_grahgr(i) = gp_grahgr(i)
            bk_graxgr(i) = gp_graxgr(i)
            bk_grainc(i) = gp_grainc(i)
            bk_gracoe(i) = gp_gracoe(i)
            bk_graatt(i) = gp_graatt(i)
            bk_grasat(i) = gp_grasat(i)
            bk_grapes(i) = gp_grapes(i)
            bk_gracol(i) = gp_gracol(i)
        Next i
        If gp_pungra IsNot Nothing Then bk_pungra = CType(gp_pungra.Clone(), Array)

    End Sub

    Private Sub backup_ripristina()

        gp_granum = bk_granum
        Dim i As Integer
        For i = 0 To 9
            gp_granom(i) = bk_granom(i)
            gp_grangr(i) = bk_grangr(i)
            gp_grahgr(i) = bk_grahgr(i)
            gp_graxgr(i) = bk_graxgr(i)
            gp_grainc(i) = bk_grainc(i)
            gp_gracoe(i) = bk_gracoe(i)
            gp_graatt(i) = bk_graatt(i)
            gp_grasat(i) = bk_grasat(i)
            gp_grapes(i) = bk_grapes(i)
            gp_gracol(i) = bk_gracol(i)
        Next i
        ' Copies back into the existing gp_pungra array rather than replacing it, so gp_pungra
        ' must still be at least as long as the snapshot.
        If bk_pungra IsNot Nothing Then Array.Copy(bk_pungra, gp_pungra, bk_pungra.Length)

    End Sub

    ''' <summary>
    ''' ind picks the values shown, while DisegnaGradone draws NomeGra.SelectedIndex, so callers
    ''' pass the current selection to keep both in step.
    ''' </summary>
    Public Sub AggiornaControlli(ByVal ind As Integer)

        b_eventoff = True
        '------------- disegno il gradone ----------------
        DisegnaGradone()

        '------------- aggiorno nome ----------------
        txt_nomegra.Text = gp_granom(ind)
        ' Errors are cleared because each input now holds a stored value that was already
        ' accepted.
        Err_prov.SetError(txt_nomegra, "")
        '------------- aggiorno colore ----------------
        pan_colore.BackColor = gp_gracol(ind)
        '------------- aggiorno numero gradoni ----------------
        txt_numgradoni.Text = gp_grangr(ind).ToString
        Err_prov.SetError(txt_numgradoni, "")
        'aggiorno numerico altezza
        num_altgradoni.NumValore = UMis.ConvertiLunghezza(gp_grahgr(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.mm)
        Err_prov.SetError(num_altgradoni, "")
        'aggiorno numerico larghezza
        num_largradoni.NumValore = UMis.ConvertiLunghezza(gp_graxgr(ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.mm)
        Err_prov.SetError(num_largradoni, "")
        'aggiorno numerico inclinazione base
        num_inclinazione.NumValore = gp_grainc(ind)
        Err_prov.SetError(num_inclinazione, "")
        'aggiorno numerico coesione terreno
        num_coesione.NumValore = UMis.ConvertiPressione(gp_gracoe(ind), UMis.UnitaPressione.kPa, UMis.UnitaPressione.pascal)
        Err_prov.SetError(num_coesione, "")
        'aggiorno numerico ang. attrito terreno
        num_angolo.NumValore = gp_graatt(ind)
        Err_prov.SetError(num_angolo, "")
        'aggiorno numerico peso naturale terreno
        num_peso.NumValore = UMis.ConvertiPesoDiVolume(gp_grapes(ind), UMis.UnitaPesoDiVolume.kN_m3, UMis.UnitaPesoDiVolume.kg_m3)
        Err_prov.SetError(num_peso, "")

        'aggiorno numerico peso naturale saturo terreno
        num_pesosaturo.NumValore = UMis.ConvertiPesoDiVolume(gp_grasat(ind), UMis.UnitaPesoDiVolume.kN_m3, UMis.UnitaPesoDiVolume.kg_m3)
        Err_prov.SetError(num_pesosaturo, "")
        b_eventoff = False

    End Sub

    Private Sub DisegnaGradone()
        mnc_grad.CadSvuotaTutto(False)
        mnc_grad.CadImpostaScala(8, 0, 0)
        ' Draws the type currently selected in the combo at the origin of the cleared drawing
        ' control.
        DisegnaTipoGradone(NomeGra.SelectedIndex, 0, 0, mnc_grad)
        mnc_grad.CadVistaOttimizza(5)
    End Sub

    Private Sub NomeGra_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeGra.SelectedIndexChanged

        ' Ignores the selection changes made while the combo is being filled from code.
        If b_eventoff = True Then Exit Sub
        AggiornaControlli(NomeGra.SelectedIndex)

    End Sub

    Private Sub bt_aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggiungi.Click
        ' Ten is the capacity of the shared arrays (slots 0 to 9), so no further type can be
        ' added.
        If gp_granum >= 10 Then
            MessageBox.Show("Raggiunto il limite massimo di gradoni", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'aggiunta di un tipo gradone
        AggiungiTipoGradone(gp_granum) 'gp_granum su n+1
        'aggiorno selezione
        b_eventoff = True
        NomeGra.BeginUpdate()
        NomeGra.Items.Clear()
        Dim i As Integer
        For i = 0 To gp_granum - 1
            NomeGra.Items.Add(CStr(i + 1) & " - " & gp_granom(i))
        Next
        NomeGra.SelectedIndex = gp_granum - 1
        NomeGra.EndUpdate()
        b_eventoff = False
        AggiornaControlli(NomeGra.SelectedIndex)

    End Sub

    Private Sub bt_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elimina.Click
        ' At least one type must remain, which keeps the combo selection and the draw call valid.
        If gp_granum <= 1 Then
            MessageBox.Show("Raggiunto il numero minimo di gradoni", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim i As Integer
        Dim ind As Integer = NomeGra.SelectedIndex
        'ricavo quanti presenti
        Dim k As Integer = ContaGradonatureDiUnTipo(ind)
        'se presenti chiedo conferma
        If k > 0 Then
            Dim ris As System.Windows.Forms.DialogResult
            ris = MessageBox.Show(String.Format("Tipologia utilizzata nel modello in {0} punto/i. Eliminare ugualmente?", k), g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ris = Windows.Forms.DialogResult.No Then Exit Sub
            'loop sulle gradonature per mettere a zero quelle associate al tipo che elimino
            For i = 0 To gp_ngra - 1
                ' Points that used the deleted type are reassigned to type 0 before the entry is
                ' removed.
                If gp_pungra(i) = ind Then gp_pungra(i) = 0
            Next i
        End If
        'effettivamente tolgo
        EliminaTipoGradone(ind)
        ' If the deleted entry was the last one, the selection moves back one: e.g. when three
        ' types leave gp_granum at 2 after deleting index 2, index 1 is selected.
        If ind >= gp_granum Then ind = ind - 1
        'aggiorno combo
        'aggiorno selezione
        b_eventoff = True
        NomeGra.BeginUpdate()
        NomeGra.Items.Clear()
        For i = 0 To gp_granum - 1
            NomeGra.Items.Add(CStr(i + 1) & " - " & gp_granom(i))
        Next
        NomeGra.SelectedIndex = ind
        NomeGra.EndUpdate()
        b_eventoff = False
        AggiornaControlli(NomeGra.SelectedIndex)

    End Sub

    Private Sub txt_nomegra_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_nomegra.TextChanged

        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_nomegra, "")
        Dim t As String
        t = txt_nomegra.Text
        ' An empty name is flagged and not stored, so the previous name remains in gp_granom.
        If t.Length < 1 Then
            Err_prov.SetError(txt_nomegra, "Testo corto!")
            Exit Sub
        End If
        gp_granom(NomeGra.SelectedIndex) = t
        ' The combo label is rewritten in place so it follows the new name without rebuilding the
        ' list.
        NomeGra.Items(NomeGra.SelectedIndex) = CStr(NomeGra.SelectedIndex + 1) & " - " & gp_granom(NomeGra.SelectedIndex)

    End Sub

    Private Sub txt_nomegra_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nomegra.Leave

        ' Leaving the box rewrites it from the stored name, discarding rejected text and clearing
        ' its error mark.
        AggiornaControlli(NomeGra.SelectedIndex)

    End Sub

    Private Sub btn_ncol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ncol.Click

        ' The dialog opens on the current colour; Cancel leaves colour and drawing unchanged.
        dlg_colore.Color = gp_gracol(NomeGra.SelectedIndex)
        If dlg_colore.ShowDialog() = Windows.Forms.DialogResult.OK Then
            gp_gracol(NomeGra.SelectedIndex) = dlg_colore.Color
            pan_colore.BackColor = gp_gracol(NomeGra.SelectedIndex)
            DisegnaGradone()
        End If


    End Sub

    Private Sub txt_numgradoni_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_numgradoni.TextChanged

        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_numgradoni, "")
        Dim t As Integer
        Try
            ' Non-numeric or out-of-range text raises here and the parser's message is shown in
            ' the error mark.
            t = Integer.Parse(txt_numgradoni.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_numgradoni, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        ' Only counts from 1 to 49 are stored; anything else keeps the previous value.
        If t <= 0 Then
            Err_prov.SetError(txt_numgradoni, "Valore non corretto")
            Exit Sub
        End If
        If t >= 50 Then
            Err_prov.SetError(txt_numgradoni, "Numero di gradoni elevato")
            Exit Sub
        End If
        gp_grangr(NomeGra.SelectedIndex) = t

    End Sub

    Private Sub txt_numgradoni_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_numgradoni.Leave

        ' Restores the box to the stored count, so invalid text typed in it does not survive
        ' leaving the field.
        AggiornaControlli(NomeGra.SelectedIndex)

    End Sub

    Private Sub num_altgradoni_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_altgradoni.ISNumTextChanging

        Err_prov.SetError(num_altgradoni, "")
        ' Height must be strictly positive; setting ConsentiModifica lets the control accept the
        ' new value, otherwise it is refused and flagged.
        If e.ValoreNuovo > 0.0# Then
            e.ConsentiModifica = True
            ' The control value is in millimetres and is stored in metres, e.g. 250 becomes 0.25.
            gp_grahgr(NomeGra.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.mm, UMis.UnitaLunghezza.metro)
            ' Refreshing redraws the preview with the new value and rewrites all inputs from
            ' storage.
            AggiornaControlli(NomeGra.SelectedIndex)
        Else
            Err_prov.SetError(num_altgradoni, "Valore non corretto")
        End If


    End Sub

    Private Sub num_largradoni_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_largradoni.ISNumTextChanging

        Err_prov.SetError(num_largradoni, "")
        If e.ValoreNuovo > 0.0# Then
            e.ConsentiModifica = True
            gp_graxgr(NomeGra.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.mm, UMis.UnitaLunghezza.metro)
            AggiornaControlli(NomeGra.SelectedIndex)
        Else
            Err_prov.SetError(num_largradoni, "Valore non corretto")
        End If

    End Sub

    Private Sub num_inclinazione_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_inclinazione.ISNumTextChanging

        Err_prov.SetError(num_inclinazione, "")
        ' The base inclination is accepted only from 0 to 45 inclusive and stored without unit
        ' conversion.
        If e.ValoreNuovo >= 0.0# And e.ValoreNuovo <= 45.0# Then
            e.ConsentiModifica = True
            gp_grainc(NomeGra.SelectedIndex) = e.ValoreNuovo
            AggiornaControlli(NomeGra.SelectedIndex)
        Else
            Err_prov.SetError(num_inclinazione, "Valore non corretto")
        End If

    End Sub

    Private Sub num_coesione_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_coesione.ISNumTextChanging

        Err_prov.SetError(num_coesione, "")
        ' Zero cohesion is allowed, unlike the lengths and unit weights, which must be above zero.
        If e.ValoreNuovo >= 0.0# Then
            e.ConsentiModifica = True
            ' The control's pascal value is stored in kPa, e.g. 15000 becomes 15.
            gp_gracoe(NomeGra.SelectedIndex) = UMis.ConvertiPressione(e.ValoreNuovo, UMis.UnitaPressione.pascal, UMis.UnitaPressione.kPa)
            AggiornaControlli(NomeGra.SelectedIndex)
        Else
            Err_prov.SetError(num_coesione, "Valore non corretto")
        End If

    End Sub

    Private Sub num_angolo_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_angolo.ISNumTextChanging

        Err_prov.SetError(num_angolo, "")
        ' A zero angle is accepted; the value is stored as entered with no conversion.
        If e.ValoreNuovo >= 0.0# Then
            e.ConsentiModifica = True
            gp_graatt(NomeGra.SelectedIndex) = e.ValoreNuovo
            AggiornaControlli(NomeGra.SelectedIndex)
        Else
            Err_prov.SetError(num_angolo, "Valore non corretto")
        End If

    End Sub

    Private Sub num_peso_ISNumTextChanging1(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_peso.ISNumTextChanging

        Err_prov.SetError(num_peso, "")
        If e.ValoreNuovo > 0.0# Then
            e.ConsentiModifica = True
            ' The control's kg/m3 value is converted to kN/m3 before storing; zero or negative
            ' weights are refused.
            gp_grapes(NomeGra.SelectedIndex) = UMis.ConvertiPesoDiVolume(e.ValoreNuovo, UMis.UnitaPesoDiVolume.kg_m3, UMis.UnitaPesoDiVolume.kN_m3)
            AggiornaControlli(NomeGra.SelectedIndex)
        Else
            Err_prov.SetError(num_peso, "Valore non corretto")
        End If

    End Sub

    Private Sub num_pesosaturo_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_pesosaturo.ISNumTextChanging

        Err_prov.SetError(num_pesosaturo, "")
        If e.ValoreNuovo > 0# Then
            e.ConsentiModifica = True
            ' Same rule and conversion as the natural weight, applied to the saturated value.
            gp_grasat(NomeGra.SelectedIndex) = UMis.ConvertiPesoDiVolume(e.ValoreNuovo, UMis.UnitaPesoDiVolume.kg_m3, UMis.UnitaPesoDiVolume.kN_m3)
            AggiornaControlli(NomeGra.SelectedIndex)
        Else
            Err_prov.SetError(num_pesosaturo, "Valore non corretto")
        End If

    End Sub

    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click

        ' Yes is the only result that makes FormClosing keep the edits in the shared arrays.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click

        ' Close then runs FormClosing, which restores the same snapshot again because DialogResult
        ' is not Yes.
        backup_ripristina()
        Me.Close()

    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        mnc_grad.CadVistaOttimizza(7)
    End Sub

    Private Sub Gradonature_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Covers every other way of closing, such as the window's close box, so those also discard
        ' the edits.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub

#End Region 'controlli interfaccia

End Class
