' Keeps the partial safety factors and seismic parameters, held in the ntc18_ fields, in sync with
' the form's controls. AggiornaControlli copies the fields into the controls and sets which ones
' are editable, based on the chosen approach and on whether kh is entered by the user. The
' TextChanged handlers work the other way: they parse each box and write its field only when the
' text is a non-negative number. The shared flag b_eventoff makes every handler return at once, so
' that programmatic writes to the controls do not feed back into the fields or re-enter the
' handlers. backup_crea and backup_ripristina save and restore the same set of fields, so an
' editing session can be rolled back.
Partial Public Class NormeNTC2018
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets Checked and Text on many controls, which raises their CheckedChanged and TextChanged
    ''' events. Callers set b_eventoff to True around this call. Without the flag, each TextChanged
    ''' handler would re-parse the three-decimal text and overwrite its field with the rounded
    ''' value. Setting a radio button would also start that button's handler again.
    ''' </summary>
    Public Sub AggiornaControlli()

        ' Only the three known approaches are handled. Any other value of ntc18_appro leaves the
        ' radio buttons and the enabled states as they were, but the values below are still
        ' written.
        Select Case ntc18_appro
            Case ApprocciNTC18.appr1comb2
                ' Checking this button raises rb_approc1c2_CheckedChanged, which returns at once
                ' only because b_eventoff is set by the caller.
                rb_approc1c2.Checked = True

                'disabilito l'inserimento utente
                txt_approcUtente.Enabled = False : txt_approcUtente.Text = String.Empty
                ' In this approach every factor box is disabled, so the factors can be changed
                ' only through GeneraCoefficientiNTC18, never typed in.
                txt_g.Enabled = False : txt_q.Enabled = False
                txt_gs.Enabled = False : txt_qs.Enabled = False
                txt_r.Enabled = False : txt_rs.Enabled = False
                txt_a.Enabled = False : txt_xa.Enabled = False
                txt_tpo.Enabled = False : txt_tds.Enabled = False : txt_trt.Enabled = False
                txt_msc.Enabled = False : txt_mcp.Enabled = False : txt_mmr.Enabled = False
                txt_mscs.Enabled = False : txt_mcps.Enabled = False : txt_mmrs.Enabled = False
                txt_p.Enabled = False : txt_xp.Enabled = False
                txt_c.Enabled = False : txt_fi.Enabled = False : txt_gamma.Enabled = False : txt_cu.Enabled = False
                txt_cs.Enabled = False : txt_fis.Enabled = False : txt_gammas.Enabled = False : txt_cus.Enabled = False
            Case ApprocciNTC18.apprApplic
                rb_applicazNTC.Checked = True

                'disabilito l'inserimento utente
                txt_approcUtente.Enabled = False : txt_approcUtente.Text = String.Empty
                ' Same locked state as approach 1 combination 2, except for the two boxes on the
                ' next line.
                txt_g.Enabled = False : txt_q.Enabled = False
                txt_gs.Enabled = False : txt_qs.Enabled = False
                ' txt_r and txt_rs are the only factors the user can edit in this approach, so
                ' their TextChanged handlers are the only way to change factors here.
                txt_r.Enabled = True : txt_rs.Enabled = True 'abilito per NTC2018
                txt_a.Enabled = False : txt_xa.Enabled = False
                txt_tpo.Enabled = False : txt_tds.Enabled = False : txt_trt.Enabled = False
                txt_msc.Enabled = False : txt_mcp.Enabled = False : txt_mmr.Enabled = False
                txt_mscs.Enabled = False : txt_mcps.Enabled = False : txt_mmrs.Enabled = False
                txt_p.Enabled = False : txt_xp.Enabled = False
                txt_c.Enabled = False : txt_fi.Enabled = False : txt_gamma.Enabled = False : txt_cu.Enabled = False
                txt_cs.Enabled = False : txt_fis.Enabled = False : txt_gammas.Enabled = False : txt_cus.Enabled = False
            Case ApprocciNTC18.apprUtente
                ' The user approach unlocks every factor box. It also restores the saved user
                ' name, which the other two cases clear from the box but not from ntc18_user_nome.
                rb_approcUtente.Checked = True

                'abilito l'inserimento utente
                txt_approcUtente.Enabled = True : txt_approcUtente.Text = ntc18_ute_nome

                txt_g.Enabled = True : txt_q.Enabled = True
                txt_gs.Enabled = True : txt_qs.Enabled = True
                txt_a.Enabled = True : txt_xa.Enabled = True
                txt_tpo.Enabled = True : txt_tds.Enabled = True : txt_trt.Enabled = True
                txt_msc.Enabled = True : txt_mcp.Enabled = True : txt_mmr.Enabled = True
                txt_mscs.Enabled = True : txt_mcps.Enabled = True : txt_mmrs.Enabled = True
                txt_p.Enabled = True : txt_xp.Enabled = True
                txt_r.Enabled = True : txt_rs.Enabled = True 'abilito per NTC2018
                txt_c.Enabled = True : txt_fi.Enabled = True : txt_gamma.Enabled = True : txt_cu.Enabled = True
                txt_cs.Enabled = True : txt_fis.Enabled = True : txt_gammas.Enabled = True : txt_cus.Enabled = True
        End Select


        ' Every factor is shown with N3, so three decimals and group separators in the current
        ' culture. For example, 1.35 shows as "1.350", or "1,350" under an Italian culture.
        ' Double.Parse in the handlers uses the same culture, so the text parses back to the same
        ' number.
        txt_g.Text = String.Format("{0:N3}", ntc18_gamper)
        ' Clearing the error after each write removes any message left over from an earlier
        ' invalid entry, because the text now reflects the stored value.
        Err_prov.SetError(txt_g, "")

        txt_q.Text = String.Format("{0:N3}", ntc18_gamvar)
        Err_prov.SetError(txt_q, "")

        txt_gs.Text = String.Format("{0:N3}", ntc18_gampers)
        Err_prov.SetError(txt_gs, "")

        txt_qs.Text = String.Format("{0:N3}", ntc18_gamvars)
        Err_prov.SetError(txt_qs, "")

        txt_fi.Text = String.Format("{0:N3}", ntc18_gammafi)
        Err_prov.SetError(txt_fi, "")

        txt_c.Text = String.Format("{0:N3}", ntc18_gammac)
        Err_prov.SetError(txt_c, "")

        txt_cu.Text = String.Format("{0:N3}", ntc18_gammacu)
        Err_prov.SetError(txt_cu, "")

        txt_gamma.Text = String.Format("{0:N3}", ntc18_gammag)
        Err_prov.SetError(txt_gamma, "")

        txt_fis.Text = String.Format("{0:N3}", ntc18_gammafis)
        Err_prov.SetError(txt_fis, "")

        txt_cs.Text = String.Format("{0:N3}", ntc18_gammacs)
        Err_prov.SetError(txt_cs, "")

        txt_cus.Text = String.Format("{0:N3}", ntc18_gammacus)
        Err_prov.SetError(txt_cus, "")

        txt_gammas.Text = String.Format("{0:N3}", ntc18_gammags)
        Err_prov.SetError(txt_gammas, "")

        txt_a.Text = String.Format("{0:N3}", ntc18_gammaa)
        Err_prov.SetError(txt_a, "")

        txt_xa.Text = String.Format("{0:N3}", ntc18_csia)
        Err_prov.SetError(txt_xa, "")

        txt_tpo.Text = String.Format("{0:N3}", ntc18_gammatpo)
        Err_prov.SetError(txt_tpo, "")

        txt_tds.Text = String.Format("{0:N3}", ntc18_gammatds)
        Err_prov.SetError(txt_tds, "")

        txt_trt.Text = String.Format("{0:N3}", ntc18_gammatrt)
        Err_prov.SetError(txt_trt, "")

        txt_msc.Text = String.Format("{0:N3}", ntc18_gammamsc)
        Err_prov.SetError(txt_msc, "")

        txt_mcp.Text = String.Format("{0:N3}", ntc18_gammamcp)
        Err_prov.SetError(txt_mcp, "")

        txt_mmr.Text = String.Format("{0:N3}", ntc18_gammammr)
        Err_prov.SetError(txt_mmr, "")

        txt_mscs.Text = String.Format("{0:N3}", ntc18_gammamscs)
        Err_prov.SetError(txt_mscs, "")

        txt_mcps.Text = String.Format("{0:N3}", ntc18_gammamcps)
        Err_prov.SetError(txt_mcps, "")

        txt_mmrs.Text = String.Format("{0:N3}", ntc18_gammammrs)
        Err_prov.SetError(txt_mmrs, "")

        txt_p.Text = String.Format("{0:N3}", ntc18_gammap)
        Err_prov.SetError(txt_p, "")

        txt_xp.Text = String.Format("{0:N3}", ntc18_csip)
        Err_prov.SetError(txt_xp, "")

        txt_r.Text = String.Format("{0:N3}", ntc18_gammar)
        Err_prov.SetError(txt_r, "")

        txt_rs.Text = String.Format("{0:N3}", ntc18_gammars)
        Err_prov.SetError(txt_rs, "")


        ' Fo is shown with plain ToString, so its decimals are not fixed the way the factor boxes
        ' are.
        txt_Fo.Text = ntc18_fo.ToString
        ' ntc18_ag is stored in g and shown in m/s². For example, 0.25 g shows as about 2.45 m/s².
        num_acceleraz.NumValore = OmniaIS.UMis.ConvertiAccelerazione(ntc18_ag, OmniaIS.UMis.UnitaAccelerazione.g, OmniaIS.UMis.UnitaAccelerazione.m_s2)
        Err_prov.SetError(num_acceleraz, "")


        ' The stored category numbers are used directly as combo indices, so their numeric values
        ' must match the order of the items in each list.
        cb_csottosuolo.SelectedIndex = ntc18_catsot
        cb_ctopografica.SelectedIndex = ntc18_cattop

        Err_prov.SetError(txt_bs, "")
        ' txt_bs is reset to read-only on every refresh, because its value is always computed here
        ' and never typed in.
        txt_bs.NumReadOnly = True
        ' When ntc18_rifsi is 1, the box shows CoefBetaEmmeCap7p11p4 for the SLV limit state. Any
        ' other value shows CoefBetaEsseCap7p11pI, which depends on ag in g and on the subsoil
        ' category.
        If ntc18_rifsi = 1 Then
            rb_rifsi_1.Checked = True
            txt_bs.NumValore = (OmniaIS.NorNTC17gen18.CoefBetaEmmeCap7p11p4(OmniaIS.NorNTC17gen18.TipoSL.SLV))
        Else
            rb_rifsi_0.Checked = True
            txt_bs.NumValore = (OmniaIS.NorNTC17gen18.CoefBetaEsseCap7p11pI(ntc18_ag, ntc18_catsot))
        End If

        ' Only 0 and 1 are mapped. Any other gp_cappav value leaves both buttons as they were.
        If gp_cappav = 0 Then
            rb_alto.Checked = True
        ElseIf gp_cappav = 1 Then
            rb_basso.Checked = True
        End If


        Err_prov.SetError(txt_kh, "")

        ' With a user-supplied kh, the box becomes writable with the normal window color. The
        ' inputs that would compute kh (Fo, ag, the categories, the beta group and the suggestion
        ' button) are disabled, because they no longer affect it.
        If ntc18_khper Then
            cb_khper.Checked = True
            txt_kh.ReadOnly = False
            txt_kh.BackColor = System.Drawing.SystemColors.Window
            Label12.Enabled = False : txt_Fo.Enabled = False
            Label19.Enabled = False : num_acceleraz.Enabled = False
            Label20.Enabled = False : cb_ctopografica.Enabled = False
            Label24.Enabled = False : cb_csottosuolo.Enabled = False
            GroupBox2.Enabled = False
            bt_sisma_sugg.Enabled = False
            ' The user value is shown with general formatting, not N3 or N4, so it keeps whatever
            ' precision was stored.
            txt_kh.Text = String.Format("{0}", ntc18_khute)
        Else
            cb_khper.Checked = False
            ' Here kh is computed, so the box becomes read-only. Its color is set below, depending
            ' on whether the computation can run.
            txt_kh.ReadOnly = True
            Label12.Enabled = True : txt_Fo.Enabled = True
            Label19.Enabled = True : num_acceleraz.Enabled = True
            Label20.Enabled = True : cb_ctopografica.Enabled = True
            Label24.Enabled = True : cb_csottosuolo.Enabled = True
            GroupBox2.Enabled = True
            bt_sisma_sugg.Enabled = True
            ' kh is computed only when both the topographic and the subsoil category are defined.
            ' Otherwise the box shows "0" on a red background to flag the missing input.
            If Not (ntc18_cattop = OmniaIS.NorNTC17gen18.CategoriaTopografica.Undefined) And Not (ntc18_catsot = OmniaIS.NorNTC17gen18.CategoriaSottosuolo.Undefined) Then
                'calcolo direttamente il valore
                txt_kh.Text = String.Format("{0:N4}", CalcolaCoeffSismicoKhNTC18())
                ' Light blue marks a computed kh, shown with four decimals. This is different from
                ' the user-entered case above, which keeps the window color.
                txt_kh.BackColor = Color.LightBlue
            Else
                txt_kh.Text = "0" : txt_kh.BackColor = Color.Red
            End If
        End If


    End Sub

    ''' <summary>
    ''' Copies every edited field into its bk_ counterpart, including the approach, the user name,
    ''' the kh mode and gp_cappav. This lets backup_ripristina return the form to the state it had
    ''' when the snapshot was taken.
    ''' </summary>
    Private Sub backup_crea()
        bk_ntc18_appro = ntc18_appro
        bk_ntc18_ute_nome = ntc18_ute_nome
        bk_ntc18_gammac = ntc18_gammac
        bk_ntc18_gammacu = ntc18_gammacu
        bk_ntc18_gammafi = ntc18_gammafi
        bk_ntc18_gammag = ntc18_gammag
        bk_ntc18_gammacs = ntc18_gammacs
        bk_ntc18_gammacus = ntc18_gammacus
        bk_ntc18_gammafis = ntc18_gammafis
        bk_ntc18_gammags = ntc18_gammags
        bk_ntc18_gamper = ntc18_gamper
        bk_ntc18_gamvar = ntc18_gamvar
        bk_ntc18_gampers = ntc18_gampers
        bk_ntc18_gamvars = ntc18_gamvars
        bk_ntc18_gammar = ntc18_gammar
        bk_ntc18_gammars = ntc18_gammars
        bk_ntc18_gammaa = ntc18_gammaa
        bk_ntc18_csia = ntc18_csia
        bk_ntc18_gammatpo = ntc18_gammatpo
        bk_ntc18_gammatds = ntc18_gammatds
        bk_ntc18_gammatrt = ntc18_gammatrt
        bk_ntc18_gammamsc = ntc18_gammamsc
        bk_ntc18_gammamcp = ntc18_gammamcp
        bk_ntc18_gammammr = ntc18_gammammr
        bk_ntc18_gammamscs = ntc18_gammamscs
        bk_ntc18_gammamcps = ntc18_gammamcps
        bk_ntc18_gammammrs = ntc18_gammammrs
        bk_ntc18_gammap = ntc18_gammap
        bk_ntc18_csip = ntc18_csip
        bk_ntc18_fo = ntc18_fo
        bk_ntc18_ag = ntc18_ag
        bk_ntc18_catsot = ntc18_catsot
        bk_ntc18_cattop = ntc18_cattop
        bk_khper = ntc18_khper
        bk_khute = ntc18_khute
        bk_cappav = gp_cappav

    End Sub

    ''' <summary>
    ''' Writes each bk_ value back into its live field. The controls are not touched here, so
    ''' AggiornaControlli must run afterwards, with b_eventoff set, to show the restored values.
    ''' </summary>
    Private Sub backup_ripristina()

        ntc18_appro = bk_ntc18_appro
        ntc18_ute_nome = bk_ntc18_ute_nome
        ntc18_gammac = bk_ntc18_gammac
        ntc18_gammacu = bk_ntc18_gammacu
        ntc18_gammafi = bk_ntc18_gammafi
        ntc18_gammag = bk_ntc18_gammag
        ntc18_gammacs = bk_ntc18_gammacs
        ntc18_gammacus = bk_ntc18_gammacus
        ntc18_gammafis = bk_ntc18_gammafis
        ntc18_gammags = bk_ntc18_gammags
        ntc18_gamper = bk_ntc18_gamper
        ntc18_gamvar = bk_ntc18_gamvar
        ntc18_gampers = bk_ntc18_gampers
        ntc18_gamvars = bk_ntc18_gamvars
        ntc18_gammar = bk_ntc18_gammar
        ntc18_gammars = bk_ntc18_gammars
        ntc18_gammaa = bk_ntc18_gammaa
        ntc18_csia = bk_ntc18_csia
        ntc18_gammatpo = bk_ntc18_gammatpo
        ntc18_gammatds = bk_ntc18_gammatds
        ntc18_gammatrt = bk_ntc18_gammatrt
        ntc18_gammamsc = bk_ntc18_gammamsc
        ntc18_gammamcp = bk_ntc18_gammamcp
        ntc18_gammammr = bk_ntc18_gammammr
        ntc18_gammamscs = bk_ntc18_gammamscs
        ntc18_gammamcps = bk_ntc18_gammamcps
        ntc18_gammammrs = bk_ntc18_gammammrs
        ntc18_gammap = bk_ntc18_gammap
        ntc18_csip = bk_ntc18_csip
        ntc18_fo = bk_ntc18_fo
        ntc18_ag = bk_ntc18_ag
        ntc18_catsot = bk_ntc18_catsot
        ntc18_cattop = bk_ntc18_cattop
        ntc18_khper = bk_khper
        ntc18_khute = bk_khute
        gp_cappav = bk_cappav

    End Sub


    ''' <summary>
    ''' Fires both for the button that becomes unchecked and for the one that becomes checked, and
    ''' only the checked one acts. The approach is stored first, because GeneraCoefficientiNTC18
    ''' then fills in the factors for it, replacing any values the user had typed.
    ''' </summary>
    Private Sub rb_approc1c2_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_approc1c2.CheckedChanged
        If b_eventoff Then Exit Sub
        If rb_approc1c2.Checked Then
            ntc18_appro = ApprocciNTC18.appr1comb2
            'ora li imposto
            GeneraCoefficientiNTC18()

            ' The flag is raised only around the refresh. This stops the Checked and Text writes
            ' inside AggiornaControlli from re-entering this handler or overwriting the new
            ' factors with rounded text.
            b_eventoff = True
            AggiornaControlli()
            b_eventoff = False
        End If
    End Sub

    ''' <summary>
    ''' Same order as the approach 1 combination 2 handler: store the approach, regenerate the
    ''' factors, then refresh the controls while events are muted.
    ''' </summary>
    Private Sub rb_applicazntc18_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_applicazNTC.CheckedChanged
        If b_eventoff Then Exit Sub

        If rb_applicazNTC.Checked Then
            ntc18_appro = ApprocciNTC18.apprApplic

            'ora li imposto
            GeneraCoefficientiNTC18()

            b_eventoff = True

            AggiornaControlli()


            b_eventoff = False
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other two approaches, this one does not call GeneraCoefficientiNTC18. The current
    ''' factors stay in place as the starting point for the user's own values.
    ''' </summary>
    Private Sub rb_approcUtente_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_approcUtente.CheckedChanged
        If b_eventoff Then Exit Sub

        If rb_approcUtente.Checked Then
            ntc18_appro = ApprocciNTC18.apprUtente

            b_eventoff = True

            AggiornaControlli()


            b_eventoff = False
        End If
    End Sub

    ''' <summary>
    ''' The name is stored on every keystroke without any check, and an empty text is accepted.
    ''' </summary>
    Private Sub txt_approcUtente_TextChanged(sender As Object, e As System.EventArgs) Handles txt_approcUtente.TextChanged
        If b_eventoff Then Exit Sub

        Err_prov.SetError(txt_approcUtente, "")

        ntc18_ute_nome = txt_approcUtente.Text
    End Sub


    ''' <summary>
    ''' Pattern shared by every factor box. It clears the error, parses the text in the current
    ''' culture, shows the parser's message and keeps the old field value on failure, rejects
    ''' negative values, and accepts zero. For example, under an Italian culture "1,5" stores 1.5.
    ''' "-1" shows "Valore non corretto" and ntc18_gamper keeps its previous value. An empty box
    ''' fails to parse, so it also leaves the field unchanged.
    ''' </summary>
    Private Sub txt_g_TextChanged(sender As Object, e As System.EventArgs) Handles txt_g.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_g, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_g.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_g, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_g, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gamper = val_d

    End Sub

    ''' <summary>
    ''' Leave handlers only check the flag and perform no extra work, so all validation happens in
    ''' TextChanged.
    ''' </summary>
    Private Sub txt_g_Leave(sender As Object, e As System.EventArgs) Handles txt_g.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same parse-and-validate steps as txt_g, storing into ntc18_gamvar. This box is editable only
    ''' in the user approach.
    ''' </summary>
    Private Sub txt_q_TextChanged(sender As Object, e As System.EventArgs) Handles txt_q.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_q, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_q.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_q, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_q, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gamvar = val_d
    End Sub

    Private Sub txt_q_Leave(sender As Object, e As System.EventArgs) Handles txt_q.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gampers.
    ''' </summary>
    Private Sub txt_gs_TextChanged(sender As Object, e As System.EventArgs) Handles txt_gs.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_gs, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_gs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_gs, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_gs, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gampers = val_d
    End Sub

    Private Sub txt_gs_Leave(sender As Object, e As System.EventArgs) Handles txt_gs.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gamvars. Invalid text leaves the previous factor in
    ''' use.
    ''' </summary>
    Private Sub txt_qs_TextChanged(sender As Object, e As System.EventArgs) Handles txt_qs.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_qs, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_qs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_qs, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_qs, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gamvars = val_d
    End Sub

    Private Sub txt_qs_Leave(sender As Object, e As System.EventArgs) Handles txt_qs.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammar. This box is enabled both in the user
    ''' approach and in the applicazione approach.
    ''' </summary>
    Private Sub txt_r_TextChanged(sender As Object, e As System.EventArgs) Handles txt_r.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_r, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_r.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_r, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_r, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammar = val_d
    End Sub

    Private Sub txt_r_Leave(sender As Object, e As System.EventArgs) Handles txt_r.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammars. Like txt_r, it stays editable under the
    ''' applicazione approach.
    ''' </summary>
    Private Sub txt_rs_TextChanged(sender As Object, e As System.EventArgs) Handles txt_rs.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_rs, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_rs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_rs, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_rs, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammars = val_d
    End Sub

    Private Sub txt_rs_Leave(sender As Object, e As System.EventArgs) Handles txt_rs.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammaa.
    ''' </summary>
    Private Sub txt_a_TextChanged(sender As Object, e As System.EventArgs) Handles txt_a.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_a, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_a.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_a, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_a, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammaa = val_d
    End Sub

    Private Sub txt_a_Leave(sender As Object, e As System.EventArgs) Handles txt_a.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_csia. It shares the non-negative rule with the
    ''' factors, so zero is allowed.
    ''' </summary>
    Private Sub txt_xa_TextChanged(sender As Object, e As System.EventArgs) Handles txt_xa.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_xa, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_xa.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_xa, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_xa, "Valore non corretto")
            Exit Sub
        End If

        ntc18_csia = val_d
    End Sub

    Private Sub txt_xa_Leave(sender As Object, e As System.EventArgs) Handles txt_xa.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammatpo.
    ''' </summary>
    Private Sub txt_tpo_TextChanged(sender As Object, e As System.EventArgs) Handles txt_tpo.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_tpo, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_tpo.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_tpo, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_tpo, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammatpo = val_d
    End Sub

    Private Sub txt_tpo_Leave(sender As Object, e As System.EventArgs) Handles txt_tpo.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammatds.
    ''' </summary>
    Private Sub txt_tds_TextChanged(sender As Object, e As System.EventArgs) Handles txt_tds.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_tds, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_tds.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_tds, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_tds, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammatds = val_d
    End Sub

    Private Sub txt_tds_Leave(sender As Object, e As System.EventArgs) Handles txt_tds.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammatrt.
    ''' </summary>
    Private Sub txt_trt_TextChanged(sender As Object, e As System.EventArgs) Handles txt_trt.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_trt, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_trt.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_trt, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_trt, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammatrt = val_d
    End Sub

    Private Sub txt_trt_Leave(sender As Object, e As System.EventArgs) Handles txt_trt.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammamsc.
    ''' </summary>
    Private Sub txt_msc_TextChanged(sender As Object, e As System.EventArgs) Handles txt_msc.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_msc, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_msc.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_msc, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_msc, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammamsc = val_d
    End Sub

    Private Sub txt_msc_Leave(sender As Object, e As System.EventArgs) Handles txt_msc.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammamcp.
    ''' </summary>
    Private Sub txt_mcp_TextChanged(sender As Object, e As System.EventArgs) Handles txt_mcp.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_mcp, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_mcp.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_mcp, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_mcp, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammamcp = val_d
    End Sub

    Private Sub txt_mcp_Leave(sender As Object, e As System.EventArgs) Handles txt_mcp.Leave
        If b_eventoff Then Exit Sub

    End Sub


    ''' <summary>
    ''' Same steps as txt_g, storing into ntc18_gammammr. As with the other boxes, a value typed
    ''' while b_eventoff is set is ignored until the next text change.
    ''' </summary>
    Private Sub txt_mmr_TextChanged(sender As Object, e As System.EventArgs) Handles txt_mmr.TextChanged
        If b_eventoff Then Exit Sub
        Err_prov.SetError(txt_mmr, "")
        Dim val_d As Double
        Try
            val_d = Double.Parse(txt_mmr.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_mmr, "Testo non adatto perchè:" + ex.Message)
            Exit Sub
        End Try

        If val_d < 0 Then
            Err_prov.SetError(txt_mmr, "Valore non corretto")
            Exit Sub
        End If

        ntc18_gammammr = val_d
    End Sub

    ''' <summary>
    ''' Checks the flag and then does nothing, like the other Leave handlers.
    ''' </summary>
    Private Sub txt_mmr_Leave(sender As Object, e As System.EventArgs) Handles txt_mmr.Leave
        If b_eventoff Then Exit Sub

    End Sub

End Class
