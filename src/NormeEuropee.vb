''' <summary>
''' Dialog that lets the user pick a design approach and combination and edit its partial
''' coefficients, working directly on shared gp_ globals. Coefficients live in four-slot arrays, one
''' slot per case (approach 1 combination 1, approach 1 combination 2, approach 2, approach 3), and
''' TrovaIndApproccio maps the current gp_appro and gp_combi to that slot. On load the globals are
''' copied into the bk_ fields. Text boxes then write accepted edits straight into the current slot,
''' Leave reformats them, and radio changes regenerate defaults for unconfirmed slots. Conferma
''' marks the slot confirmed and copies it into the gp_gamma/gp_gam globals, while Annulla or any
''' close without an OK result restores the backup.
''' </summary>
Public Class NormeEuropee
    ''' <summary>
    ''' When True, the TextChanged handlers return at once, so assigning formatted text does not
    ''' write back into the globals. Load sets it while filling controls. The radio and combo
    ''' handlers do not test it.
    ''' </summary>
    Dim b_eventoff As Boolean

    'variabili di Backup (x annullamento modifiche)
    Dim bk_appro As ApprocciEC7
    Dim bk_combi As Integer
    ''' <summary>
    ''' Each backup array has indices 0 to 3, mirroring the four coefficient slots of the matching
    ''' gp_ array.
    ''' </summary>
    Dim bk_c(3) As Double   'coesione
    Dim bk_fi(3) As Double  'angolo di resistenza al taglio
    Dim bk_g(3) As Double   'peso dell'unità di volume
    Dim bk_per(3) As Double     'azioni permanenti
    Dim bk_var(3) As Double     'azioni variabili
    ''' <summary>
    ''' Restored on cancel as well, so a slot stays confirmed only if the dialog ends through
    ''' Conferma.
    ''' </summary>
    Dim bk_confap(3) As Boolean 'conferma dell'approccio
    Dim bk_a(3) As Double   'ancoraggi
    Dim bk_zonsis As Zone   'zona sismica
    Dim bk_classe As Classi 'classe sismica
    Dim bk_coefst As Double
    Dim bk_cappav As Integer    '0 carico in alto, 1 carico in basso

    Private Sub NormeEuropee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The backup is taken first, before any handler triggered below can change a global, so
        ' cancelling returns to the state the dialog opened with.
        backup_crea()

        b_eventoff = True

        'realizza gruppi
        Select Case gp_appro
            ' Checking a radio here raises its CheckedChanged handler if the state actually
            ' changes. Those handlers ignore b_eventoff, so they may call GeneraCoefficienti for
            ' an unconfirmed slot. The text box updates they trigger are not parsed back because
            ' b_eventoff is True.
            Case ApprocciEC7.approccio1
                rb_approc1.Checked = True
                rb_combinaz1.Enabled = True
                rb_combinaz2.Enabled = True

                If gp_combi = 1 Then
                    rb_combinaz1.Checked = True
                    txt_approcci.Text = "APPROC. 1 - COMBIN. 1" & vbCrLf & vbCrLf & _
                                        "Coefficienti parziali applicati sulle azioni sfavorevoli, unitari sulle azioni favorevoli e coefficienti unitari applicati alle caratteristiche di resistenza del terreno."
                ElseIf gp_combi = 2 Then
                    rb_combinaz2.Checked = True
                    txt_approcci.Text = "APPROC. 1 - COMBIN. 2" & vbCrLf & vbCrLf & _
                    "Coefficienti unitari applicati sulle azioni e coefficienti parziali applicati alle caratteristiche di resistenza del terreno."
                End If

            Case ApprocciEC7.approccio2
                rb_approc2.Checked = True
                rb_combinaz1.Enabled = False
                rb_combinaz2.Enabled = False
                txt_approcci.Text = "APPROCCIO 2" & vbCrLf & vbCrLf & _
                "Coefficienti parziali applicati sulle azioni sfavorevoli, unitari sulle azioni favorevoli e coefficienti unitari applicati alle caratteristiche di resistenza del terreno."
            Case ApprocciEC7.approccio3
                rb_approc3.Checked = True
                rb_combinaz1.Enabled = False
                rb_combinaz2.Enabled = False
                txt_approcci.Text = "APPROCCIO 3 " & vbCrLf & vbCrLf & _
                "Coefficienti unitari applicati sulle azioni e coefficienti parziali applicati alle caratteristiche di resistenza del terreno."
        End Select

        ' Fills the boxes after the radios are set, so the numbers shown match whichever slot the
        ' handlers above left current.
        Dim ind As Integer = TrovaIndApproccio()
        AggiornaCoefficienti(ind)

        cb_zona.BeginUpdate()
        cb_zona.Items.Add("Zona 1")
        cb_zona.Items.Add("Zona 2")
        cb_zona.Items.Add("Zona 3")
        cb_zona.Items.Add("Zona 4")
        ' Item order fixes the stored value: index 0 is Zona 1. gp_zonsis must lie in 0 to 3, or
        ' setting SelectedIndex throws ArgumentOutOfRangeException.
        cb_zona.SelectedIndex = gp_zonsis
        cb_zona.EndUpdate()

        cb_classe.BeginUpdate()
        cb_classe.Items.Add("Classe A")
        cb_classe.Items.Add("Classe B")
        cb_classe.Items.Add("Classe C")
        cb_classe.Items.Add("Classe D")
        cb_classe.Items.Add("Classe E")
        ' Same rule as the zone list, with a range of 0 to 4.
        cb_classe.SelectedIndex = gp_classe
        cb_classe.EndUpdate()

        'seleziona la proprietà KVppag selezionata
        If gp_cappav = 0 Then
            ' A gp_cappav other than 0 or 1 leaves both radios as the designer set them.
            rb_alto.Checked = True
        ElseIf gp_cappav = 1 Then
            rb_basso.Checked = True
        End If

        ' From here on, text box edits are written into the globals.
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' Copies every global the dialog may change into the bk_ fields. The arrays are copied element
    ''' by element, so later edits to the gp_ arrays leave the backup untouched.
    ''' </summary>
    Private Sub backup_crea()
        Dim ii As Integer

        bk_appro = gp_appro
        bk_combi = gp_combi

        For ii = 0 To 3
            bk_c(ii) = gp_c(ii)
            bk_fi(ii) = gp_fi(ii)
            bk_g(ii) = gp_g(ii)
            bk_per(ii) = gp_per(ii)
            bk_var(ii) = gp_var(ii)
            bk_a(ii) = gp_a(ii)
            bk_confap(ii) = gp_confap(ii)
        Next

        bk_zonsis = gp_zonsis
        bk_classe = gp_classe
        bk_coefst = gp_coefst
        bk_cappav = gp_cappav
    End Sub

    ''' <summary>
    ''' Inverse of backup_crea. On cancel it may run twice (Annulla, then FormClosing), with the
    ''' same result each time.
    ''' </summary>
    Private Sub backup_ripristina()
        Dim ii As Integer

        gp_appro = bk_appro
        gp_combi = bk_combi
        For ii = 0 To 3
            gp_c(ii) = bk_c(ii)
            gp_fi(ii) = bk_fi(ii)
            gp_g(ii) = bk_g(ii)
            gp_per(ii) = bk_per(ii)
            gp_var(ii) = bk_var(ii)
            gp_a(ii) = bk_a(ii)
            gp_confap(ii) = bk_confap(ii)
        Next
        gp_zonsis = bk_zonsis
        gp_classe = bk_classe
        gp_coefst = bk_coefst
        gp_cappav = bk_cappav
    End Sub

    ''' <summary>
    ''' Shows slot ind of each coefficient array with two decimals, plus the single gp_coefst, and
    ''' clears any error icon. Outside Load, b_eventoff is False, so each text change fires that
    ''' box's TextChanged handler. The handler parses the formatted text back into the current slot,
    ''' so a stored 1.234 becomes 1.23. Callers must first make gp_appro and gp_combi point at ind,
    ''' or the re-parsed values land in another slot.
    ''' </summary>
    Private Sub AggiornaCoefficienti(ByVal ind As Integer)

        txt_g.Text = String.Format("{0:N2}", gp_per(ind))
        Err_prov.SetError(txt_g, "")
        txt_q.Text = String.Format("{0:N2}", gp_var(ind))
        Err_prov.SetError(txt_q, "")
        txt_fi.Text = String.Format("{0:N2}", gp_fi(ind))
        Err_prov.SetError(txt_fi, "")
        txt_c.Text = String.Format("{0:N2}", gp_c(ind))
        Err_prov.SetError(txt_c, "")
        txt_gamma.Text = String.Format("{0:N2}", gp_g(ind))
        Err_prov.SetError(txt_gamma, "")
        txt_a.Text = String.Format("{0:N2}", gp_a(ind))
        Err_prov.SetError(txt_a, "")
        txt_st.Text = String.Format("{0:N2}", gp_coefst)
        Err_prov.SetError(txt_st, "")
    End Sub

    ''' <summary>
    ''' The combination radios stay checked while disabled, so returning to approach 1 may not raise
    ''' their CheckedChanged. This handler therefore repeats their work for the current gp_combi. If
    ''' checking one of them does change state, its own handler also runs and repeats the same
    ''' steps.
    ''' </summary>
    Private Sub rb_approc1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_approc1.CheckedChanged
        Dim ind As Integer
        If rb_approc1.Checked Then
            gp_appro = ApprocciEC7.approccio1
            rb_combinaz1.Enabled = True
            rb_combinaz2.Enabled = True
            If gp_combi = 1 Then
                rb_combinaz1.Checked = True
                txt_approcci.Text = "APPROC. 1 - COMBIN. 1" & vbCrLf & vbCrLf & _
                                    "Coefficienti parziali applicati sulle azioni sfavorevoli, unitari sulle azioni favorevoli e coefficienti unitari applicati alle caratteristiche di resistenza del terreno."
                ' Slot 0 gets default factors only while unconfirmed. Once Conferma has run for
                ' it, the user's values survive switching away and back.
                ind = 0

                If Not gp_confap(ind) Then
                    GeneraCoefficienti()
                End If

                AggiornaCoefficienti(ind)
            ElseIf gp_combi = 2 Then
                rb_combinaz2.Checked = True
                txt_approcci.Text = "APPROC. 1 - COMBIN. 2" & vbCrLf & vbCrLf & _
                "Coefficienti unitari applicati sulle azioni e coefficienti parziali applicati alle caratteristiche di resistenza del terreno."
                ind = 1

                If Not gp_confap(ind) Then
                    GeneraCoefficienti()
                End If

                AggiornaCoefficienti(ind)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Users reach this only under approach 1, because the radio is disabled otherwise. gp_combi is
    ''' set first, so GeneraCoefficienti and the re-parse in AggiornaCoefficienti both target slot
    ''' 0.
    ''' </summary>
    Private Sub rb_combinaz1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_combinaz1.CheckedChanged
        Dim ind As Integer
        If rb_combinaz1.Checked Then
            gp_combi = 1
            txt_approcci.Text = "APPROC. 1 - COMBIN. 1" & vbCrLf & vbCrLf & _
                                "Coefficienti parziali applicati sulle azioni sfavorevoli, unitari sulle azioni favorevoli e coefficienti unitari applicati alle caratteristiche di resistenza del terreno."
            ind = 0

            If Not gp_confap(ind) Then
                GeneraCoefficienti()
            End If

            AggiornaCoefficienti(ind)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of rb_combinaz1 for combination 2, targeting slot 1.
    ''' </summary>
    Private Sub rb_combinaz2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_combinaz2.CheckedChanged
        Dim ind As Integer
        If rb_combinaz2.Checked Then
            gp_combi = 2
            txt_approcci.Text = "APPROC. 1 - COMBIN. 2" & vbCrLf & vbCrLf & _
            "Coefficienti unitari applicati sulle azioni e coefficienti parziali applicati alle caratteristiche di resistenza del terreno."
            ind = 1

            If Not gp_confap(ind) Then
                GeneraCoefficienti()
            End If

            AggiornaCoefficienti(ind)
        End If
    End Sub

    ''' <summary>
    ''' gp_combi is left unchanged, so selecting approach 1 later reopens the last chosen
    ''' combination.
    ''' </summary>
    Private Sub rb_approc2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_approc2.CheckedChanged
        Dim ind As Integer
        If rb_approc2.Checked Then
            gp_appro = ApprocciEC7.approccio2
            rb_combinaz1.Enabled = False
            rb_combinaz2.Enabled = False
            txt_approcci.Text = "APPROCCIO 2" & vbCrLf & vbCrLf & _
            "Coefficienti parziali applicati sulle azioni sfavorevoli, unitari sulle azioni favorevoli e coefficienti unitari applicati alle caratteristiche di resistenza del terreno."
            ind = 2

            If Not gp_confap(ind) Then
                GeneraCoefficienti()
            End If

            AggiornaCoefficienti(ind)
        End If
    End Sub

    ''' <summary>
    ''' As for approach 2, but targeting slot 3.
    ''' </summary>
    Private Sub rb_approc3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_approc3.CheckedChanged
        Dim ind As Integer
        If rb_approc3.Checked Then
            gp_appro = ApprocciEC7.approccio3
            rb_combinaz1.Enabled = False
            rb_combinaz2.Enabled = False
            txt_approcci.Text = "APPROCCIO 3" & vbCrLf & vbCrLf & _
            "Coefficienti unitari applicati sulle azioni e coefficienti parziali applicati alle caratteristiche di resistenza del terreno."
            ind = 3

            If Not gp_confap(ind) Then
                GeneraCoefficienti()
            End If

            AggiornaCoefficienti(ind)
        End If
    End Sub

    ''' <summary>
    ''' Writes the default factors into the one slot chosen by gp_appro and gp_combi, overwriting
    ''' any unconfirmed edits there. Slots 0 and 2 get the same set. Slots 1 and 3 share another
    ''' set, except gp_a, which is 1.1 for slot 1 and 1 for slot 3. Under approach 1 with a gp_combi
    ''' other than 1 or 2, nothing is written.
    ''' </summary>
    Private Sub GeneraCoefficienti()

        If gp_appro = ApprocciEC7.approccio1 Then
            If gp_combi = 1 Then
                gp_per(0) = 1.35
                gp_var(0) = 1.5
                gp_c(0) = 1
                gp_fi(0) = 1
                gp_g(0) = 1
                gp_a(0) = 1.1
            ElseIf gp_combi = 2 Then
                gp_per(1) = 1
                gp_var(1) = 1.3
                gp_c(1) = 1.25
                gp_fi(1) = 1.25
                gp_g(1) = 1
                gp_a(1) = 1.1
            End If
        ElseIf gp_appro = ApprocciEC7.approccio2 Then
            gp_per(2) = 1.35
            gp_var(2) = 1.5
            gp_c(2) = 1
            gp_fi(2) = 1
            gp_g(2) = 1
            gp_a(2) = 1.1
        ElseIf gp_appro = ApprocciEC7.approccio3 Then
            gp_per(3) = 1
            gp_var(3) = 1.3
            gp_c(3) = 1.25
            gp_fi(3) = 1.25
            gp_g(3) = 1
            gp_a(3) = 1
        End If
    End Sub

    ''' <summary>
    ''' Maps the current case to its slot: approach 1 gives 0 or 1 by gp_combi, approach 2 gives 2,
    ''' and approach 3 gives 3. When no branch returns, for example approach 1 with gp_combi 0, the
    ''' function yields the Integer default 0, so slot 0 is used.
    ''' </summary>
    Private Function TrovaIndApproccio() As Integer
        If gp_appro = ApprocciEC7.approccio1 Then
            If gp_combi = 1 Then
                Return 0
            ElseIf gp_combi = 2 Then
                Return 1
            End If

        ElseIf gp_appro = ApprocciEC7.approccio2 Then
            Return 2
        ElseIf gp_appro = ApprocciEC7.approccio3 Then
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Pattern shared by the coefficient boxes: the slot is looked up on each change and the error
    ''' is cleared. Text that fails to parse shows the exception message, and a negative value shows
    ''' an error; both leave the global unchanged. Zero and positive values are stored immediately,
    ''' before any Conferma.
    ''' </summary>
    Private Sub txt_g_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_g.TextChanged
        If b_eventoff Then Exit Sub

        Dim ris As Double
        Dim ind As Integer

        ind = TrovaIndApproccio()

        Err_prov.SetError(Me.txt_g, "")
        Try
            ' Double.Parse follows the current culture, the same one used by the N2 formatting in
            ' AggiornaCoefficienti, so displayed text always parses back.
            ris = Double.Parse(txt_g.Text)
        Catch ex As Exception
            Err_prov.SetError(Me.txt_g, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If ris < 0 Then
            Err_prov.SetError(Me.txt_g, "Valore non corretto")
        Else
            gp_per(ind) = ris
        End If
    End Sub

    ''' <summary>
    ''' Rewriting the boxes from the globals on exit discards rejected text. Typing -2 shows an
    ''' error, and leaving the box restores the last accepted value with the error cleared.
    ''' </summary>
    Private Sub txt_g_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_g.Leave
        Dim ind As Integer = TrovaIndApproccio()

        AggiornaCoefficienti(ind)
    End Sub

    ''' <summary>
    ''' Same steps as txt_g_TextChanged, storing into gp_var for the current slot.
    ''' </summary>
    Private Sub txt_q_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_q.TextChanged
        If b_eventoff Then Exit Sub

        Dim ind As Integer
        Dim ris As Double

        ind = TrovaIndApproccio()

        Err_prov.SetError(Me.txt_q, "")
        Try
            ris = Double.Parse(txt_q.Text)
        Catch ex As Exception
            Err_prov.SetError(Me.txt_q, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If ris < 0 Then
            Err_prov.SetError(Me.txt_q, "Valore non corretto")
        Else
            gp_var(ind) = ris
        End If
    End Sub

    ''' <summary>
    ''' Same refresh as txt_g_Leave.
    ''' </summary>
    Private Sub txt_q_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_q.Leave
        Dim ind As Integer = TrovaIndApproccio()
        AggiornaCoefficienti(ind)
    End Sub

    ''' <summary>
    ''' gp_gq is set to 0 here (bt_var sets 1) before the modal Suggerimenti form opens, so the
    ''' value is in place while that form runs. The form opens with its corner at the mouse pointer.
    ''' </summary>
    Private Sub bt_perm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_perm.Click
        gp_gq = 0

        Dim sugg As New Suggerimenti

        sugg.StartPosition = FormStartPosition.Manual
        sugg.Location = MousePosition
        sugg.ShowDialog(Me)
    End Sub

    Private Sub bt_var_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_var.Click
        gp_gq = 1

        Dim sugg As New Suggerimenti

        sugg.StartPosition = FormStartPosition.Manual
        sugg.Location = MousePosition
        sugg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Same steps as txt_g_TextChanged, storing into gp_c.
    ''' </summary>
    Private Sub txt_c_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_c.TextChanged
        If b_eventoff Then Exit Sub

        Dim ind As Integer
        Dim ris As Double

        ind = TrovaIndApproccio()

        Err_prov.SetError(Me.txt_c, "")
        Try
            ris = Double.Parse(txt_c.Text)
        Catch ex As Exception
            Err_prov.SetError(Me.txt_c, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If ris < 0 Then
            Err_prov.SetError(Me.txt_c, "Valore non corretto")
        Else
            gp_c(ind) = ris
        End If
    End Sub

    Private Sub txt_c_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_c.Leave
        Dim ind As Integer = TrovaIndApproccio()
        AggiornaCoefficienti(ind)
    End Sub

    ''' <summary>
    ''' Same steps as txt_g_TextChanged, storing into gp_fi.
    ''' </summary>
    Private Sub txt_fi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_fi.TextChanged
        If b_eventoff Then Exit Sub

        Dim ind As Integer
        Dim ris As Double

        ind = TrovaIndApproccio()

        Err_prov.SetError(Me.txt_fi, "")
        Try
            ris = Double.Parse(txt_fi.Text)
        Catch ex As Exception
            Err_prov.SetError(Me.txt_fi, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If ris < 0 Then
            Err_prov.SetError(Me.txt_fi, "Valore non corretto")
        Else
            gp_fi(ind) = ris
        End If
    End Sub

    Private Sub txt_fi_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_fi.Leave
        Dim ind As Integer = TrovaIndApproccio()
        AggiornaCoefficienti(ind)
    End Sub


    ''' <summary>
    ''' Same steps as txt_g_TextChanged, storing into gp_g.
    ''' </summary>
    Private Sub txt_gamma_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gamma.TextChanged
        If b_eventoff Then Exit Sub

        Dim ind As Integer
        Dim ris As Double

        ind = TrovaIndApproccio()

        Err_prov.SetError(Me.txt_gamma, "")
        Try
            ris = Double.Parse(txt_gamma.Text)
        Catch ex As Exception
            Err_prov.SetError(Me.txt_gamma, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If ris < 0 Then
            Err_prov.SetError(Me.txt_gamma, "Valore non corretto")
        Else
            gp_g(ind) = ris
        End If
    End Sub

    Private Sub txt_gamma_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gamma.Leave
        Dim ind As Integer = TrovaIndApproccio()
        AggiornaCoefficienti(ind)
    End Sub

    ''' <summary>
    ''' Same steps as txt_g_TextChanged, storing into gp_a.
    ''' </summary>
    Private Sub txt_a_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_a.TextChanged
        If b_eventoff Then Exit Sub

        Dim ind As Integer
        Dim ris As Double

        ind = TrovaIndApproccio()

        Err_prov.SetError(Me.txt_a, "")
        Try
            ris = Double.Parse(txt_a.Text)
        Catch ex As Exception
            Err_prov.SetError(Me.txt_a, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If ris < 0 Then
            Err_prov.SetError(Me.txt_a, "Valore non corretto")
        Else
            gp_a(ind) = ris
        End If
    End Sub

    Private Sub txt_a_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_a.Leave
        Dim ind As Integer = TrovaIndApproccio()
        AggiornaCoefficienti(ind)
    End Sub
    ''' <summary>
    ''' The list index is stored directly as the Zone value, so the item order must match it. The
    ''' change is live and is undone only by the backup restore.
    ''' </summary>
    Private Sub cb_zona_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_zona.SelectedIndexChanged
        gp_zonsis = cb_zona.SelectedIndex
    End Sub

    ''' <summary>
    ''' Same as the zone list, storing the index as the Classi value.
    ''' </summary>
    Private Sub cb_classe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_classe.SelectedIndexChanged
        gp_classe = cb_classe.SelectedIndex
    End Sub

    ''' <summary>
    ''' Only the radio that becomes checked writes; the one being unchecked ignores the event.
    ''' </summary>
    Private Sub rb_alto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_alto.CheckedChanged
        If rb_alto.Checked Then gp_cappav = 0
    End Sub

    Private Sub rb_basso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_basso.CheckedChanged
        If rb_basso.Checked Then gp_cappav = 1
    End Sub

    ''' <summary>
    ''' Unlike the other boxes, gp_coefst is a single value shared by all four slots, so no slot
    ''' index is looked up.
    ''' </summary>
    Private Sub txt_st_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_st.TextChanged
        Dim ris As Double

        If b_eventoff Then Exit Sub

        Err_prov.SetError(Me.txt_st, "")
        Try
            ris = Double.Parse(txt_st.Text)
        Catch ex As Exception
            Err_prov.SetError(Me.txt_st, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If ris < 0 Then
            Err_prov.SetError(Me.txt_st, "Valore non corretto")
        Else
            gp_coefst = ris
        End If
    End Sub

    ''' <summary>
    ''' Refreshes every box, not only txt_st, and each changed box is also re-parsed into the
    ''' current slot.
    ''' </summary>
    Private Sub txt_st_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_st.Leave
        Dim ind As Integer = TrovaIndApproccio()
        AggiornaCoefficienti(ind)
    End Sub

    Private Sub bt_st_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_st.Click
        Dim sugg_st As New SuggerimentiSt

        sugg_st.StartPosition = FormStartPosition.Manual
        ' Places the dialog left of the pointer, 20 pixels clear of it, and 100 pixels higher.
        ' With the pointer at (800, 500) and a width of 300, the corner lands at (480, 400).
        sugg_st.Location = New System.Drawing.Point(MousePosition.X - sugg_st.Width - 20, MousePosition.Y - 100)
        sugg_st.ShowDialog(Me)
    End Sub

    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        Dim ind As Integer = TrovaIndApproccio()

        ' Marks this slot confirmed, so later radio changes no longer regenerate defaults for it.
        gp_confap(ind) = True

        ' Copies the current slot into the single-value globals. gp_coefst, the zone, the class
        ' and gp_cappav were already written live.
        gp_gammac = gp_c(ind)
        gp_gammafi = gp_fi(ind)
        gp_gammag = gp_g(ind)
        gp_gamper = gp_per(ind)
        gp_gamvar = gp_var(ind)
        gp_gammaa = gp_a(ind)

        'forza la ripittura della visualizzazione
        Me.DialogResult = DialogResult.OK
        ' DialogResult is set before Close, so FormClosing sees OK and keeps the edits instead of
        ' restoring the backup.
        Me.Close()
    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' Restores explicitly. FormClosing restores again because DialogResult is not OK.
        backup_ripristina()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Costruttore
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        InitializeComponent()

        ' When this global flag is set, fonts are rescaled by OmniaIS.WGui.ScalaFontDpi, passing
        ' 96. This runs after InitializeComponent has built the controls.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            OmniaIS.WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    Private Sub NormeEuropee_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Covers every close path except Conferma, including the title-bar close button.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            backup_ripristina()
        End If
    End Sub
End Class
