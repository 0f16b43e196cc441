' Lets the user edit a set of shared values held in Module1: the approach choice, the coefficient
' groups, the seismic inputs (Fo, ag, subsoil and topographic categories), the kh mode and the
' gp_cappav choice. Every valid edit is written to Module1 straight away, so the form works on the
' live values and not on a private copy. The constructor snapshots all of these values first;
' closing with any result other than OK copies the snapshot back, which undoes every live edit.
' AggiornaControlli is the only path from Module1 back to the controls, and b_eventoff is raised
' around each call so that the controls it writes do not set off the edit handlers again.
Imports OmniaIS

Public Class NormeNTC2008

    ''' <summary>
    ''' Guard flag that is True whenever code, not the user, is writing controls. Every handler
    ''' returns at once while it is set. Each handler that calls AggiornaControlli raises it before
    ''' the call and lowers it after, because the refresh sets Text, Checked and SelectedIndex, and
    ''' those changes would otherwise feed formatted values back into Module1 or recurse.
    ''' </summary>
    Private b_eventoff As Boolean

#Region "backup variabili"
    ''' <summary>
    ''' Snapshot of every Module1 value this form can change. It is filled once by backup_crea in
    ''' the constructor and read only by backup_ripristina.
    ''' </summary>
    Private bk_ntc_appro As NortaDex.Module1.ApprocciNTC
    Private bk_ntc_ute_nome As String
    'combinazione 1
    Private bk_ntc_gammac As Double
    Private bk_ntc_gammacu As Double
    Private bk_ntc_gammafi As Double
    Private bk_ntc_gammag As Double
    Private bk_ntc_gamper As Double
    Private bk_ntc_gamvar As Double
    Private bk_ntc_gampers As Double
    Private bk_ntc_gamvars As Double
    'combitmzione 2
    Private bk_ntc_gammar As Double
    Private bk_ntc_gammaa As Double
    Private bk_ntc_csia As Double
    Private bk_ntc_gammap As Double
    Private bk_ntc_csip As Double
    Private bk_ntc_gammatpo As Double
    Private bk_ntc_gammatds As Double
    Private bk_ntc_gammatrt As Double
    Private bk_ntc_gammamsc As Double
    Private bk_ntc_gammamcp As Double
    Private bk_ntc_gammammr As Double
    'azione sismica
    Private bk_ntc_fo As Double
    Private bk_ntc_ag As Double
    Private bk_ntc_catsot As OmniaIS.NorNTC14gen08.CategoriaSottosuolo
    Private bk_ntc_cattop As OmniaIS.NorNTC14gen08.CategoriaTopografica
    Private bk_cappav As Integer
    Private bk_khper As Boolean
    Private bk_khute As Double
#End Region

#Region "aggiornamed.controlli"
    ''' <summary>
    ''' Pushes the current Module1 values into the controls and never reads them back. It first sets
    ''' which coefficient boxes are editable from ntc_appro: appr1comb2 disables them all,
    ''' apprApplic enables only txt_r, and apprUtente enables them all plus the name box. If
    ''' ntc_appro holds any other value, no case matches and the enabled states stay as they were.
    ''' Callers must have b_eventoff set, because the Text assignments below raise the TextChanged
    ''' handlers.
    ''' </summary>
    Sub AggiornaControlli()
        'normativa
        Select Case (Module1.ntc_appro)
            Case Module1.ApprocciNTC.appr1comb2
                ' Checking the radio from code raises its CheckedChanged. That handler is skipped
                ' only because the caller has b_eventoff set, which keeps it from regenerating
                ' coefficients in the middle of a refresh.
                rb_approc1c2.Checked = True
                txt_approcUtente.Enabled = False
                ' Outside apprUtente the user name is cleared from the box only.
                ' Module1.ntc_ute_nome keeps its value, because the TextChanged handler is
                ' suppressed here.
                txt_approcUtente.Text = String.Empty
                'combinazione 1
                txt_g.Enabled = False
                txt_q.Enabled = False
                txt_gs.Enabled = False
                txt_qs.Enabled = False

                'combinzione 2
                txt_r.Enabled = False
                txt_a.Enabled = False
                txt_xa.Enabled = False
                txt_tpo.Enabled = False
                txt_tds.Enabled = False
                txt_trt.Enabled = False
                txt_msc.Enabled = False
                txt_mcp.Enabled = False
                txt_mmr.Enabled = False
                txt_p.Enabled = False
                txt_xp.Enabled = False

                'proprieta terreno
                txt_c.Enabled = False
                txt_fi.Enabled = False
                txt_gamma.Enabled = False
                txt_cu.Enabled = False
            Case NortaDex.Module1.ApprocciNTC.apprApplic
                rb_applicazNTC.Checked = True
                txt_approcUtente.Enabled = False
                txt_approcUtente.Text = String.Empty
                'combinazione 1
                txt_g.Enabled = False
                txt_q.Enabled = False
                txt_gs.Enabled = False
                txt_qs.Enabled = False
                'combinzione 2
                txt_r.Enabled = True
                txt_a.Enabled = False
                txt_xa.Enabled = False
                txt_tpo.Enabled = False
                txt_tds.Enabled = False
                txt_trt.Enabled = False
                txt_msc.Enabled = False
                txt_mcp.Enabled = False
                txt_mmr.Enabled = False
                txt_p.Enabled = False
                txt_xp.Enabled = False
                'proprieta terreno
                txt_c.Enabled = False
                txt_fi.Enabled = False
                txt_gamma.Enabled = False
                txt_cu.Enabled = False
            Case NortaDex.Module1.ApprocciNTC.apprUtente
                ' Under apprUtente the current values stay in place as the starting point for
                ' editing. Only the appr1comb2 and apprApplic handlers call
                ' GeneraCoefficientiNTC08.
                rb_approcUtente.Checked = True
                txt_approcUtente.Enabled = True
                txt_approcUtente.Text = Module1.ntc_ute_nome
                'combinazione 1
                txt_g.Enabled = True
                txt_q.Enabled = True
                txt_gs.Enabled = True
                txt_qs.Enabled = True
                'combinzione 2
                txt_a.Enabled = True
                txt_xa.Enabled = True
                txt_tpo.Enabled = True
                txt_tds.Enabled = True
                txt_trt.Enabled = True
                txt_msc.Enabled = True
                txt_mcp.Enabled = True
                txt_mmr.Enabled = True
                txt_p.Enabled = True
                txt_xp.Enabled = True
                txt_r.Enabled = True

                'proprieta terreno
                txt_c.Enabled = True
                txt_fi.Enabled = True
                txt_gamma.Enabled = True
                txt_cu.Enabled = True
        End Select

        ' Values are shown with three decimals in the current culture, so 1.3 appears as 1.300
        ' with the local decimal separator. Double.Parse in the handlers reads text in the same
        ' culture, so a shown value can be re-entered unchanged.
        txt_g.Text = String.Format("{0:N3}", Module1.ntc_gamper)
        ' Each rewrite clears the box's error mark. A rejected entry never reached Module1, so the
        ' refresh puts the last accepted value back, and an error for it would be stale.
        Err_prov.SetError(txt_g, "")
        txt_q.Text = String.Format("{0:N3}", Module1.ntc_gamvar)
        Err_prov.SetError(txt_q, "")
        txt_gs.Text = String.Format("{0:N3}", Module1.ntc_gampers)
        Err_prov.SetError(txt_gs, "")
        txt_qs.Text = String.Format("{0:N3}", Module1.ntc_gamvars)
        Err_prov.SetError(txt_qs, "")
        txt_fi.Text = String.Format("{0:N3}", Module1.ntc_gammafi)
        Err_prov.SetError(txt_fi, "")
        txt_c.Text = String.Format("{0:N3}", Module1.ntc_gammac)
        Err_prov.SetError(txt_c, "")
        txt_cu.Text = String.Format("{0:N3}", Module1.ntc_gammacu)
        Err_prov.SetError(txt_cu, "")
        txt_gamma.Text = String.Format("{0:N3}", Module1.ntc_gammag)
        Err_prov.SetError(txt_gamma, "")
        txt_a.Text = String.Format("{0:N3}", Module1.ntc_gammaa)
        Err_prov.SetError(txt_a, "")
        txt_xa.Text = String.Format("{0:N3}", Module1.ntc_csia)
        Err_prov.SetError(txt_xa, "")
        txt_tpo.Text = String.Format("{0:N3}", Module1.ntc_gammatpo)
        Err_prov.SetError(txt_tpo, "")
        txt_tds.Text = String.Format("{0:N3}", Module1.ntc_gammatds)
        Err_prov.SetError(txt_tds, "")
        txt_trt.Text = String.Format("{0:N3}", Module1.ntc_gammatrt)
        Err_prov.SetError(txt_trt, "")
        txt_msc.Text = String.Format("{0:N3}", Module1.ntc_gammamsc)
        Err_prov.SetError(txt_msc, "")
        txt_mcp.Text = String.Format("{0:N3}", Module1.ntc_gammamcp)
        Err_prov.SetError(txt_mcp, "")
        txt_mmr.Text = String.Format("{0:N3}", Module1.ntc_gammammr)
        Err_prov.SetError(txt_mmr, "")
        txt_p.Text = String.Format("{0:N3}", Module1.ntc_gammap)
        Err_prov.SetError(txt_p, "")
        txt_xp.Text = String.Format("{0:N3}", Module1.ntc_csip)
        Err_prov.SetError(txt_xp, "")
        txt_r.Text = String.Format("{0:N3}", Module1.ntc_gammar)
        Err_prov.SetError(txt_r, "")

        'accelerazione e Fo
        txt_Fo.Text = Module1.ntc_fo.ToString
        ' ag is kept in Module1 in g and shown in m/s². num_acceleraz_ISNumTextChanging converts
        ' in the opposite direction, so the stored unit stays g whatever the user types.
        num_acceleraz.NumValore = UMis.ConvertiAccelerazione(Module1.ntc_ag, UMis.UnitaAccelerazione.g, UMis.UnitaAccelerazione.m_s2)
        Err_prov.SetError(num_acceleraz, "")

        'categorie sottosuolo/topografica
        cb_csottosuolo.SelectedIndex = Module1.ntc_catsot
        cb_ctopografica.SelectedIndex = Module1.ntc_cattop

        'App.viso
        If Module1.gp_cappav = 0 Then
            rb_alto.Checked = True
        ElseIf Module1.gp_cappav = 1 Then
            rb_basso.Checked = True
        End If

        Err_prov.SetError(txt_kh, "")
        'kh
        If Module1.ntc_khper = True Then
            cb_khper.Checked = True
            txt_kh.ReadOnly = False
            txt_kh.BackColor = SystemColors.Window
            Label12.Enabled = False
            txt_Fo.Enabled = False
            Label19.Enabled = False
            num_acceleraz.Enabled = False
            Label20.Enabled = False
            cb_ctopografica.Enabled = False
            Label24.Enabled = False
            cb_csottosuolo.Enabled = False
            bt_sisma_sugg.Enabled = False
            txt_kh.Text = String.Format("{0}", Module1.ntc_khute)
        Else
            cb_khper.Checked = False
            ' Read-only in computed mode. txt_kh_TextChanged also ignores the box while ntc_khper
            ' is False, so nothing typed or written here reaches ntc_khute. The background colour
            ' is set by the branch below.
            txt_kh.ReadOnly = True
            Label12.Enabled = True
            txt_Fo.Enabled = True
            Label19.Enabled = True
            num_acceleraz.Enabled = True
            Label20.Enabled = True
            cb_ctopografica.Enabled = True
            Label24.Enabled = True
            cb_csottosuolo.Enabled = True
            bt_sisma_sugg.Enabled = True

            ' kh is computed only when both categories are defined. Otherwise the box shows "0" on
            ' red, so the missing category is visible and no call is made with an undefined
            ' category. Because And does not short-circuit, both comparisons are always evaluated.
            If Module1.ntc_cattop <> OmniaIS.NorNTC14gen08.CategoriaTopografica.non_definita And _
                Module1.ntc_catsot <> OmniaIS.NorNTC14gen08.CategoriaSottosuolo.non_definita Then
                ' Computed from the topographic and subsoil categories, Fo and ag (in g) each time
                ' the form refreshes. That is why the Fo, ag, category and kh-mode handlers all
                ' call AggiornaControlli after storing their value.
                txt_kh.Text = String.Format("{0:N4}", NorNTC14gen08.CoeffKhPendiiCap7p11p3p5p2(Module1.ntc_cattop, Module1.ntc_catsot, Module1.ntc_fo, Module1.ntc_ag))
                txt_kh.BackColor = Color.LightBlue
            Else
                txt_kh.Text = "0"
                txt_kh.BackColor = Color.Red
            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' The order of steps matters here. backup_crea runs before any control exists, so the snapshot
    ''' holds the values as they were when the form opened. b_eventoff is raised before
    ''' InitializeComponent so that events raised while the designer sets properties are ignored.
    ''' The combo items must be added before AggiornaControlli, which sets SelectedIndex on them.
    ''' The flag is lowered only at the end, so only user edits reach Module1 from then on.
    ''' </summary>
    Public Sub New()

        ' Questa chiamata è richiesta dalla finestra di progettazione.
        backup_crea()
        b_eventoff = True
        InitializeComponent()
        ' Font scaling is applied only when this global flag is set, and it runs right after
        ' InitializeComponent so the controls are already created.
        If g_dp.ParGlo(0).ParBoolean(1) = True Then
            WGui.ScalaFontDpi(Me, 96)
        End If

        'condizioni di accelerazione
        num_acceleraz.NumGrandezza = UMisGrandezza.Accelerazione
        num_acceleraz.NumIndiceUnita = 1
        ' No rounding is applied, so the m/s² value converted from g is shown as computed.
        num_acceleraz.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        'categorie sottosuolo e topografica intestazione
        cb_ctopografica.BeginUpdate()
        ' The blank first item takes index 0, so the real categories start at index 1. This order
        ' is what AggiornaControlli and the SelectedIndexChanged handlers rely on when they treat
        ' the index as the category value.
        cb_ctopografica.Items.Add("")
        cb_ctopografica.Items.Add("Categoria T1")
        cb_ctopografica.Items.Add("Categoria T2")
        cb_ctopografica.Items.Add("Categoria T3")
        cb_ctopografica.Items.Add("Categoria T4")
        cb_ctopografica.EndUpdate()

        cb_csottosuolo.BeginUpdate()
        cb_csottosuolo.Items.Add("")
        cb_csottosuolo.Items.Add("Categoria A")
        cb_csottosuolo.Items.Add("Categoria B")
        cb_csottosuolo.Items.Add("Categoria C")
        cb_csottosuolo.Items.Add("Categoria D")
        cb_csottosuolo.Items.Add("Categoria E")
        cb_csottosuolo.EndUpdate()

        AggiornaControlli()
        b_eventoff = False
    End Sub


#Region "backup"
    ''' <summary>
    ''' Copies each field the form can write, gp_cappav included. A field added to the form must
    ''' also be added here and in backup_ripristina, or Annulla will not undo edits to it.
    ''' </summary>
    Private Sub backup_crea()
        bk_ntc_appro = Module1.ntc_appro
        bk_ntc_ute_nome = Module1.ntc_ute_nome
        bk_ntc_gammac = Module1.ntc_gammac
        bk_ntc_gammacu = Module1.ntc_gammacu
        bk_ntc_gammafi = Module1.ntc_gammafi
        bk_ntc_gammag = Module1.ntc_gammag
        bk_ntc_gamper = Module1.ntc_gamper
        bk_ntc_gamvar = Module1.ntc_gamvar
        bk_ntc_gampers = Module1.ntc_gampers
        bk_ntc_gamvars = Module1.ntc_gamvars
        bk_ntc_gammar = Module1.ntc_gammar
        bk_ntc_gammaa = Module1.ntc_gammaa
        bk_ntc_csia = Module1.ntc_csia
        bk_ntc_gammatpo = Module1.ntc_gammatpo
        bk_ntc_gammatds = Module1.ntc_gammatds
        bk_ntc_gammatrt = Module1.ntc_gammatrt
        bk_ntc_gammamsc = Module1.ntc_gammamsc
        bk_ntc_gammamcp = Module1.ntc_gammamcp
        bk_ntc_gammammr = Module1.ntc_gammammr
        bk_ntc_gammap = Module1.ntc_gammap
        bk_ntc_csip = Module1.ntc_csip
        bk_ntc_fo = Module1.ntc_fo
        bk_ntc_ag = Module1.ntc_ag
        bk_ntc_catsot = Module1.ntc_catsot
        bk_ntc_cattop = Module1.ntc_cattop
        bk_khper = Module1.ntc_khper
        bk_khute = Module1.ntc_khute
        bk_cappav = Module1.gp_cappav
    End Sub

    ''' <summary>
    ''' Writes the snapshot back over Module1, undoing every live edit. It may run twice on one
    ''' close, from Annulla and then from FormClosing. That is harmless because it only copies the
    ''' same stored values again.
    ''' </summary>
    Private Sub backup_ripristina()
        Module1.ntc_appro = bk_ntc_appro
        Module1.ntc_ute_nome = bk_ntc_ute_nome
        Module1.ntc_gammac = bk_ntc_gammac
        Module1.ntc_gammacu = bk_ntc_gammacu
        Module1.ntc_gammafi = bk_ntc_gammafi
        Module1.ntc_gammag = bk_ntc_gammag
        Module1.ntc_gamper = bk_ntc_gamper
        Module1.ntc_gamvar = bk_ntc_gamvar
        Module1.ntc_gampers = bk_ntc_gampers
        Module1.ntc_gamvars = bk_ntc_gamvars
        Module1.ntc_gammar = bk_ntc_gammar
        Module1.ntc_gammaa = bk_ntc_gammaa
        Module1.ntc_csia = bk_ntc_csia
        Module1.ntc_gammatpo = bk_ntc_gammatpo
        Module1.ntc_gammatds = bk_ntc_gammatds
        Module1.ntc_gammatrt = bk_ntc_gammatrt
        Module1.ntc_gammamsc = bk_ntc_gammamsc
        Module1.ntc_gammamcp = bk_ntc_gammamcp
        Module1.ntc_gammammr = bk_ntc_gammammr
        Module1.ntc_gammap = bk_ntc_gammap
        Module1.ntc_csip = bk_ntc_csip
        Module1.ntc_fo = bk_ntc_fo
        Module1.ntc_ag = bk_ntc_ag
        Module1.ntc_catsot = bk_ntc_catsot
        Module1.ntc_cattop = bk_ntc_cattop
        Module1.ntc_khper = bk_khper
        Module1.ntc_khute = bk_khute
        Module1.gp_cappav = bk_cappav
    End Sub

#End Region

    ''' <summary>
    ''' A radio button raises CheckedChanged both when it is checked and when it is unchecked, so
    ''' work is done only on the check. The coefficients are regenerated into Module1 before the
    ''' refresh, so the boxes then show the regenerated values and not the ones the user typed.
    ''' </summary>
    Private Sub rb_approc1c2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_approc1c2.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_approc1c2.Checked Then
            Module1.ntc_appro = Module1.ApprocciNTC.appr1comb2
            Module1.GeneraCoefficientiNTC08()
            b_eventoff = True
            AggiornaControlli()
            b_eventoff = False
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the appr1comb2 handler. After the refresh only txt_r is editable, so the user
    ''' can change just that value on top of the regenerated set.
    ''' </summary>
    Private Sub rb_applicazNTC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_applicazNTC.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_applicazNTC.Checked Then
            Module1.ntc_appro = Module1.ApprocciNTC.apprApplic
            Module1.GeneraCoefficientiNTC08()
            b_eventoff = True
            AggiornaControlli()
            b_eventoff = False
        End If

    End Sub

    ''' <summary>
    ''' No coefficient generation here. The values left by the previous approach become the editable
    ''' starting point, and the refresh enables every box and puts the stored user name back in the
    ''' name box.
    ''' </summary>
    Private Sub rb_approcUtente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_approcUtente.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_approcUtente.Checked Then
            Module1.ntc_appro = Module1.ApprocciNTC.apprUtente
            b_eventoff = True
            AggiornaControlli()
            b_eventoff = False
        End If
    End Sub

    ''' <summary>
    ''' The name is stored as typed with no check, so an empty name is accepted.
    ''' </summary>
    Private Sub txt_approcUtente_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_approcUtente.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_approcUtente, "")
        Module1.ntc_ute_nome = txt_approcUtente.Text
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, and each of the coefficient boxes below follows the same pattern.
    ''' The error mark is cleared, the text is parsed in the current culture, and only a value of
    ''' zero or more is stored. Empty or non-numeric text makes Double.Parse throw, and the
    ''' exception text is shown beside the box. In every failure case Module1 keeps the last
    ''' accepted value, so typing "-" before "-1" leaves the previous value in place.
    ''' </summary>
    Private Sub txt_g_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_g.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_g, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_g.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_g, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        ' Zero passes this check. Only values below zero are refused, for example "-0.5".
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_g, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gamper = TestoConvertito
    End Sub

    Private Sub txt_g_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_g.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' Like txt_g, this box is enabled only under apprUtente, so only that mode lets the user reach
    ''' this handler by typing.
    ''' </summary>
    Private Sub txt_q_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_q.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_q, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_q.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_q, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_q, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gamvar = TestoConvertito
    End Sub

    Private Sub txt_q_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_q.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' Same validation as txt_g. The value goes to ntc_gampers, which is snapshotted and restored
    ''' like the other fields.
    ''' </summary>
    Private Sub txt_gs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_gs.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_gs, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_gs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_gs, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_gs, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gampers = TestoConvertito
    End Sub

    Private Sub txt_gs_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gs.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_qs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_qs.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_qs, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_qs.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_qs, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_qs, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gamvars = TestoConvertito
    End Sub

    Private Sub txt_qs_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_qs.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' txt_r is the one coefficient box that is enabled under both apprApplic and apprUtente, so
    ''' this handler can store a user value even after the apprApplic handler has regenerated the
    ''' coefficients.
    ''' </summary>
    Private Sub txt_r_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_r.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_r, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_r.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_r, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_r, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammar = TestoConvertito
    End Sub
    Private Sub txt_r_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_r.Leave
        If b_eventoff = True Then Exit Sub
    End Sub

    ''' <summary>
    ''' A coefficient in the second group, editable only under apprUtente. A value typed here is
    ''' lost if the user later switches to appr1comb2 or apprApplic, because those handlers
    ''' regenerate the coefficients.
    ''' </summary>
    Private Sub txt_a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_a.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_a, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_a.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_a, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_a, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammaa = TestoConvertito
    End Sub
    Private Sub txt_a_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_a.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' ntc_csia is validated the same way as the gamma values: any non-negative number is accepted,
    ''' with no upper limit.
    ''' </summary>
    Private Sub txt_xa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_xa.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_xa, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_xa.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_xa, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_xa, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_csia = TestoConvertito
    End Sub
    Private Sub txt_xa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_xa.Leave
        If b_eventoff = True Then Exit Sub
    End Sub

    ''' <summary>
    ''' The five boxes from txt_tpo to txt_mmr repeat the txt_g pattern, each writing its own
    ''' Module1 field. When a new one is added, the refresh, the backup and the restore must be
    ''' updated together.
    ''' </summary>
    Private Sub txt_tpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_tpo.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_tpo, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_tpo.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_tpo, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_tpo, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammatpo = TestoConvertito
    End Sub
    Private Sub txt_tpo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_tpo.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_tds_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_tds.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_tds, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_tds.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_tds, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_tds, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammatds = TestoConvertito
    End Sub
    Private Sub txt_tds_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_tds.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_trt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_trt.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_trt, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_trt.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_trt, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_trt, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammatrt = TestoConvertito
    End Sub
    Private Sub txt_trt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_trt.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_msc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_msc.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_msc, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_msc.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_msc, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_msc, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammamsc = TestoConvertito
    End Sub
    Private Sub txt_msc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_msc.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_mcp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_mcp.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_mcp, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_mcp.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_mcp, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_mcp, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammamcp = TestoConvertito
    End Sub
    Private Sub txt_mcp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_mcp.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_mmr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_mmr.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_mmr, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_mmr.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_mmr, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_mmr, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammammr = TestoConvertito
    End Sub
    Private Sub txt_mmr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_mmr.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' Paired with txt_xp below. The two are validated separately, so no rule links their values.
    ''' </summary>
    Private Sub txt_p_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_p.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_p, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_p.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_p, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_p, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammap = TestoConvertito
    End Sub
    Private Sub txt_p_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_p.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_xp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_xp.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_xp, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_xp.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_xp, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_xp, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_csip = TestoConvertito
    End Sub
    Private Sub txt_xp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_xp.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' A box in the soil-property group. It is editable only under apprUtente, and its text is
    ''' rewritten with N3 on every refresh.
    ''' </summary>
    Private Sub txt_c_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_c.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_c, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_c.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_c, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_c, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammac = TestoConvertito
    End Sub
    Private Sub txt_c_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_c.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' Same non-negative rule. Zero is stored like any other accepted value.
    ''' </summary>
    Private Sub txt_fi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_fi.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_fi, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_fi.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_fi, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_fi, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammafi = TestoConvertito
    End Sub
    Private Sub txt_fi_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_fi.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    Private Sub txt_gamma_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_gamma.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_gamma, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_gamma.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_gamma, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_gamma, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammag = TestoConvertito
    End Sub
    Private Sub txt_gamma_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gamma.Leave
        If b_eventoff = True Then Exit Sub
    End Sub
    ''' <summary>
    ''' The last of the soil-property boxes. A rejected entry leaves ntc_gammacu unchanged until the
    ''' next refresh puts the stored value back.
    ''' </summary>
    Private Sub txt_cu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_cu.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_cu, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_cu.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_cu, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_cu, "Valore non corretto")
            Exit Sub
        End If
        Module1.ntc_gammacu = TestoConvertito
    End Sub
    Private Sub txt_cu_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_cu.Leave
        If b_eventoff = True Then Exit Sub
    End Sub


    ''' <summary>
    ''' Fo is accepted from 0 to 5 inclusive. For example, 5 is stored, while 5.01 and -0.1 are
    ''' refused and leave ntc_fo unchanged. No refresh happens here, so kh is recomputed only when
    ''' the box loses focus.
    ''' </summary>
    Private Sub txt_Fo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Fo.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_Fo, "")
        Dim TestoConvertito As Double
        Try
            TestoConvertito = Double.Parse(txt_Fo.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_Fo, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try
        If TestoConvertito < 0 Then
            Err_prov.SetError(txt_Fo, "Valore non corretto")
            Exit Sub
        End If
        If TestoConvertito > 5 Then
            Err_prov.SetError(txt_Fo, "Valore troppo elevato (0<Fo<5)")
            Exit Sub
        End If
        Module1.ntc_fo = TestoConvertito
    End Sub
    ''' <summary>
    ''' On leaving the box the form refreshes. This recomputes kh with the new Fo and puts the last
    ''' accepted Fo back if the text was refused.
    ''' </summary>
    Private Sub txt_FoLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Fo.Leave
        If b_eventoff = True Then Exit Sub
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' A cancellable change event. Setting ConsentiModifica to False refuses a negative value, and
    ''' an accepted value is converted from the displayed m/s² to g before it is stored. Zero is
    ''' accepted.
    ''' </summary>
    Private Sub num_acceleraz_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_acceleraz.ISNumTextChanging
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(num_acceleraz, "")
        If e.ValoreNuovo >= 0 Then
            e.ConsentiModifica = True
            Module1.ntc_ag = UMis.ConvertiAccelerazione(e.ValoreNuovo, UMis.UnitaAccelerazione.m_s2, UMis.UnitaAccelerazione.g)
        Else
            e.ConsentiModifica = False
            Err_prov.SetError(num_acceleraz, "Valore non corretto")
        End If
    End Sub

    ''' <summary>
    ''' Raised after an accepted change, so the refresh recomputes kh with the new ag. The refresh
    ''' assigns NumValore again, and the raised flag stops that from re-entering these handlers.
    ''' </summary>
    Private Sub num_acceleraz_ISNumTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_acceleraz.ISNumTextChanged
        If b_eventoff = True Then Exit Sub
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' The list index is stored as the category value, which mirrors how AggiornaControlli maps the
    ''' value back to an index. Choosing the blank item stores index 0. The refresh then recomputes
    ''' kh, or shows the red "0" when a category is undefined.
    ''' </summary>
    Private Sub cb_csottosuolo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_csottosuolo.SelectedIndexChanged
        If b_eventoff = True Then Exit Sub
        Module1.ntc_catsot = cb_csottosuolo.SelectedIndex
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub cb_ctopografica_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ctopografica.SelectedIndexChanged
        If b_eventoff = True Then Exit Sub
        Module1.ntc_cattop = cb_ctopografica.SelectedIndex
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' Switching the kh mode only flips ntc_khper. ntc_khute keeps its value, so going back to
    ''' custom mode shows the last user value.
    ''' </summary>
    Private Sub cb_khper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_khper.CheckedChanged
        If b_eventoff = True Then Exit Sub
        Module1.ntc_khper = cb_khper.Checked
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' Stores a value only in custom kh mode. In computed mode the box is read-only and filled by
    ''' the refresh. TryParse is used, so bad text gives a plain error and throws nothing. Negative
    ''' values are refused and zero is accepted.
    ''' </summary>
    Private Sub txt_kh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_kh.TextChanged
        If b_eventoff = True Then Exit Sub
        Err_prov.SetError(txt_kh, "")
        If Module1.ntc_khper = False Then Exit Sub
        Dim tmp As Double = 0
        If Not Double.TryParse(txt_kh.Text, tmp) Then
            Err_prov.SetError(txt_kh, "Valore non corretto")
            Exit Sub
        End If
        If tmp < 0 Then
            Err_prov.SetError(txt_kh, "Valore non corretto")
            Exit Sub
        Else
            Module1.ntc_khute = tmp
        End If
    End Sub

    ''' <summary>
    ''' Switching the choice raises CheckedChanged on both radio buttons, one losing and one gaining
    ''' the check. Each handler derives gp_cappav from its own state, so either order ends with
    ''' rb_alto giving 0 and rb_basso giving 1. The refresh raises the flag, so the second event, if
    ''' it comes during the refresh, is ignored.
    ''' </summary>
    Private Sub rb_alto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_alto.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_alto.Checked = True Then Module1.gp_cappav = 0 Else Module1.gp_cappav = 1
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    Private Sub rb_basso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_basso.CheckedChanged
        If b_eventoff = True Then Exit Sub
        If rb_basso.Checked = True Then Module1.gp_cappav = 1 Else Module1.gp_cappav = 0
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' Opens the suggestion dialog modally. Only on OK without a calculation error are Ag and F0
    ''' copied into Module1, each rounded to four decimals, so 0.123456 becomes 0.1235. The dialog
    ''' is disposed in every case, and the form refreshes even after cancel or error, which costs
    ''' nothing because Module1 is unchanged then.
    ''' </summary>
    Private Sub bt_sisma_sugg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sisma_sugg.Click
        Dim mioform As New EstFrmDolmenNTC08ParSpeRet
        If mioform.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            If mioform.SpeErroreCalcolo = True Then
                MessageBox.Show("Errore di calcolo!", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                Module1.ntc_ag = Math.Round(mioform.SpeSLUDati.Ag, 4)
                Module1.ntc_fo = Math.Round(mioform.SpeSLUDati.F0, 4)
            End If
        End If
        mioform.Dispose()
        b_eventoff = True
        AggiornaControlli()
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' DialogResult must be OK before Close, because FormClosing checks it and would otherwise
    ''' restore the snapshot, discarding the edits.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the snapshot here. FormClosing then sees a result other than OK and restores it
    ''' again, which copies the same values.
    ''' </summary>
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        backup_ripristina()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every close without OK restores the snapshot, whether it comes from Annulla, the title-bar
    ''' close button or anything else. Because edits are written to Module1 as they are typed, this
    ''' restore is the only thing that undoes them.
    ''' </summary>
    Private Sub NormeNTC2008_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            backup_ripristina()
        End If
    End Sub

End Class
