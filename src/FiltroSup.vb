' Dialog that edits the global slip-surface filter: the gp_filtro flag set plus its thresholds
' (count, safety-factor bounds, downstream/upstream abscissae, area bounds). On load it snapshots
' the globals, checks one option per set flag, and fills the inputs, clamping some values to the
' current limits. While the dialog is open, every valid edit is written straight into the matching
' global. Conferma rebuilds gp_filtro from the checked options, and Annulla writes the snapshot
' back. m_beventoff keeps the text handlers from writing while Load fills the controls.
Imports OmniaIS

Public Class FiltroSup


#Region "--- Dichiarazione VARIABILI di MEMBRO ---"

    ''' <summary>
    ''' Snapshot of the eight filter globals, taken in Load and written back by backup_ripristina
    ''' when the dialog is cancelled, since edits reach the globals before confirmation.
    ''' </summary>
    Private bk_filtro As Filtro
    Private bk_mindi As Double
    Private bk_magdi As Double
    Private bk_nfsmin As Integer
    Private bk_ascval As Double
    Private bk_ascmon As Double
    Private bk_amindi As Double
    Private bk_amagdi As Double

    ''' <summary>
    ''' While True, the DatiAssegna* methods return at once, so filling the text boxes during Load
    ''' does not validate or overwrite the globals.
    ''' </summary>
    Private m_beventoff As Boolean = True

#End Region


#Region "--- Procedure di FORM ---"

    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Se necessario scala il font per lo schermo monitor ad alta densita
        If g_dp.ParGlo(0).ParBoolean(1) Then OmniaIS.WGui.ScalaFontDpi(Me, 96)


        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent

    End Sub

    Private Sub FiltroSup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        backup_crea()

        m_beventoff = True

        ' Bounds of the safety-factor range for the current calculation method; if gp_metodo
        ' matches none of the branches both stay 0.
        Dim minfs, maxfs As Double
        If gp_metodo = MetodiStrisce.bishop Then
            minfs = gp_fsbish_min
            maxfs = gp_fsbish_max

        ElseIf gp_metodo = MetodiStrisce.fellenius Then
            minfs = gp_fsfell_min
            maxfs = gp_fsfell_max

        ElseIf gp_metodo = MetodiStrisce.janbucom Then
            minfs = gp_fsjanb_c_min
            maxfs = gp_fsjanb_c_max

        ElseIf gp_metodo = MetodiStrisce.janbusem Then
            minfs = gp_fsjanb_s_min
            maxfs = gp_fsjanb_s_max

        ElseIf gp_metodo = MetodiStrisce.morgprice Then
            minfs = gp_fsmopr_min
            maxfs = gp_fsmopr_max

        ElseIf gp_metodo = MetodiStrisce.sarma Then
            minfs = gp_fssarm_min
            maxfs = gp_fssarm_max

        ElseIf gp_metodo = MetodiStrisce.spencer Then
            minfs = gp_fsspen_min
            maxfs = gp_fsspen_max

        End If

        ' Each flag is tested by masking, so several options can start checked at once; options
        ' whose flag is clear are left as the designer set them.
        If (gp_filtro And Filtro.nfsminore) = Filtro.nfsminore Then
            rb_nfsmin.Checked = True
        End If
        If (gp_filtro And Filtro.fsminoredi) = Filtro.fsminoredi Then
            rb_fsmindi.Checked = True
        End If
        If (gp_filtro And Filtro.fsmaggioredi) = Filtro.fsmaggioredi Then
            rb_fsmagdi.Checked = True
        End If
        If (gp_filtro And Filtro.xvalle) = Filtro.xvalle Then
            rb_xvalle.Checked = True
        End If
        If (gp_filtro And Filtro.xmonte) = Filtro.xmonte Then
            rb_xmonte.Checked = True
        End If
        If (gp_filtro And Filtro.areamindi) = Filtro.areamindi Then
            rb_amindi.Checked = True
        End If
        If (gp_filtro And Filtro.areamagdi) = Filtro.areamagdi Then
            rb_amagdi.Checked = True
        End If

        ' Called here so the enabled state matches the checked options before the values are
        ' filled in.
        AggiornaControlli()
        ' The count is shown only if it does not exceed the surfaces available for the surface
        ' type (gp_nsuptot for circular, gp_nsuper for generic); otherwise gp_nsuptot is shown.
        ' Only the text changes: handlers are suppressed, so gp_nfsmin itself is not altered here.
        If gp_nfsmin <= gp_nsuptot And gp_suprot = SuperficiRottura.circolare Then
            txt_nfsmin.Text = gp_nfsmin.ToString
        ElseIf gp_nfsmin <= gp_nsuper And gp_suprot = SuperficiRottura.generica Then
            txt_nfsmin.Text = gp_nfsmin.ToString
        Else
            txt_nfsmin.Text = gp_nsuptot.ToString
        End If

        ' The lower bound shown is capped at the method maximum, formatted with three decimals;
        ' e.g. Bishop with gp_fsbish_max = 2.5 and gp_mindi = 3 displays 2.500 in the current
        ' culture.
        If gp_mindi <= maxfs Then
            txt_fsmindi.Text = gp_mindi.ToString
        Else
            txt_fsmindi.Text = String.Format("{0:N3}", maxfs).ToString
        End If

        ' Symmetrically, the upper bound shown is raised to the method minimum when below it.
        If gp_magdi >= minfs Then
            txt_fsmagdi.Text = gp_magdi.ToString
        Else
            txt_fsmagdi.Text = String.Format("{0:N3}", minfs).ToString
        End If

        ' Slope limits come back in metres while the numeric controls work in centimetres, hence
        ' the conversions below.
        Dim MinPunto, MaxPunto As Double
        MinPunto = CalcolaMinX()
        MaxPunto = CalcolaMaxX()
        ' Downstream abscissa is capped at the maximum and the upstream one raised to the minimum;
        ' each error marker is then cleared.
        If gp_ascval <= MaxPunto Then
            num_xvalle.NumValore = UMis.ConvertiLunghezza(gp_ascval, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Else : num_xvalle.NumValore = UMis.ConvertiLunghezza(MaxPunto, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        End If
        Err_prov.SetError(num_xvalle, "")
        If gp_ascmon >= MinPunto Then
            num_xmonte.NumValore = UMis.ConvertiLunghezza(gp_ascmon, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Else : num_xmonte.NumValore = UMis.ConvertiLunghezza(MinPunto, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        End If
        Err_prov.SetError(num_xmonte, "")

        ' Areas are converted from m² to cm² for display without any clamping.
        num_areamindi.NumValore = UMis.ConvertiSuperficie(gp_amindi, UMis.UnitaSuperficie.mq, UMis.UnitaSuperficie.cmq)
        Err_prov.SetError(num_areamindi, "")
        num_areamagdi.NumValore = UMis.ConvertiSuperficie(gp_amagdi, UMis.UnitaSuperficie.mq, UMis.UnitaSuperficie.cmq)
        Err_prov.SetError(num_areamagdi, "")

        ' From here on, text edits validate and write through to the globals.
        m_beventoff = False

    End Sub

    ''' <summary>
    ''' Must run before any control is filled or edited, or the restore would bring back edited
    ''' values.
    ''' </summary>
    Private Sub backup_crea()
        bk_filtro = gp_filtro
        bk_mindi = gp_mindi
        bk_nfsmin = gp_nfsmin
        bk_magdi = gp_magdi
        bk_ascval = gp_ascval
        bk_ascmon = gp_ascmon
        bk_amindi = gp_amindi
        bk_amagdi = gp_amagdi
    End Sub

    Private Sub backup_ripristina()
        gp_filtro = bk_filtro
        gp_mindi = bk_mindi
        gp_nfsmin = bk_nfsmin
        gp_magdi = bk_magdi
        gp_ascval = bk_ascval
        gp_ascmon = bk_ascmon
        gp_amindi = bk_amindi
        gp_amagdi = bk_amagdi
    End Sub

    ''' <summary>
    ''' Disables every input, then re-enables only the one belonging to each checked option, so the
    ''' result depends only on the current check states.
    ''' </summary>
    Public Sub AggiornaControlli()

        txt_nfsmin.Enabled = False
        txt_fsmindi.Enabled = False
        txt_fsmagdi.Enabled = False

        num_xvalle.Enabled = False
        num_xmonte.Enabled = False
        num_areamindi.Enabled = False
        num_areamagdi.Enabled = False

        If rb_fsmindi.Checked Then
            txt_fsmindi.Enabled = True
        End If
        If rb_nfsmin.Checked Then
            txt_nfsmin.Enabled = True
        End If
        If rb_fsmagdi.Checked Then
            txt_fsmagdi.Enabled = True
        End If
        If rb_xvalle.Checked Then
            num_xvalle.Enabled = True
        End If
        If rb_xmonte.Checked Then
            num_xmonte.Enabled = True
        End If
        If rb_amindi.Checked Then
            num_areamindi.Enabled = True
        End If
        If rb_amagdi.Checked Then
            num_areamagdi.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Each option's CheckedChanged handler just refreshes which inputs are enabled.
    ''' </summary>
    Private Sub rb_fsmindi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_fsmindi.CheckedChanged
        AggiornaControlli()
    End Sub

    Private Sub rb_nfsmin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_nfsmin.CheckedChanged
        AggiornaControlli()
    End Sub

    Private Sub rb_fsmagdi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_fsmagdi.CheckedChanged
        AggiornaControlli()
    End Sub

    Private Sub rb_xvalle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_xvalle.CheckedChanged
        AggiornaControlli()
    End Sub
    Private Sub rb_xmonte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_xmonte.CheckedChanged
        AggiornaControlli()
    End Sub
    Private Sub rb_amindi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_amindi.CheckedChanged
        AggiornaControlli()
    End Sub

    Private Sub rb_amagdi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_amagdi.CheckedChanged
        AggiornaControlli()
    End Sub

    ''' <summary>
    ''' Validates the lower safety-factor bound. The upper limit temp is the method maximum; if no
    ''' method matches it stays 0 and every value is rejected. On any failure the error marker is
    ''' set and gp_mindi keeps its last valid value. Example: Bishop maximum 2.5, text 2.7 is
    ''' rejected, text 1.2 sets gp_mindi = 1.2.
    ''' </summary>
    Public Sub DatiAssegnaFSmindi()
        Dim num As Double
        Dim temp As Double

        If gp_metodo = MetodiStrisce.bishop Then
            temp = gp_fsbish_max
        ElseIf gp_metodo = MetodiStrisce.fellenius Then
            temp = gp_fsfell_max
        ElseIf gp_metodo = MetodiStrisce.janbucom Then
            temp = gp_fsjanb_c_max
        ElseIf gp_metodo = MetodiStrisce.janbusem Then
            temp = gp_fsjanb_s_max
        ElseIf gp_metodo = MetodiStrisce.morgprice Then
            temp = gp_fsmopr_max
        ElseIf gp_metodo = MetodiStrisce.sarma Then
            temp = gp_fssarm_max
        ElseIf gp_metodo = MetodiStrisce.spencer Then
            temp = gp_fsspen_max
        End If

        If m_beventoff Then Exit Sub

        Err_prov.SetError(txt_fsmindi, "")
        Try
            ' Double.Parse follows the current culture, so the decimal separator must match it.
            num = Double.Parse(txt_fsmindi.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_fsmindi, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If num <= 0.0 Then
            Err_prov.SetError(txt_fsmindi, "Valore non corretto")
            Exit Sub
        End If

        If num > temp Then
            Err_prov.SetError(txt_fsmindi, "Valore troppo alto, deve essere <=" & temp)
            Exit Sub
        End If

        gp_mindi = num
    End Sub

    Private Sub txt_fsmindi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_fsmindi.TextChanged
        DatiAssegnaFSmindi()
    End Sub

    ''' <summary>
    ''' Leaving the box discards any invalid text by showing the stored global again and clearing
    ''' the error.
    ''' </summary>
    Private Sub txt_fsmindi_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_fsmindi.Leave
        txt_fsmindi.Text = gp_mindi.ToString
        Err_prov.SetError(txt_fsmindi, "")
    End Sub

    ''' <summary>
    ''' Validates the surface count: it must parse as Integer, be positive and not exceed the
    ''' surfaces available for circular or generic surfaces; other surface types get only the
    ''' positivity check.
    ''' </summary>
    Public Sub DatiAssegnanFSmin()
        Dim num As Integer

        If m_beventoff Then Exit Sub

        Err_prov.SetError(txt_nfsmin, "")
        Try
            num = Integer.Parse(txt_nfsmin.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_nfsmin, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If num <= 0.0 Then
            Err_prov.SetError(txt_nfsmin, "Valore non corretto")
            Exit Sub
        End If
        If num > gp_nsuptot And gp_suprot = SuperficiRottura.circolare Then
            Err_prov.SetError(txt_nfsmin, "Valore troppo alto, deve essere minore di" & gp_nsuptot)
            Exit Sub
        End If
        If num > gp_nsuper And gp_suprot = SuperficiRottura.generica Then
            Err_prov.SetError(txt_nfsmin, "Valore troppo alto, deve essere minore di" & gp_nsuper)
            Exit Sub
        End If

        gp_nfsmin = num
    End Sub

    Private Sub txt_nfsmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_nfsmin.TextChanged
        DatiAssegnanFSmin()
    End Sub

    ''' <summary>
    ''' On leave the text reverts to gp_nfsmin, which also replaces a clamped value shown by Load if
    ''' it was never edited.
    ''' </summary>
    Private Sub txt_nfsmin_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nfsmin.Leave
        txt_nfsmin.Text = gp_nfsmin.ToString
        Err_prov.SetError(txt_nfsmin, "")
    End Sub

    ''' <summary>
    ''' Only positivity is checked here; unlike Load, no method-dependent lower bound is applied.
    ''' </summary>
    Public Sub DatiAssegnaFSmagdi()
        Dim num As Double
        If m_beventoff Then Exit Sub

        Err_prov.SetError(txt_fsmagdi, "")
        Try
            num = Double.Parse(txt_fsmagdi.Text)
        Catch ex As Exception
            Err_prov.SetError(txt_fsmagdi, "Testo non adatto perchè:" & ex.Message)
            Exit Sub
        End Try

        If num <= 0.0 Then
            Err_prov.SetError(txt_fsmagdi, "Valore non corretto")
            Exit Sub
        End If

        gp_magdi = num
    End Sub
    Private Sub txt_fsmagdi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_fsmagdi.TextChanged
        DatiAssegnaFSmagdi()
    End Sub

    ''' <summary>
    ''' Same revert-on-leave rule as the other text boxes.
    ''' </summary>
    Private Sub txt_fsmagdi_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_fsmagdi.Leave
        txt_fsmagdi.Text = gp_magdi.ToString
        Err_prov.SetError(txt_fsmagdi, "")
    End Sub

    ''' <summary>
    ''' The new value in centimetres is accepted only strictly inside the slope limits (metres times
    ''' 100); only then is ConsentiModifica set and gp_ascval updated in metres. Example: limits 0
    ''' to 50 m, 4999 cm is accepted as 49.99 m, 5000 cm is rejected.
    ''' </summary>
    Private Sub num_xvalle_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xvalle.ISNumTextChanging
        Err_prov.SetError(num_xvalle, "")
        Dim minp, maxp As Double
        minp = CalcolaMinX()
        maxp = CalcolaMaxX()
        If e.ValoreNuovo > minp * 100.0 And e.ValoreNuovo < maxp * 100.0 Then
            e.ConsentiModifica = True
            gp_ascval = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            Err_prov.SetError(num_xvalle, "Valore non compreso nei limiti del pendio")
        End If
    End Sub

    ''' <summary>
    ''' Same exclusive range check as the downstream abscissa, writing gp_ascmon.
    ''' </summary>
    Private Sub num_xmonte_ISNumTextChanging1(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xmonte.ISNumTextChanging
        Err_prov.SetError(num_xmonte, "")
        Dim minp, maxp As Double
        minp = CalcolaMinX()
        maxp = CalcolaMaxX()
        If e.ValoreNuovo > minp * 100.0 And e.ValoreNuovo < maxp * 100.0 Then
            e.ConsentiModifica = True
            gp_ascmon = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            Err_prov.SetError(num_xmonte, "Valore non compreso nei limiti del pendio")
        End If
    End Sub

    ''' <summary>
    ''' Any strictly positive area is accepted and stored in m²; zero or negative input is refused
    ''' and the global left unchanged.
    ''' </summary>
    Private Sub num_areamindi_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_areamindi.ISNumTextChanging
        Err_prov.SetError(num_areamindi, "")
        If e.ValoreNuovo > 0.0 Then
            e.ConsentiModifica = True
            gp_amindi = UMis.ConvertiSuperficie(e.ValoreNuovo, UMis.UnitaSuperficie.cmq, UMis.UnitaSuperficie.mq)
        Else
            Err_prov.SetError(num_areamindi, "Valore troppo piccolo")
        End If
    End Sub

    ''' <summary>
    ''' Same positivity rule for the upper area bound.
    ''' </summary>
    Private Sub num_areamagdi_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_areamagdi.ISNumTextChanging
        Err_prov.SetError(num_areamagdi, "")
        If e.ValoreNuovo > 0.0 Then
            e.ConsentiModifica = True
            gp_amagdi = UMis.ConvertiSuperficie(e.ValoreNuovo, UMis.UnitaSuperficie.cmq, UMis.UnitaSuperficie.mq)
        Else
            Err_prov.SetError(num_areamagdi, "Valore troppo piccolo")
        End If
    End Sub

    ''' <summary>
    ''' The flag set is rebuilt from nessuno, so options left unchecked clear their bits; the
    ''' thresholds were already stored by the edit handlers and are kept even for unchecked options.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        gp_filtro = Filtro.nessuno
        If rb_nfsmin.Checked Then
            gp_filtro = gp_filtro Or Filtro.nfsminore
        End If
        If rb_fsmindi.Checked Then
            gp_filtro = gp_filtro Or Filtro.fsminoredi
        End If
        If rb_fsmagdi.Checked Then
            gp_filtro = gp_filtro Or Filtro.fsmaggioredi
        End If
        If rb_xvalle.Checked Then
            gp_filtro = gp_filtro Or Filtro.xvalle
        End If
        If rb_xmonte.Checked Then
            gp_filtro = gp_filtro Or Filtro.xmonte
        End If
        If rb_amindi.Checked Then
            gp_filtro = gp_filtro Or Filtro.areamindi
        End If
        If rb_amagdi.Checked Then
            gp_filtro = gp_filtro Or Filtro.areamagdi
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Restoring the snapshot undoes edits already written to the globals; DialogResult is not set
    ''' here.
    ''' </summary>
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        backup_ripristina()
        Me.Close()

    End Sub

#End Region

End Class
