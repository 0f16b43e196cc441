' Edits a set of numeric and choice parameters through the form's controls and writes each
' accepted entry straight into the matching ntc18_ or gp_ field. Text boxes are parsed on every
' change, and invalid or negative text is flagged through Err_prov while the field keeps its
' previous value. Handlers for choices, and the Leave handler of txt_Fo, call AggiornaControlli
' with b_eventoff raised, so the control values it writes do not re-enter these handlers. A
' suggestion dialog can fill ag and fo. Confirm closes with OK, and Cancel calls backup_ripristina
' before closing.
Partial Public Class NormeNTC2018
    Inherits System.Windows.Forms.Form

#Region "Eventi griglia punti per diagramma"

    Private Sub txt_mscs_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_mscs.TextChanged

        ' While b_eventoff is set, the form itself is writing into the controls, so a TextChanged
        ' raised by that write must not re-parse the text and overwrite the field.
        If b_eventoff Then
            Return
        End If

        ' The old error is cleared first, so a box flagged earlier loses its icon once its text
        ' becomes valid again.
        Err_prov.SetError(txt_mscs, "")
        Dim val As Double
        Try
            ' Double.Parse follows the current culture's decimal and group separators. Empty or
            ' malformed text throws, and the catch shows the message and returns with
            ' ntc18_gammamscs unchanged.
            val = Double.Parse(txt_mscs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_mscs, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        ' Zero is accepted and only negative values are rejected. A rejected value also leaves the
        ' field as it was.
        If val < 0 Then
            Err_prov.SetError(txt_mscs, "Valore non corretto")
            Return
        End If

        ' The field is written on every keystroke that parses. Typing 1.5 therefore stores 1 first
        ' and then 1.5.
        ntc18_gammamscs = val

    End Sub

    ''' <summary>
    ''' Nothing runs after the guard, so leaving this box triggers no AggiornaControlli refresh,
    ''' unlike txt_Fo.
    ''' </summary>
    Private Sub txt_mscs_Leave(sender As System.Object, e As System.EventArgs) Handles txt_mscs.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same parse, non-negative check and store pattern as txt_mscs, with ntc18_gammamcps
    ''' as the target.
    ''' </summary>
    Private Sub txt_mcps_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_mcps.TextChanged

        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_mcps, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_mcps.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_mcps, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_mcps, "Valore non corretto")
            Return
        End If

        ntc18_gammamcps = val

    End Sub


    ''' <summary>
    ''' Does nothing beyond the guard, like the other plain Leave handlers here.
    ''' </summary>
    Private Sub txt_mcps_Leave(sender As System.Object, e As System.EventArgs) Handles txt_mcps.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammammrs.
    ''' </summary>
    Private Sub txt_mmrs_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_mmrs.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_mmrs, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_mmrs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_mmrs, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_mmrs, "Valore non corretto")
            Return
        End If

        ntc18_gammammrs = val

    End Sub

    Private Sub txt_mmrs_Leave(sender As System.Object, e As System.EventArgs) Handles txt_mmrs.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammap.
    ''' </summary>
    Private Sub txt_p_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_p.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_p, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_p.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_p, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_p, "Valore non corretto")
            Return
        End If

        ntc18_gammap = val

    End Sub

    Private Sub txt_p_Leave(sender As System.Object, e As System.EventArgs) Handles txt_p.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, but the accepted value goes to ntc18_csip.
    ''' </summary>
    Private Sub txt_xp_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_xp.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_xp, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_xp.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_xp, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_xp, "Valore non corretto")
            Return
        End If

        ntc18_csip = val
    End Sub

    Private Sub txt_xp_Leave(sender As System.Object, e As System.EventArgs) Handles txt_xp.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammac.
    ''' </summary>
    Private Sub txt_c_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_c.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_c, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_c.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_c, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_c, "Valore non corretto")
            Return
        End If

        ntc18_gammac = val
    End Sub

    Private Sub txt_c_Leave(sender As System.Object, e As System.EventArgs) Handles txt_c.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammafi.
    ''' </summary>
    Private Sub txt_fi_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_fi.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_fi, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_fi.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_fi, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_fi, "Valore non corretto")
            Return
        End If

        ntc18_gammafi = val
    End Sub

    Private Sub txt_fi_Leave(sender As System.Object, e As System.EventArgs) Handles txt_fi.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammag.
    ''' </summary>
    Private Sub txt_gamma_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_gamma.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_gamma, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_gamma.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_gamma, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_gamma, "Valore non corretto")
            Return
        End If

        ntc18_gammag = val
    End Sub

    Private Sub txt_gamma_Leave(sender As System.Object, e As System.EventArgs) Handles txt_gamma.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammacu.
    ''' </summary>
    Private Sub txt_cu_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_cu.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_cu, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_cu.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_cu, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_cu, "Valore non corretto")
            Return
        End If

        ntc18_gammacu = val

    End Sub

    Private Sub txt_cu_Leave(sender As System.Object, e As System.EventArgs) Handles txt_cu.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammacs.
    ''' </summary>
    Private Sub txt_cs_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_cs.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_cs, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_cs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_cs, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_cs, "Valore non corretto")
            Return
        End If

        ntc18_gammacs = val
    End Sub

    Private Sub txt_cs_Leave(sender As System.Object, e As System.EventArgs) Handles txt_cs.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammafis.
    ''' </summary>
    Private Sub txt_fis_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_fis.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_fis, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_fis.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_fis, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_fis, "Valore non corretto")
            Return
        End If

        ntc18_gammafis = val
    End Sub

    Private Sub txt_fis_Leave(sender As System.Object, e As System.EventArgs) Handles txt_fis.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammags.
    ''' </summary>
    Private Sub txt_gammas_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_gammas.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_gammas, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_gammas.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_gammas, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_gammas, "Valore non corretto")
            Return
        End If

        ntc18_gammags = val
    End Sub

    Private Sub txt_gammas_Leave(sender As System.Object, e As System.EventArgs) Handles txt_gammas.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern, storing into ntc18_gammacus.
    ''' </summary>
    Private Sub txt_cus_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_cus.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_cus, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_cus.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_cus, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_cus, "Valore non corretto")
            Return
        End If

        ntc18_gammacus = val
    End Sub

    Private Sub txt_cus_Leave(sender As System.Object, e As System.EventArgs) Handles txt_cus.Leave
        If b_eventoff Then
            Return
        End If
    End Sub

#End Region

#Region "Eventi grafci"

    ''' <summary>
    ''' Works like the text boxes above, with an added upper bound. The accepted range is 0 to 5
    ''' inclusive.
    ''' </summary>
    Private Sub txt_Fo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_Fo.TextChanged
        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(txt_Fo, "")
        Dim val As Double
        Try
            val = Double.Parse(txt_Fo.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_Fo, "Testo non adatto perchè:" & ex.Message)
            Return
        End Try

        If val < 0 Then
            Err_prov.SetError(txt_Fo, "Valore non corretto")
            Return
        End If

        ' This check runs after the negative check, so each bad value gets one message. For
        ' example, 5.2 shows the range message and ntc18_fo keeps its previous value, while 5
        ' itself passes.
        If val > 5 Then
            Err_prov.SetError(txt_Fo, "Valore troppo elevato (0<Fo<5)")
            Return
        End If

        ntc18_fo = val
    End Sub

    ''' <summary>
    ''' The refresh waits until focus leaves, so dependent controls update once per edit rather than
    ''' on each keystroke. The flag stays raised only around AggiornaControlli.
    ''' </summary>
    Private Sub txt_FoLeave(sender As System.Object, e As System.EventArgs) Handles txt_Fo.Leave
        If b_eventoff Then
            Return
        End If

        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' The Changing event lets the control veto the new value through ConsentiModifica before it is
    ''' displayed.
    ''' </summary>
    Private Sub num_acceleraz_ISNumTextChanging(sender As Object, e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_acceleraz.ISNumTextChanging

        If b_eventoff Then
            Return
        End If

        Err_prov.SetError(num_acceleraz, "")

        ' Zero or more is allowed. The entry is read in g and converted to m/s² for ntc18_ag, so
        ' with standard gravity 0.25 g is stored as about 2.45.
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
            ntc18_ag = OmniaIS.UMis.ConvertiAccelerazione(e.ValoreNuovo, OmniaIS.UMis.UnitaAccelerazione.g, OmniaIS.UMis.UnitaAccelerazione.m_s2)
        Else
            ' Refusing the change keeps the control showing its old value, and ntc18_ag is not
            ' touched.
            e.ConsentiModifica = False
            Err_prov.SetError(num_acceleraz, "Valore non corretto")
        End If
    End Sub

    ''' <summary>
    ''' Fires only after a change has been accepted, so the refresh works with the converted
    ''' ntc18_ag already stored.
    ''' </summary>
    Private Sub num_acceleraz_ISNumTextChanged(sender As Object, e As System.EventArgs) Handles num_acceleraz.ISNumTextChanged
        If b_eventoff Then
            Return
        End If

        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub cb_csottosuolo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_csottosuolo.SelectedIndexChanged
        If b_eventoff Then
            Return
        End If

        ' The raw SelectedIndex is stored, so the field's meaning depends on the item order in the
        ' combo. It is -1 when nothing is selected.
        ntc18_catsot = cb_csottosuolo.SelectedIndex

        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub cb_ctopografica_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_ctopografica.SelectedIndexChanged
        If b_eventoff Then
            Return
        End If

        ' As with cb_csottosuolo, the item position itself is stored.
        ntc18_cattop = cb_ctopografica.SelectedIndex

        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub rb_rifsi_0_CheckedChanged(sender As Object, e As EventArgs) Handles rb_rifsi_0.CheckedChanged

        If b_eventoff Then
            Return
        End If

        ' Both radio buttons raise CheckedChanged when the choice switches. Each handler writes
        ' the same value for the same state, so their order does not matter.
        If rb_rifsi_0.Checked Then
            ntc18_rifsi = 0
        Else
            ntc18_rifsi = 1
        End If


        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub rb_rifsi_1_CheckedChanged(sender As Object, e As EventArgs) Handles rb_rifsi_1.CheckedChanged
        If b_eventoff Then
            Return
        End If

        ' This mirrors rb_rifsi_0, with 1 when this button is checked and 0 otherwise.
        If rb_rifsi_1.Checked Then
            ntc18_rifsi = 1
        Else
            ntc18_rifsi = 0
        End If
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub cb_khper_CheckedChanged(sender As Object, e As EventArgs) Handles cb_khper.CheckedChanged
        If b_eventoff Then
            Return
        End If

        ' The checkbox state decides whether txt_kh is read at all (see txt_kh_TextChanged).
        ntc18_khper = cb_khper.Checked

        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub txt_kh_TextChanged(sender As Object, e As EventArgs) Handles txt_kh.TextChanged
        If b_eventoff Then
            Return
        End If

        ' The error is cleared before the ntc18_khper test. When that option is off, any leftover
        ' icon disappears and the text is ignored.
        Err_prov.SetError(txt_kh, "")

        ' With ntc18_khper off, ntc18_khute keeps whatever it held before.
        If Not ntc18_khper Then
            Return
        End If

        Dim val As Double = 0

        ' TryParse avoids the exception path used elsewhere. One condition covers both unparsable
        ' text and negative values, for example "-0.1" or "abc".
        If Not Double.TryParse(txt_kh.Text, val) OrElse val < 0 Then
            Err_prov.SetError(txt_kh, "Valore non corretto")
            Return
        Else
            ntc18_khute = val
        End If

    End Sub

    ''' <summary>
    ''' gp_cappav is 0 when rb_alto is checked and 1 when rb_basso is checked. The two handlers
    ''' mirror each other.
    ''' </summary>
    Private Sub rb_alto_CheckedChanged(sender As Object, e As EventArgs) Handles rb_alto.CheckedChanged

        If b_eventoff Then
            Return
        End If

        If rb_alto.Checked Then
            gp_cappav = 0
        Else
            gp_cappav = 1
        End If

        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub rb_basso_CheckedChanged(sender As Object, e As EventArgs) Handles rb_basso.CheckedChanged
        If b_eventoff Then
            Return
        End If

        If rb_basso.Checked Then
            gp_cappav = 1
        Else
            gp_cappav = 0
        End If

        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

#End Region

#Region "Eventi Pulsanti"

    Private Sub bt_sisma_sugg_Click(sender As Object, e As EventArgs) Handles bt_sisma_sugg.Click
        'Apro il form di calcolo
        Dim frmCalc As New OmniaIS.EstFrmDolmenNTC18ParSpeRet
        ' The parameters change only when the dialog returns OK and reports no calculation error.
        ' Otherwise ntc18_ag and ntc18_fo stay as they were.
        If frmCalc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frmCalc.SpeErroreCalcolo Then
                MessageBox.Show("Errore di calcolo!", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                'Aggiorno ag e fo
                ntc18_ag = Math.Round(frmCalc.SpeSLUDati.Ag, 4)
                ' Both values are rounded to four decimals, so 2.456789 becomes 2.4568.
                ntc18_fo = Math.Round(frmCalc.SpeSLUDati.F0, 4)
            End If
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is released explicitly
        ' here.
        frmCalc.Dispose()

        ' The refresh runs whatever the dialog's outcome. It pushes any new ag and fo into the
        ' controls with the flag raised, so their change handlers do not parse them back.
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub Conferma_Click(sender As Object, e As EventArgs) Handles Conferma.Click
        ' Setting DialogResult on a modal form already ends it, and the caller sees OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Annulla_Click(sender As Object, e As EventArgs) Handles Annulla.Click
        ' Fields were written as the user typed, so cancelling must call backup_ripristina before
        ' closing. DialogResult is left unset, so closing a modal form reports Cancel.
        backup_ripristina()
        Me.Close()
    End Sub

#End Region

End Class
