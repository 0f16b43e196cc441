' Edits the program's list of load types, which is held in shared gp_* arrays indexed by load
' number: name, active flag, colour, point or distributed kind, duration, x and y entry modes,
' start and end coordinates and values, direction and inclination. On load the form copies those
' arrays into its own bk_* fields, and Annulla copies them back. Every user edit writes straight
' into the gp_* array entry chosen in NomeCar and then calls AggiornaControlli, which repaints all
' controls from the arrays. While controls are being filled, b_eventoff is held True, so handlers
' that test it ignore the changes that filling provokes. Assegna either draws the selected load
' from typed coordinates or closes the form with Retry when x is to be picked with the mouse.
Imports System.Convert
Imports OmniaIS
Imports OmniaIS.UMis

Public Class Carichi
    ''' <summary>
    ''' Raised while the form sets its own controls. Handlers that test it return at once, so values
    ''' being displayed are not written back. The handlers for rb_mouse, rb_automatico, cb_attiva,
    ''' the direction buttons and the numeric boxes do not test it.
    ''' </summary>
    Private b_eventoff As Boolean
    ''' <summary>
    ''' Only read here, in DefinsciDaTastiera, to reach the drawing surface (m_minicad) and to
    ''' trigger a full redraw. Nothing in this class assigns it, so it has to be set before Assegna
    ''' reaches keyboard drawing.
    ''' </summary>
    Friend m_prc As Principale

    ''' <summary>
    ''' Copy of gp_numcar taken by backup_crea. Only the first bk_numcar slots of each bk_* array
    ''' below hold meaningful data.
    ''' </summary>
    Private bk_numcar As Integer 'Numero di carichi
    ''' <summary>
    ''' Each array declared with upper bound 50 has 51 slots (0 to 50). bt_aggiungi stops adding at
    ''' 50 loads, so indices 0 to 49 are the ones filled.
    ''' </summary>
    Private bk_nomcar(50) As String 'Nome del tipo di carico
    Private bk_caratt(50) As Boolean 'Tipo attivazione del carico
    Private bk_colcar(50) As System.Drawing.Color 'Colore del tipo di carico
    ''' <summary>
    ''' Read throughout the form: 0 is a point load, 1 is a distributed one. Values of any other
    ''' kind match no branch in AggiornaControlli.
    ''' </summary>
    Private bk_tipcar(50) As Integer 'T0 carico concentrato          1 carico distribuito
    Private bk_durcar(50) As DurataCarico 'Durata del carico
    ''' <summary>
    ''' 0 means x is typed in; 1 means x is picked with the mouse. In bk_insery, 0 means y is typed
    ''' and 1 means y is computed from x by TrovaySuperiore.
    ''' </summary>
    Private bk_inserx(50) As Integer 'Modo immissione del tipo di carico sull'asse x
    Private bk_insery(50) As Integer 'Modo immissione del tipo di carico sull'asse y
    Private bk_xinizi(50) As Double 'Coordinata X di inizio carico distribuito
    Private bk_xfinal(50) As Double 'Coordinata X di fine carico distrubuito
    Private bk_yinizi(50) As Double 'Coordinata Y di inizio carco distribuito
    Private bk_yfinal(50) As Double 'Coordinata Y di fine carico distribuito
    Private bk_qinizi(50) As Double 'Pressione di inizio carico distribuito
    Private bk_qfinal(50) As Double 'Pressione di fine carico distribuito
    Private bk_dircar(50) As DirezCarico 'Tipo di direzione del carico
    Private bk_inccar(50) As Double 'Angolo di inclinazione del carico inclinato

    ''' <summary>
    ''' When the first boolean of the first global parameter set is True, the form's fonts are
    ''' rescaled through WGui.ScalaFontDpi with 96 as the argument.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    ''' <summary>
    ''' Snapshots the first gp_numcar entries of every gp_* array. Called once from Carichi_Load,
    ''' before any edit, so the copy reflects the state the dialog opened with. The elements are
    ''' strings, Colors, enums and numbers, so later writes to the gp_* arrays do not alter this
    ''' copy.
    ''' </summary>
    Private Sub backup_crea()
        bk_numcar = gp_numcar

        Dim i As Integer
        For i = 0 To bk_numcar - 1
            bk_nomcar(i) = gp_nomcar(i)
            bk_caratt(i) = gp_caratt(i)
            bk_colcar(i) = gp_colcar(i)
            bk_tipcar(i) = gp_tipcar(i)
            bk_durcar(i) = gp_durcar(i)
            bk_inserx(i) = gp_inserx(i)
            bk_insery(i) = gp_insery(i)
            bk_xinizi(i) = gp_xinizi(i)
            bk_xfinal(i) = gp_xfinal(i)
            bk_yinizi(i) = gp_yinizi(i)
            bk_yfinal(i) = gp_yfinal(i)
            bk_qinizi(i) = gp_qinizi(i)
            bk_qfinal(i) = gp_qfinal(i)
            bk_dircar(i) = gp_dircar(i)
            bk_inccar(i) = gp_inccar(i)
        Next

    End Sub

    ''' <summary>
    ''' Count first, then entries 0 to bk_numcar-1 are overwritten with the snapshot. Slots at index
    ''' bk_numcar and above are not touched, so a load added during the session stays in the arrays
    ''' but falls outside the restored count.
    ''' </summary>
    Private Sub backup_ripristina()
        gp_numcar = bk_numcar
        Dim i As Integer
        For i = 0 To gp_numcar - 1
            gp_nomcar(i) = bk_nomcar(i)
            gp_caratt(i) = bk_caratt(i)
            gp_colcar(i) = bk_colcar(i)
            gp_tipcar(i) = bk_tipcar(i)
            gp_durcar(i) = bk_durcar(i)
            gp_inserx(i) = bk_inserx(i)
            gp_insery(i) = bk_insery(i)
            gp_xinizi(i) = bk_xinizi(i)
            gp_xfinal(i) = bk_xfinal(i)
            gp_yinizi(i) = bk_yinizi(i)
            gp_yfinal(i) = bk_yfinal(i)
            gp_qinizi(i) = bk_qinizi(i)
            gp_qfinal(i) = bk_qfinal(i)
            gp_dircar(i) = bk_dircar(i)
            gp_inccar(i) = bk_inccar(i)
        Next
    End Sub

    ''' <summary>
    ''' Repaints every control from load ind: text, colour, values, coordinates, radio buttons,
    ''' enabled states, and cleared error marks. It is called after nearly every edit, so it is the
    ''' main place where the enable rules live. Lengths are stored in metres and shown in
    ''' centimetres, so a stored 2.5 is shown as 250. Some branches read and write at
    ''' NomeCar.SelectedIndex instead of ind. Every caller passes the selected index (Carichi_Load
    ''' passes 0 right after selecting 0), so the two must be kept equal.
    ''' </summary>
    Public Sub AggiornaControlli(ByVal ind As Integer)

        b_eventoff = True

        txt_nomecar.Text = gp_nomcar(ind)
        Err_prov.SetError(txt_nomecar, "")
        pan_colore.BackColor = gp_colcar(ind)
        ' The unit index is reset to 1 only when the quantity actually changes between Forza and
        ' Pressione. Repainting a load of the same kind therefore keeps whatever unit the box is
        ' currently on.
        If gp_tipcar(ind) = 0 Then
            If num_valoreiniz.NumGrandezza IsNot UMisGrandezza.Forza Then
                num_valoreiniz.NumGrandezza = UMisGrandezza.Forza
                num_valoreiniz.NumIndiceUnita = 1
            End If
            If num_valorefin.NumGrandezza IsNot UMisGrandezza.Forza Then
                num_valorefin.NumGrandezza = UMisGrandezza.Forza
                num_valorefin.NumIndiceUnita = 1
            End If
            ' A point load has a single value: the final box shows the initial value and is
            ' disabled below.
            num_valoreiniz.NumValore = UMis.ConvertiForza(gp_qinizi(ind), UMis.UnitaForza.kN, UMis.UnitaForza.kN)
            num_valorefin.NumValore = UMis.ConvertiForza(gp_qinizi(ind), UMis.UnitaForza.kN, UMis.UnitaForza.kN)
        ElseIf gp_tipcar(ind) = 1 Then
            If num_valoreiniz.NumGrandezza IsNot UMisGrandezza.Pressione Then
                num_valoreiniz.NumGrandezza = UMisGrandezza.Pressione
                num_valoreiniz.NumIndiceUnita = 1
            End If
            If num_valorefin.NumGrandezza IsNot UMisGrandezza.Pressione Then
                num_valorefin.NumGrandezza = UMisGrandezza.Pressione
                num_valorefin.NumIndiceUnita = 1
            End If
            ' A distributed load is stored and shown in kPa. Unlike a point load, its end box
            ' shows gp_qfinal.
            num_valoreiniz.NumValore = UMis.ConvertiPressione(gp_qinizi(ind), UMis.UnitaPressione.kPa, UMis.UnitaPressione.kPa)
            num_valorefin.NumValore = UMis.ConvertiPressione(gp_qfinal(ind), UMis.UnitaPressione.kPa, UMis.UnitaPressione.kPa)
        End If
        Err_prov.SetError(num_valoreiniz, "")
        Err_prov.SetError(num_valorefin, "")

        num_xiniziale.NumValore = UMis.ConvertiLunghezza(gp_xinizi(ind), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
        Err_prov.SetError(num_xiniziale, "")
        ' A point load has a single position, so the end x box mirrors the start x. The same holds
        ' for the end y box further down.
        If gp_tipcar(ind) = 0 Then
            num_xfinale.NumValore = UMis.ConvertiLunghezza(gp_xinizi(ind), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
        ElseIf gp_tipcar(ind) = 1 Then
            num_xfinale.NumValore = UMis.ConvertiLunghezza(gp_xfinal(ind), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
        End If
        Err_prov.SetError(num_xfinale, "")

        num_yiniziale.NumValore = UMis.ConvertiLunghezza(gp_yinizi(ind), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
        Err_prov.SetError(num_yiniziale, "")
        If gp_tipcar(ind) = 0 Then
            num_yfinale.NumValore = UMis.ConvertiLunghezza(gp_yinizi(ind), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
        ElseIf gp_tipcar(ind) = 1 Then
            num_yfinale.NumValore = UMis.ConvertiLunghezza(gp_yfinal(ind), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
        End If
        Err_prov.SetError(num_yfinale, "")

        num_inclcarico.NumValore = gp_inccar(ind)
        Err_prov.SetError(num_inclcarico, "")

        If gp_tipcar(ind) = 0 Then
            rb_concentrato.Checked = True
            num_xfinale.Enabled = False
            num_yfinale.Enabled = False
            num_valorefin.Enabled = False
            ' Mouse entry (1) disables the start x box and the whole gb_ordinate group. Checking
            ' rb_mouse here, when it was not already checked, runs its handler, which ignores
            ' b_eventoff, stores 1 again and calls this method once more.
            If gp_inserx(ind) = 0 Then
                rb_datastierax.Checked = True
                gb_ordinate.Enabled = True
                num_xiniziale.Enabled = True
            ElseIf gp_inserx(ind) = 1 Then
                rb_mouse.Checked = True
                gb_ordinate.Enabled = False
                num_xiniziale.Enabled = False
            End If
            If gp_insery(ind) = 0 Then
                rb_datastieray.Checked = True
                num_yiniziale.Enabled = True
            ElseIf gp_insery(ind) = 1 Then
                ' In automatic y mode the start y is recomputed from the stored start x through
                ' TrovaySuperiore and written back into gp_yinizi before being shown. Repainting
                ' can therefore change stored data.
                rb_automatico.Checked = True
                num_yiniziale.Enabled = False
                gp_yinizi(NomeCar.SelectedIndex) = TrovaySuperiore(gp_xinizi(NomeCar.SelectedIndex))
                num_yiniziale.NumValore = UMis.ConvertiLunghezza(gp_yinizi(NomeCar.SelectedIndex), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
                num_yfinale.NumValore = UMis.ConvertiLunghezza(gp_yinizi(NomeCar.SelectedIndex), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
            End If
        ElseIf gp_tipcar(ind) = 1 Then
            rb_distribuito.Checked = True
            num_xfinale.Enabled = True
            num_yfinale.Enabled = True
            num_valorefin.Enabled = True
            If gp_inserx(ind) = 0 Then
                rb_datastierax.Checked = True
                gb_ordinate.Enabled = True
                num_xiniziale.Enabled = True
            ElseIf gp_inserx(ind) = 1 Then
                rb_mouse.Checked = True
                gb_ordinate.Enabled = False
                num_xiniziale.Enabled = False
                ' For a distributed load picked with the mouse, both x boxes are disabled. The y
                ' boxes follow insery alone.
                num_xfinale.Enabled = False
            End If
            If gp_insery(ind) = 0 Then
                rb_datastieray.Checked = True
                num_yiniziale.Enabled = True
            ElseIf gp_insery(ind) = 1 Then
                rb_automatico.Checked = True
                num_yiniziale.Enabled = False
                num_yfinale.Enabled = False
                ' Both ends are recomputed. For example, a load spanning x 1 to 3 m gets y values
                ' from TrovaySuperiore(1) and TrovaySuperiore(3).
                gp_yinizi(NomeCar.SelectedIndex) = TrovaySuperiore(gp_xinizi(NomeCar.SelectedIndex))
                gp_yfinal(NomeCar.SelectedIndex) = TrovaySuperiore(gp_xfinal(NomeCar.SelectedIndex))
                num_yiniziale.NumValore = UMis.ConvertiLunghezza(gp_yinizi(NomeCar.SelectedIndex), UnitaLunghezza.Metro, UnitaLunghezza.cm)
                num_yfinale.NumValore = UMis.ConvertiLunghezza(gp_yfinal(NomeCar.SelectedIndex), UnitaLunghezza.Metro, UnitaLunghezza.cm)
            End If
        End If

        If gp_durcar(ind) = DurataCarico.permanente Then
            rb_permanente.Checked = True
        ElseIf gp_durcar(ind) = DurataCarico.variabile Then
            rb_variabile.Checked = True
        End If

        ' Checking a direction button here runs its CheckedChanged handler, which does not test
        ' b_eventoff. That handler stores the same direction again and may switch the coordinate
        ' boxes on or off, overriding the states set above. rb_normale shows its warning only when
        ' b_eventoff is False, so a repaint stays silent.
        Select Case gp_dircar(ind)
            Case DirezCarico.inclinato
                rb_inclinato.Checked = True
                num_inclcarico.Enabled = True
                lab_inclcarico.Enabled = True
            Case DirezCarico.normale
                rb_normale.Checked = True
                num_inclcarico.Enabled = False
                lab_inclcarico.Enabled = False
            Case DirezCarico.orizzontale
                rb_orizzontale.Checked = True
                num_inclcarico.Enabled = False
                lab_inclcarico.Enabled = False
            Case DirezCarico.verticale
                rb_verticale.Checked = True
                num_inclcarico.Enabled = False
                lab_inclcarico.Enabled = False
        End Select

        num_inclcarico.NumValore = gp_inccar(ind)
        Err_prov.SetError(num_inclcarico, "")

        ' The cb_attiva handler does not test b_eventoff, so setting the box here also writes
        ' gp_caratt back with the value it was just read from.
        If gp_caratt(ind) = True Then
            cb_attiva.Checked = True
        Else
            cb_attiva.Checked = False
        End If

        ' Cleared last, so that edits the user makes afterwards are processed again.
        b_eventoff = False

    End Sub

    ''' <summary>
    ''' The snapshot is taken before anything else, so Annulla can restore the state the form opened
    ''' with. Selecting index 0 needs at least one load to exist; bt_elimina never lets the count
    ''' drop below 1.
    ''' </summary>
    Private Sub Carichi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        backup_crea()

        b_eventoff = True
        ' All numeric boxes start without rounding and on unit index 1. Both value boxes start as
        ' Pressione, and AggiornaControlli switches them to Forza when the shown load is a point
        ' load.
        num_xiniziale.NumGrandezza = UMisGrandezza.Lunghezza
        num_xiniziale.NumOpzioni.Arrotondamento = OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xiniziale.NumIndiceUnita = 1
        num_xfinale.NumGrandezza = UMisGrandezza.Lunghezza
        num_xfinale.NumOpzioni.Arrotondamento = OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xfinale.NumIndiceUnita = 1
        num_yiniziale.NumGrandezza = UMisGrandezza.Lunghezza
        num_yiniziale.NumOpzioni.Arrotondamento = OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yiniziale.NumIndiceUnita = 1
        num_yfinale.NumGrandezza = UMisGrandezza.Lunghezza
        num_yfinale.NumOpzioni.Arrotondamento = OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yfinale.NumIndiceUnita = 1
        num_valorefin.NumGrandezza = UMisGrandezza.Pressione
        num_valorefin.NumOpzioni.Arrotondamento = OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_valorefin.NumIndiceUnita = 1
        num_valoreiniz.NumGrandezza = UMisGrandezza.Pressione
        num_valoreiniz.NumOpzioni.Arrotondamento = OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_valoreiniz.NumIndiceUnita = 1
        num_inclcarico.NumGrandezza = UMisGrandezza.AngoloPiano
        num_inclcarico.NumOpzioni.Arrotondamento = OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_inclcarico.NumIndiceUnita = 1

        ' Labels are built as number from 1, a dash, then the name, so load index 0 named A shows
        ' as "1 - A". BeginUpdate and EndUpdate keep the list from repainting while it is rebuilt.
        NomeCar.BeginUpdate()
        NomeCar.Items.Clear()
        Dim i As Integer
        For i = 0 To gp_numcar - 1
            NomeCar.Items.Add(i + 1 & " - " & gp_nomcar(i))
        Next
        ' This selection raises SelectedIndexChanged, which the flag suppresses. The controls are
        ' then filled by the explicit AggiornaControlli(0) after the flag is cleared.
        NomeCar.SelectedIndex = 0
        NomeCar.EndUpdate()

        b_eventoff = False

        AggiornaControlli(0)

    End Sub

    ''' <summary>
    ''' Repaints for the newly chosen load unless the change was made by the form itself under
    ''' b_eventoff.
    ''' </summary>
    Private Sub NomeCar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NomeCar.SelectedIndexChanged

        If b_eventoff = True Then Exit Sub
        AggiornaControlli(NomeCar.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Adds a load at index gp_numcar. The cap of 50 keeps the new index within the 51-slot arrays.
    ''' Afterwards the list is rebuilt from gp_numcar and its last entry is selected, so the new
    ''' load is shown at once.
    ''' </summary>
    Private Sub bt_aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggiungi.Click
        If gp_numcar >= 50 Then
            MessageBox.Show("Raggiunto il limite massimo di carichi", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        AggiungiTipoCarico(gp_numcar)

        b_eventoff = True

        NomeCar.BeginUpdate()
        NomeCar.Items.Clear()
        Dim i As Integer
        For i = 0 To gp_numcar - 1
            NomeCar.Items.Add(i + 1 & " - " & gp_nomcar(i))
        Next
        NomeCar.SelectedIndex = gp_numcar - 1
        NomeCar.EndUpdate()

        b_eventoff = False

        AggiornaControlli(NomeCar.SelectedIndex)

    End Sub

    ''' <summary>
    ''' At least one load must remain. The selection is kept on the same position after the list is
    ''' rebuilt: with 3 loads, deleting index 2 leaves 2 loads, so selezione becomes 1, the new last
    ''' entry. Deleting index 1 keeps selezione at 1, which now shows the load that followed.
    ''' </summary>
    Private Sub bt_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elimina.Click
        If gp_numcar <= 1 Then
            MessageBox.Show("Raggiunto il numero minimo di carichi", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim i As Integer
        Dim selezione As Integer = NomeCar.SelectedIndex
        EliminaTipoCarico(selezione)
        If selezione >= gp_numcar Then
            selezione -= 1
        End If

        b_eventoff = True

        NomeCar.BeginUpdate()
        NomeCar.Items.Clear()
        For i = 0 To gp_numcar - 1
            NomeCar.Items.Add(i + 1 & " - " & gp_nomcar(i))
        Next
        NomeCar.SelectedIndex = selezione
        NomeCar.EndUpdate()

        b_eventoff = False

        AggiornaControlli(NomeCar.SelectedIndex)

    End Sub

    ''' <summary>
    ''' An empty name is marked with an error and not stored. Any other text is stored, and the list
    ''' label is replaced in place: index 2 renamed Neve becomes "3 - Neve".
    ''' </summary>
    Private Sub txt_nomecar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_nomecar.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_nomecar, "")
        Dim nome As String = txt_nomecar.Text
        If nome.Length < 1 Then
            Err_prov.SetError(txt_nomecar, "Testo corto!")
            Exit Sub
        End If
        gp_nomcar(NomeCar.SelectedIndex) = nome
        NomeCar.Items(NomeCar.SelectedIndex) = NomeCar.SelectedIndex + 1 & " - " & gp_nomcar(NomeCar.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Repaints from the arrays when focus leaves the box. An empty name, which was never stored,
    ''' is replaced by the last stored name, and its error mark is cleared.
    ''' </summary>
    Private Sub txt_nomecar_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nomecar.Leave
        AggiornaControlli(NomeCar.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The chosen colour is stored and shown at once. Cancelling the dialog leaves both unchanged.
    ''' </summary>
    Private Sub btn_ncol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ncol.Click

        If dlg_colore.ShowDialog() = DialogResult.OK Then
            gp_colcar(NomeCar.SelectedIndex) = dlg_colore.Color
            pan_colore.BackColor = gp_colcar(NomeCar.SelectedIndex)
        End If
    End Sub

    Private Sub cb_attiva_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_attiva.CheckedChanged

        If cb_attiva.Checked = True Then
            gp_caratt(NomeCar.SelectedIndex) = True
        Else
            gp_caratt(NomeCar.SelectedIndex) = False
        End If

    End Sub

    ''' <summary>
    ''' AggiornaControlli runs before gp_qfinal is aligned, so the stored end value becomes equal to
    ''' the single value only after the repaint.
    ''' </summary>
    Private Sub rb_concentrato_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_concentrato.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_concentrato.Checked Then
            gp_tipcar(NomeCar.SelectedIndex) = 0
            AggiornaControlli(NomeCar.SelectedIndex)
            gp_qfinal(NomeCar.SelectedIndex) = gp_qinizi(NomeCar.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' The end coordinates and end value stored earlier for this load reappear, because switching
    ''' kinds never clears them.
    ''' </summary>
    Private Sub rb_distribuito_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_distribuito.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_distribuito.Checked Then
            gp_tipcar(NomeCar.SelectedIndex) = 1
            AggiornaControlli(NomeCar.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Every new value is accepted with no range check. The conversion is identity, so the typed
    ''' number is stored in kN or kPa depending on the kind. A kind other than 0 or 1 stores
    ''' nothing.
    ''' </summary>
    Private Sub num_valoreiniz_ISNumTextChanging1(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_valoreiniz.ISNumTextChanging
        e.ConsentiModifica = True
        ' The value is stored in the unit of the current type: kN for a point load, kPa for a
        ' distributed one.
        If gp_tipcar(NomeCar.SelectedIndex) = 0 Then
            gp_qinizi(NomeCar.SelectedIndex) = UMis.ConvertiForza(e.ValoreNuovo, UMis.UnitaForza.kN, UMis.UnitaForza.kN)
        ElseIf gp_tipcar(NomeCar.SelectedIndex) = 1 Then
            gp_qinizi(NomeCar.SelectedIndex) = UMis.ConvertiPressione(e.ValoreNuovo, UMis.UnitaPressione.kPa, UMis.UnitaPressione.kPa)
        End If
        AggiornaControlli(NomeCar.SelectedIndex)
    End Sub

    ''' <summary>
    ''' For a point load this box is disabled by AggiornaControlli, so in practice edits come from
    ''' distributed loads.
    ''' </summary>
    Private Sub num_valorefin_ISNumTextChanging1(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_valorefin.ISNumTextChanging
        e.ConsentiModifica = True
        If gp_tipcar(NomeCar.SelectedIndex) = 0 Then
            gp_qfinal(NomeCar.SelectedIndex) = UMis.ConvertiForza(e.ValoreNuovo, UMis.UnitaForza.kN, UMis.UnitaForza.kN)
        ElseIf gp_tipcar(NomeCar.SelectedIndex) = 1 Then
            gp_qfinal(NomeCar.SelectedIndex) = UMis.ConvertiPressione(e.ValoreNuovo, UMis.UnitaPressione.kPa, UMis.UnitaPressione.kPa)
        End If
        AggiornaControlli(NomeCar.SelectedIndex)
    End Sub

    Private Sub rb_permanente_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_permanente.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_permanente.Checked Then
            gp_durcar(NomeCar.SelectedIndex) = DurataCarico.permanente
            AggiornaControlli(NomeCar.SelectedIndex)
        End If
    End Sub

    Private Sub rb_variabile_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_variabile.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_variabile.Checked Then
            gp_durcar(NomeCar.SelectedIndex) = DurataCarico.variabile
            AggiornaControlli(NomeCar.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Switching to mouse entry for x stores 1 and repaints, which disables the x inputs. This
    ''' handler does not test b_eventoff.
    ''' </summary>
    Private Sub rb_mouse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_mouse.CheckedChanged
        If rb_mouse.Checked Then
            gp_inserx(NomeCar.SelectedIndex) = 1
            AggiornaControlli(NomeCar.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Returning to typed x with a normale direction and typed y shows a warning and stops before
    ''' repainting. By then gp_inserx has already been set to 0 and gb_ordinate re-enabled.
    ''' </summary>
    Private Sub rb_datastierax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_datastierax.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_datastierax.Checked Then
            gp_inserx(NomeCar.SelectedIndex) = 0
            gb_ordinate.Enabled = True
            If gp_dircar(NomeCar.SelectedIndex) = DirezCarico.normale And gp_insery(NomeCar.SelectedIndex) = 0 Then
                MessageBox.Show("Direzione del carico non disponibile nella modalità di inserimento di x e di y da tastiera.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            AggiornaControlli(NomeCar.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' The typed value is in cm, while the limits from CalcolaLimiti and the stored ends are in
    ''' metres, hence the ×100. For example, with xMin 0, xMax 10 and an end at 4 m, typing 350 is
    ''' accepted and stored as 3.5, while 400 is refused as not below the end. A refused value
    ''' leaves ConsentiModifica unset and gets an error mark.
    ''' </summary>
    Private Sub num_xiniziale_ISNumTextChanging1(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_xiniziale.ISNumTextChanging
        Dim xMax As Double
        Dim yMax As Double
        Dim xMin As Double
        Dim yMin As Double
        CalcolaLimiti(xMin, yMin, xMax, yMax)

        Err_prov.SetError(num_xiniziale, "")
        If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
            If e.ValoreNuovo >= xMin * 100 And e.ValoreNuovo < gp_xfinal(NomeCar.SelectedIndex) * 100 And e.ValoreNuovo <= xMax * 100 Then
                e.ConsentiModifica = True
                gp_xinizi(NomeCar.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.Metro)
                AggiornaControlli(NomeCar.SelectedIndex)
            ElseIf e.ValoreNuovo >= gp_xfinal(NomeCar.SelectedIndex) * 100 Then
                Err_prov.SetError(num_xiniziale, "Valore maggiore o uguale a quello finale")
            Else
                Err_prov.SetError(num_xiniziale, "Valore al di fuori dei limiti stabiliti")
            End If
        Else
            If e.ValoreNuovo >= xMin * 100 And e.ValoreNuovo <= xMax * 100 Then
                e.ConsentiModifica = True
                gp_xinizi(NomeCar.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.Metro)
                AggiornaControlli(NomeCar.SelectedIndex)
            Else
                Err_prov.SetError(num_xiniziale, "Valore al di fuori dei limiti stabiliti")
            End If
        End If

        ' With typed x and automatic y, the y values are recomputed from the stored x even when
        ' the new x was refused, so they stay consistent with whatever x is kept.
        If gp_inserx(NomeCar.SelectedIndex) = 0 And gp_insery(NomeCar.SelectedIndex) = 1 Then
            gp_yinizi(NomeCar.SelectedIndex) = TrovaySuperiore(gp_xinizi(NomeCar.SelectedIndex))
            num_yiniziale.NumValore = UMis.ConvertiLunghezza(gp_yinizi(NomeCar.SelectedIndex), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
            If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
                gp_yfinal(NomeCar.SelectedIndex) = TrovaySuperiore(gp_xfinal(NomeCar.SelectedIndex))
                num_yfinale.NumValore = UMis.ConvertiLunghezza(gp_yfinal(NomeCar.SelectedIndex), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
            End If
        End If

        ' Re-disables the end boxes for a point load after any repaint above, because such a load
        ' has only one position.
        If gp_tipcar(NomeCar.SelectedIndex) = 0 Then
            num_xfinale.Enabled = False
            num_yfinale.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the start x check: the end must lie within the limits and strictly after the start.
    ''' With a start at 1 m, typing 100 cm is refused. The automatic y refresh runs only for
    ''' distributed loads.
    ''' </summary>
    Private Sub num_xfinale_ISNumTextChanging1(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_xfinale.ISNumTextChanging
        Dim xMax As Double
        Dim yMax As Double
        Dim xMin As Double
        Dim yMin As Double
        CalcolaLimiti(xMin, yMin, xMax, yMax)

        Err_prov.SetError(num_xfinale, "")
        If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
            If e.ValoreNuovo >= xMin * 100 And e.ValoreNuovo > gp_xinizi(NomeCar.SelectedIndex) * 100 And e.ValoreNuovo <= xMax * 100 Then
                e.ConsentiModifica = True
                gp_xfinal(NomeCar.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.Metro)
                AggiornaControlli(NomeCar.SelectedIndex)
            ElseIf e.ValoreNuovo <= gp_xinizi(NomeCar.SelectedIndex) * 100 Then
                Err_prov.SetError(num_xfinale, "Valore minore o uguale a quello iniziale")
            Else
                Err_prov.SetError(num_xfinale, "Valore al di fuori dei limiti stabiliti")
            End If

            If gp_inserx(NomeCar.SelectedIndex) = 0 And gp_insery(NomeCar.SelectedIndex) = 1 Then
                gp_yinizi(NomeCar.SelectedIndex) = TrovaySuperiore(gp_xinizi(NomeCar.SelectedIndex))
                gp_yfinal(NomeCar.SelectedIndex) = TrovaySuperiore(gp_xfinal(NomeCar.SelectedIndex))
                num_yiniziale.NumValore = UMis.ConvertiLunghezza(gp_yinizi(NomeCar.SelectedIndex), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
                num_yfinale.NumValore = UMis.ConvertiLunghezza(gp_yfinal(NomeCar.SelectedIndex), UMis.UnitaLunghezza.Metro, UMis.UnitaLunghezza.cm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as rb_datastierax: typed x and y together are refused for a normale direction.
    ''' gp_insery has already been set to 0 when the warning appears.
    ''' </summary>
    Private Sub rb_datastieray_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_datastieray.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_datastieray.Checked Then
            gp_insery(NomeCar.SelectedIndex) = 0
            If gp_dircar(NomeCar.SelectedIndex) = DirezCarico.normale And gp_inserx(NomeCar.SelectedIndex) = 0 Then
                MessageBox.Show("Direzione del carico non disponibile nella modalità di inserimento di x e di y da tastiera.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            AggiornaControlli(NomeCar.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Automatic y stores 1 and repaints, and that repaint recomputes y from x through
    ''' TrovaySuperiore. This handler does not test b_eventoff.
    ''' </summary>
    Private Sub rb_automatico_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_automatico.CheckedChanged
        If rb_automatico.Checked Then
            gp_insery(NomeCar.SelectedIndex) = 1
            AggiornaControlli(NomeCar.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Both branches apply the same check: the value must lie within yMin to yMax, compared in cm.
    ''' Unlike x, the two y ends are not ordered against each other.
    ''' </summary>
    Private Sub num_yiniziale_ISNumTextChanging(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_yiniziale.ISNumTextChanging
        Dim xMax As Double
        Dim yMax As Double
        Dim xMin As Double
        Dim yMin As Double
        CalcolaLimiti(xMin, yMin, xMax, yMax)

        Err_prov.SetError(num_yiniziale, "")
        If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
            If e.ValoreNuovo >= yMin * 100 And e.ValoreNuovo <= yMax * 100 Then
                e.ConsentiModifica = True
                gp_yinizi(NomeCar.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.Metro)
                AggiornaControlli(NomeCar.SelectedIndex)
            Else
                Err_prov.SetError(num_yiniziale, "Valore al di fuori dei limiti stabiliti")
            End If
        Else
            If e.ValoreNuovo >= yMin * 100 And e.ValoreNuovo <= yMax * 100 Then
                e.ConsentiModifica = True
                gp_yinizi(NomeCar.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.Metro)
                AggiornaControlli(NomeCar.SelectedIndex)
            Else
                Err_prov.SetError(num_yiniziale, "Valore al di fuori dei limiti stabiliti")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only distributed loads accept an end y. For a point load the new text is never allowed,
    ''' because ConsentiModifica is not set.
    ''' </summary>
    Private Sub num_yfinale_ISNumTextChanging(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_yfinale.ISNumTextChanging
        Dim xMax As Double
        Dim yMax As Double
        Dim xMin As Double
        Dim yMin As Double
        CalcolaLimiti(xMin, yMin, xMax, yMax)

        Err_prov.SetError(num_yfinale, "")
        If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
            If e.ValoreNuovo >= yMin * 100 And e.ValoreNuovo <= yMax * 100 Then
                e.ConsentiModifica = True
                gp_yfinal(NomeCar.SelectedIndex) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.Metro)
                AggiornaControlli(NomeCar.SelectedIndex)
            Else
                Err_prov.SetError(num_yfinale, "Valore al di fuori dei limiti stabiliti")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A normale direction cannot be used with both coordinates typed. Instead of changing the
    ''' entry modes, the four coordinate boxes are disabled. The warning appears only when the user
    ''' clicks, not during a repaint.
    ''' </summary>
    Private Sub rb_normale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_normale.CheckedChanged
        If rb_normale.Checked Then
            gp_dircar(NomeCar.SelectedIndex) = DirezCarico.normale
            num_inclcarico.Enabled = False
            lab_inclcarico.Enabled = False

            ' These checks read the load shown in NomeCar.
            If gp_inserx(NomeCar.SelectedIndex) = 0 And gp_insery(NomeCar.SelectedIndex) = 0 Then
                If Not b_eventoff Then MessageBox.Show("Direzione del carico non disponibile nella modalità di inserimento di x e di y da tastiera.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.num_xiniziale.Enabled = False
                Me.num_yiniziale.Enabled = False
                Me.num_xfinale.Enabled = False
                Me.num_yfinale.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' With both coordinates typed, the start boxes are re-enabled, and the end boxes too for a
    ''' distributed load. With mouse x, all four are disabled. Typed x with automatic y leaves them
    ''' as they were.
    ''' </summary>
    Private Sub rb_orizzontale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_orizzontale.CheckedChanged
        If rb_orizzontale.Checked Then
            gp_dircar(NomeCar.SelectedIndex) = DirezCarico.orizzontale
            num_inclcarico.Enabled = False
            lab_inclcarico.Enabled = False

            If gp_inserx(NomeCar.SelectedIndex) = 0 And gp_insery(NomeCar.SelectedIndex) = 0 Then
                Me.num_xiniziale.Enabled = True
                Me.num_yiniziale.Enabled = True
                If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
                    Me.num_xfinale.Enabled = True
                    Me.num_yfinale.Enabled = True
                End If
            ElseIf gp_inserx(NomeCar.SelectedIndex) = 1 Then
                Me.num_xiniziale.Enabled = False
                Me.num_yiniziale.Enabled = False
                Me.num_xfinale.Enabled = False
                Me.num_yfinale.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same enabling rules as rb_orizzontale, for the vertical direction.
    ''' </summary>
    Private Sub rb_verticale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_verticale.CheckedChanged
        If rb_verticale.Checked Then
            gp_dircar(NomeCar.SelectedIndex) = DirezCarico.verticale
            num_inclcarico.Enabled = False
            lab_inclcarico.Enabled = False

            If gp_inserx(NomeCar.SelectedIndex) = 0 And gp_insery(NomeCar.SelectedIndex) = 0 Then
                Me.num_xiniziale.Enabled = True
                Me.num_yiniziale.Enabled = True
                If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
                    Me.num_xfinale.Enabled = True
                    Me.num_yfinale.Enabled = True
                End If
            ElseIf gp_inserx(NomeCar.SelectedIndex) = 1 Then
                Me.num_xiniziale.Enabled = False
                Me.num_yiniziale.Enabled = False
                Me.num_xfinale.Enabled = False
                Me.num_yfinale.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables the angle input, which only this direction uses. The coordinate boxes are re-enabled
    ''' for typed x and y, and left alone in the other modes.
    ''' </summary>
    Private Sub rb_inclinato_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_inclinato.CheckedChanged
        If rb_inclinato.Checked Then
            gp_dircar(NomeCar.SelectedIndex) = DirezCarico.inclinato
            num_inclcarico.Enabled = True
            lab_inclcarico.Enabled = True
            If gp_inserx(NomeCar.SelectedIndex) = 0 And gp_insery(NomeCar.SelectedIndex) = 0 Then
                Me.num_xiniziale.Enabled = True
                Me.num_yiniziale.Enabled = True
                If gp_tipcar(NomeCar.SelectedIndex) = 1 Then
                    Me.num_xfinale.Enabled = True
                    Me.num_yfinale.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The angle must be strictly between 0 and 180, so both 0 and 180 are refused. It is stored as
    ''' the typed number, with no unit conversion.
    ''' </summary>
    Private Sub num_inclcarico_ISNumTextChanging(ByVal sender As Object, ByVal e As CtrNumero.ISNumTextChangingEventArgs) Handles num_inclcarico.ISNumTextChanging
        Err_prov.SetError(num_inclcarico, "")
        If e.ValoreNuovo > 0 And e.ValoreNuovo < 180 Then
            e.ConsentiModifica = True
            gp_inccar(NomeCar.SelectedIndex) = e.ValoreNuovo
            AggiornaControlli(NomeCar.SelectedIndex)
        Else
            Err_prov.SetError(num_inclcarico, "Valore non corretto")

        End If
    End Sub

    ''' <summary>
    ''' Inactive loads cannot be placed. An active one is checked against the normale rule, then
    ''' drawn at once from typed coordinates, or, with mouse x, the form closes with
    ''' DialogResult.Retry and the caller that showed it decides what follows.
    ''' </summary>
    Private Sub Assegna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Assegna.Click

        If gp_caratt(NomeCar.SelectedIndex) = False Then
            MessageBox.Show("Non è stato attivato " & gp_nomcar(NomeCar.SelectedIndex) & ".", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' gp_carsel is read by DefinsciDaTastiera.
        gp_carsel = NomeCar.SelectedIndex
        If gp_inserx(gp_carsel) = 0 And gp_insery(gp_carsel) = 0 And gp_dircar(gp_carsel) = DirezCarico.normale Then
            MessageBox.Show("Direzione del carico non disponibile nella modalità di inserimento di x e di y da tastiera.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If gp_inserx(gp_carsel) = 0 Then
            DefinsciDaTastiera()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Retry
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes with OK and leaves every edit already written into the gp_* arrays.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the snapshot back before closing. DialogResult is not set here.
    ''' </summary>
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        backup_ripristina()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws load gp_carsel from its stored coordinates. In automatic y mode the y values are
    ''' refreshed from x first. Drawing is suspended while segments are added, then resumed before
    ''' CadDisegnaTutto so the final redraw is not held back. A point load is drawn as one segment
    ''' from its position to itself, on whatever layer is active; only distributed loads switch to
    ''' and empty the Temporaneo layer.
    ''' </summary>
    Private Sub DefinsciDaTastiera()
        Dim x As Integer
        If gp_insery(gp_carsel) = 1 Then
            gp_yinizi(gp_carsel) = TrovaySuperiore(gp_xinizi(gp_carsel))
            If gp_tipcar(gp_carsel) = 1 Then
                gp_yfinal(gp_carsel) = TrovaySuperiore(gp_xfinal(gp_carsel))
            End If
        End If
        Dim pointIniziale As New G2dPunto(gp_xinizi(gp_carsel), gp_yinizi(gp_carsel))
        Me.m_prc.m_minicad.CadSospendiDisegno = True
        If gp_tipcar(gp_carsel) = 1 Then
            Dim pointFinale As New G2dPunto(gp_xfinal(gp_carsel), gp_yfinal(gp_carsel))
            Dim pointIntermedi As G2dInsPunti
            ' TrovaPuntiSuperiori returns the points lying between the two ends. The load is split
            ' into segments through them, numbered by the last argument. With two intermediate
            ' points P0 and P1, the segments are start to P0 (0), P0 to P1 (1), and P1 to end (2).
            pointIntermedi = TrovaPuntiSuperiori(pointIniziale.x, pointIniziale.y, pointFinale.x, pointFinale.y)
            m_prc.m_minicad.CadLivelli.Attiva("Temporaneo")
            m_prc.m_minicad.CadSvuotaLivelloAttivo()
            If pointIntermedi.Numero > 0 Then
                DisegnaCarico(Me.m_prc.m_minicad, gp_carsel, pointIniziale, pointIntermedi.Punto(0), 0)
                For x = 0 To pointIntermedi.Numero - 2
                    DisegnaCarico(Me.m_prc.m_minicad, gp_carsel, pointIntermedi.Punto(x), pointIntermedi.Punto(x + 1), x + 1)
                Next x
                ' The closing segment is skipped when the last intermediate point already
                ' coincides exactly with the end, so no zero-length piece is drawn.
                If pointIntermedi.Punto(pointIntermedi.Numero - 1).x <> pointFinale.x Or _
                        pointIntermedi.Punto(pointIntermedi.Numero - 1).y <> pointFinale.y Then
                    DisegnaCarico(Me.m_prc.m_minicad, gp_carsel, pointIntermedi.Punto(pointIntermedi.Numero - 1), pointFinale, pointIntermedi.Numero)
                End If
            Else
                ' With no intermediate points, the load is drawn as a single segment from start to
                ' end.
                DisegnaCarico(Me.m_prc.m_minicad, gp_carsel, pointIniziale, pointFinale, 0)
            End If
        Else
            DisegnaCarico(Me.m_prc.m_minicad, gp_carsel, pointIniziale, pointIniziale, 0)
        End If
        Me.m_prc.m_minicad.CadSospendiDisegno = False
        Me.m_prc.CadDisegnaTutto(False)

    End Sub
End Class
