' Menu and toolbar handlers of the main form that drive the slope-stability workflow and the
' drawing view. The workflow runs in this order: generate slip surfaces through the
' AnalisiGenerali dialog, compute safety factors through the Elabora dialog, then show the minimum
' or export results. Shared module state links the steps. gp_nsuptot counts circular surfaces and
' gp_nsuper counts generic ones. gp_calces records that a calculation succeeded and gates the
' minimum and report commands. gp_cosdisegn records what is currently drawn so later redraws
' repeat it. Most toolbar buttons and their menu twins call the same routine, and every drawing
' change goes to m_minicad.
Option Strict Off
Option Explicit On
Imports OmniaIS.Cad
Partial Public Class Principale
    Inherits Form

    ''' <summary>
    ''' Generates slip surfaces from the settings in the AnalisiGenerali dialog. Without a
    ''' stratigraphy there is nothing to cut, so the handler stops before opening the dialog.
    ''' gp_calcatt stays True while the dialog and the generation run and is cleared at the end on
    ''' every path past the guard. An OK result generates surfaces now, a Yes result starts
    ''' interactive drawing, and any other result changes nothing.
    ''' </summary>
    Private Sub GeneraliCalcoloToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GeneraliCalcoloToolStripMenuItem.Click
        If gp_numstra <= 0 Then
            MessageBox.Show("Impossibile creare superfici di scorrimento perchè" & vbCrLf & "non è stata definita la stratigrafia.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Marks a calculation as active for the length of the dialog and the generation; it is
        ' reset to False after the With block.
        gp_calcatt = True
        With New AnalisiGenerali
            .StartPosition = FormStartPosition.Manual
            .Location = New Point(100, 100)
            Dim dialog_result As DialogResult = .ShowDialog(Me)
            Dim i As Integer
            Dim errore As String
            Dim testomet As String
            Dim msg_crit As String
            ' OK means generate now, either circular surfaces (centres grid) or generic ones; the
            ' two kinds keep separate counters.
            If dialog_result = Windows.Forms.DialogResult.OK Then
                'vediamo se è circolare....
                If gp_nsuptot > 0 Then
                    ' Earlier surfaces and results are cleared and the drawing refreshed, so the
                    ' new set does not overlap the old one.
                    CancellaRisultati(True)
                    CadDisegnaTutto(False)
                End If
                If gp_suprot = SuperficiRottura.circolare Then
                    'circolare
                    m_minicad.CadSospendiDisegno = True
                    ' All centre-based drawing happens while CAD refresh is suspended; it is
                    ' resumed only after the surface text has been gathered.
                    DisegnaMagliaCentri(m_minicad, True)
                    If gp_supcir = SuperficiCircolari.limitata Then DisegnaLimiti(m_minicad)
                    ' The "Superfiei" layer is activated and emptied first, so the circles drawn
                    ' below replace any left from a previous run instead of adding to them.
                    m_minicad.CadLivelli.Attiva("Superfici")
                    m_minicad.CadSvuotaLivelloAttivo()
                    ' Computes the circle points for each centre index from 0 to gp_ncentri - 1 in
                    ' parallel; the drawing itself is done afterwards in the sequential loop, one
                    ' centre at a time.
                    System.Threading.Tasks.Parallel.For(0, gp_ncentri, AddressOf PuntiCerchi)
                    For i = 0 To gp_ncentri - 1
                        DisegnaCerchi(m_minicad, i)
                        ' gp_nsuptot is only added to here, so the total builds on its value
                        ' before the loop; for example, three centres with 4, 0 and 2 surfaces add
                        ' 6.
                        gp_nsuptot = gp_nsuptot + gp_numsup(i)
                    Next
                    ' The tangent segment is drawn for both segment-based modes, and the reference
                    ' points for both point-based modes; the other modes draw neither.
                    If gp_supcir = SuperficiCircolari.tgsegmento Or gp_supcir = SuperficiCircolari.soprasegmento Then
                        DisegnaSegmentoTangente(m_minicad)
                    End If
                    If gp_supcir = SuperficiCircolari.perunpunto Then
                        DisegnaPunti(m_minicad)
                    ElseIf gp_supcir = SuperficiCircolari.perduepunti Then
                        DisegnaPunti(m_minicad)
                    End If
                    ' errore and testomet start empty and are passed to TestoAttiviNeiCalcoli, and
                    ' then appended to the summary message.
                    errore = ""
                    testomet = ""
                    msg_crit = ""
                    TestoAttiviNeiCalcoli(errore, testomet)
                    m_minicad.CadSospendiDisegno = False
                    'testiamo solo adesso perchè sarebbe inutile fare tutti i calcoli per generale il panel
                    gp_cosdisegn = CosaDisegno.superfici
                    ' The summary uses gp_nsuptot, the same counter that
                    ' ElaboraToolStripMenuItem_Click checks for circular surfaces; 0, 1 and more
                    ' than 1 each get their own wording.
                    If gp_nsuptot > 1 Then
                        MessageBox.Show("Sono state generate " & gp_nsuptot & " superfici di scivolamento." & vbCrLf & "Il numero di centri è pari a " & gp_ncentri & "." & vbCrLf & errore & vbCrLf & testomet & vbCrLf & msg_crit, g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf gp_nsuptot = 1 Then
                        MessageBox.Show("E' stata generata 1 superficie di scivolamento." & vbCrLf & "Il numero di centri è pari a " & gp_ncentri & "." & vbCrLf & errore & vbCrLf & testomet & vbCrLf & msg_crit, g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf gp_nsuptot = 0 Then
                        MessageBox.Show("Non sono state generate superfici di scivolamento." & vbCrLf & "Il numero di centri è pari a " & gp_ncentri & "." & vbCrLf & errore & vbCrLf & testomet & vbCrLf & msg_crit, g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' The status bar pane shows the selected standard; any value other than the
                    ' three listed, including none, gives the "no standard" text.
                    Select Case gp_norma
                        Case Norma.dm88
                            sb_pan1.Text = "Normativa selezionata: D.M. 1988 + D.M. 1996"
                        Case Norma.ec7
                            sb_pan1.Text = "Normativa selezionata: Eurocodice 7 + Ordinanza 3274"
                        Case Norma.ntc08
                            sb_pan1.Text = "Normativa selezionata: Nuove Norme Tecniche 2008"
                        Case Else
                            sb_pan1.Text = "Nessuna normativa selezionata"
                    End Select
                ElseIf gp_suprot = SuperficiRottura.generica Then
                    ' Generic surfaces are computed by PuntiSuperficiGeneriche and then drawn,
                    ' with CAD refresh suspended in between.
                    m_minicad.CadSospendiDisegno = True
                    PuntiSuperficiGeneriche()
                    DisegnaSuperficiGenriche(m_minicad)
                    m_minicad.CadSospendiDisegno = False
                    errore = ""
                    testomet = ""
                    msg_crit = ""
                    TestoAttiviNeiCalcoli(errore, testomet)

                    gp_cosdisegn = CosaDisegno.superfici
                    ' Generic surfaces are counted in gp_nsuper, not gp_nsuptot, which is why this
                    ' message and the Elabora guard read a different counter from the circular
                    ' branch.
                    If gp_nsuper > 1 Then
                        MessageBox.Show("Sono state generate " & gp_nsuper & " superfici di scivolamento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf gp_nsuper = 1 Then
                        MessageBox.Show("E' stata generata 1 superficie di scivolamento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf gp_nsuper = 0 Then
                        MessageBox.Show("Non sono state generate superfici di scivolamento.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Select Case gp_norma
                        Case Norma.dm88
                            sb_pan1.Text = "Normativa selezionata: D.M. 1988 + D.M. 1996"
                        Case Norma.ec7
                            sb_pan1.Text = "Normativa selezionata: Eurocodice 7 + Ordinanza 3274"
                        Case Norma.ntc08
                            sb_pan1.Text = "Normativa selezionata: Nuove Norme Tecniche 2008"
                        Case Else
                            sb_pan1.Text = "Nessuna normativa selezionata"
                    End Select
                End If
            ElseIf dialog_result = Windows.Forms.DialogResult.Yes Then
                'metto subito dopo perchè....elimina anche le superfici se ci sono
                If gp_nsuptot > 0 Then
                    ' Circular results are cleared with the same flag as in the OK branch; for
                    ' generic surfaces False is passed.
                    CancellaRisultati(gp_suprot = SuperficiRottura.circolare)
                    CadDisegnaTutto(False)
                End If

                ' Starts interactive drawing of the tangent segment for the two segment-based
                ' modes, whatever the surface type.
                If gp_supcir = SuperficiCircolari.tgsegmento Or gp_supcir = SuperficiCircolari.soprasegmento Then
                    FunzAvvia(NumeroFunzione.DisegnaSegmentoTangente)
                End If
                ' A generic surface is drawn by hand only when the generic type is combined with
                ' the drawing input mode.
                If gp_suprot = SuperficiRottura.generica And gp_insnpu = InserimStrati.disegno Then
                    FunzAvvia(NumeroFunzione.DisegnaSuperficieGener)
                End If
            End If
        End With
        gp_calcatt = False
        ' Hides the method combo after any generation; RiempiComboMetodi shows it again only after
        ' a calculation that fills it.
        cb_metodi.Visible = False
        '*****************************************************************************************************************
    End Sub
    ''' <summary>
    ''' Toolbar twin of the menu command; it delegates so both run the same checks.
    ''' </summary>
    Private Sub GeneraliCalcolo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GeneraliCalcolo.Click
        GeneraliCalcoloToolStripMenuItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Runs the safety-factor calculation through the Elabora dialog after three checks in order:
    ''' surfaces exist for the selected type, at least one method is chosen, and a standard is set.
    ''' Each failed check shows a warning and exits before anything is changed. When all pass, CAD
    ''' refresh stays suspended for the whole dialog, and gp_calces ends up True only if the combo
    ''' of computed methods could be filled.
    ''' </summary>
    Private Sub ElaboraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ElaboraToolStripMenuItem.Click
        ' The surface check reads the counter that matches the surface type: gp_nsuptot for
        ' circular and gp_nsuper for generic.
        If gp_nsuptot = 0 And gp_suprot = SuperficiRottura.circolare Then
            MessageBox.Show("Impossibile effettuare il calcolo perchè" & vbCrLf & "non sono state generate supefici di scivolamento", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf gp_nsuper = 0 And gp_suprot = SuperficiRottura.generica Then
            MessageBox.Show("Impossibile effettuare il calcolo perchè" & vbCrLf & "non sono state generate supefici di scivolamento", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Every method flag must be tested here; a method added later also has to be added to this
        ' check, to NumeroMetodi and to RiempiComboMetodi.
        If gp_fellen = False And gp_bishop = False And gp_janbus = False And gp_janbuc = False And gp_morpri = False And gp_spence = False And gp_sarma = False Then
            MessageBox.Show("Impossibile effettuare il calcolo perchè" & vbCrLf & "non sono stati scelti i metodi", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If gp_norma = Norma.nessuna Then
            MessageBox.Show("Prima di effettuare i calcoli occorre procedere con" & vbCrLf & "la scelta della normativa a cui riferirsi.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' The profile orientation is checked before the counts and clearing that prepare the
            ' run.
            ControllaOrientamentoProfilo()
            m_minicad.CadSospendiDisegno = True
            cb_metodi.Visible = False
            ' Counts the chosen methods into gp_nfs and clears the per-method "_on" flags before
            ' the dialog runs.
            NumeroMetodi()
            ' Earlier results are cleared with False, unlike the True passed during generation.
            CancellaRisultati(False)
            Dim dialog_result As Windows.Forms.DialogResult
            With New Elabora
                dialog_result = .ShowDialog(Me)
                If dialog_result = Windows.Forms.DialogResult.OK Then
                    'il calcolo FS è ok....riempio il combo con i tipi di metodi calcolati
                    If RiempiComboMetodi() Then
                        gp_calces = True
                    Else
                        gp_calces = False
                    End If
                    ' The minimum safety factor is drawn right after a successful run, whether or
                    ' not the combo was filled.
                    gp_cosdisegn = CosaDisegno.fsminimo
                    FsMinimo()
                Else
                    ' No marks a failed or cancelled run: results are flagged as not computed and
                    ' the minimum of one method is reset.
                    If dialog_result = Windows.Forms.DialogResult.No Then
                        gp_calces = False
                        ' Only the first method in this order that is both chosen and "_on" has
                        ' its minimum zeroed. For example, if Bishop and Fellenius are both on,
                        ' only gp_fsbish_min becomes 0.
                        If gp_bishop = True And gp_bishop_on = True Then
                            gp_fsbish_min = 0
                        ElseIf gp_fellen = True And gp_fellen_on = True Then
                            gp_fsfell_min = 0
                        ElseIf gp_janbus = True And gp_janbus_on = True Then
                            gp_fsjanb_s_min = 0
                        ElseIf gp_janbuc = True And gp_janbuc_on = True Then
                            gp_fsjanb_c_min = 0
                        ElseIf gp_morpri = True And gp_morpri_on = True Then
                            gp_fsmopr_min = 0
                        ElseIf gp_spence = True And gp_spence_on = True Then
                            gp_fsspen_min = 0
                        ElseIf gp_sarma = True And gp_sarma_on = True Then
                            gp_fssarm_min = 0
                        End If
                        ' All "_on" flags are then cleared, whichever branch above was taken.
                        gp_fellen_on = False
                        gp_bishop_on = False
                        gp_janbus_on = False
                        gp_janbuc_on = False
                        gp_morpri_on = False
                        gp_spence_on = False
                        gp_sarma_on = False

                    End If
                End If
            End With
            m_minicad.CadSospendiDisegno = False
        End If
        ' gp_calcatt is cleared here, but the early exits above return before reaching this line.
        gp_calcatt = False
    End Sub
    ''' <summary>
    ''' Toolbar twin that delegates to the menu handler.
    ''' </summary>
    Private Sub Elabora_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Elabora.Click
        ElaboraToolStripMenuItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Redraws the minimum safety factor only after a successful calculation; otherwise it warns
    ''' and changes nothing.
    ''' </summary>
    Private Sub FsMinimo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FsMinimo1.Click

        If gp_calces = True Then
            gp_cosdisegn = CosaDisegno.fsminimo
            FsMinimo()
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" & vbCrLf & "del fattore di sicurezza.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Same behaviour as the toolbar button above, including setting gp_cosdisegn so later redraws
    ''' repeat the minimum view.
    ''' </summary>
    Private Sub FsMinimoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FsMinimoToolStripMenuItem.Click
        If gp_calces = True Then
            gp_cosdisegn = CosaDisegno.fsminimo
            FsMinimo()
        Else
            MessageBox.Show("Non è stato eseguito il calcolo" & vbCrLf & "del fattore di sicurezza.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds cb_metodi from the chosen method flags and returns True when at least one method
    ''' was added. The order is fixed: Fellenius, Bishop, Janbu simplified, Janbu complete,
    ''' GLE/Morgenstern-Price, Spencer, Sarma. gp_metodo becomes the first method added, which
    ''' matches the SelectedIndex of 0 set at the end. For example, with only Bishop and Spencer
    ''' chosen, the items are BISHOP and SPENCER, gp_nfs is 2 and gp_metodo is bishop.
    ''' </summary>
    Private Function RiempiComboMetodi() As Boolean
        ' Old items are removed first so repeated runs do not duplicate names.
        If cb_metodi.Items.Count > 0 Then
            cb_metodi.Items.Clear()
        End If
        cb_metodi.BeginUpdate()
        gp_nfs = 0
        gp_palsce = 0
        ' Starts False, so only the first chosen method in the fixed order sets gp_metodo.
        Dim metodo_scelto As Boolean

        If gp_fellen = True Then
            gp_nfs = gp_nfs + 1
            cb_metodi.Items.Add("FELLENIUS")
            If metodo_scelto = False Then
                'metto come metodo da visualizzare il primo della lista
                metodo_scelto = True
                gp_metodo = MetodiStrisce.fellenius
            End If
        End If
        If gp_bishop = True Then
            cb_metodi.Items.Add("BISHOP")
            If metodo_scelto = False Then
                'metto come metodo da visualizzare il primo della lista
                metodo_scelto = True
                gp_metodo = MetodiStrisce.bishop
            End If
            gp_nfs = gp_nfs + 1
        End If
        If gp_janbus = True Then
            gp_nfs = gp_nfs + 1
            cb_metodi.Items.Add("JANBU SEMPLIFICATO")
            If metodo_scelto = False Then
                'metto come metodo da visualizzare il primo della lista
                metodo_scelto = True
                gp_metodo = MetodiStrisce.janbusem
            End If
        End If
        If gp_janbuc = True Then
            gp_nfs = gp_nfs + 1
            cb_metodi.Items.Add("JANBU COMPLETO")
            If metodo_scelto = False Then
                'metto come metodo da visualizzare il primo della lista
                metodo_scelto = True
                gp_metodo = MetodiStrisce.janbucom
            End If
        End If
        If gp_morpri = True Then
            gp_nfs = gp_nfs + 1
            cb_metodi.Items.Add("GLE/Morgestern-Price")
            If metodo_scelto = False Then
                'metto come metodo da visualizzare il primo della lista
                metodo_scelto = True
                gp_metodo = MetodiStrisce.morgprice
            End If
        End If
        If gp_spence = True Then
            gp_nfs = gp_nfs + 1
            cb_metodi.Items.Add("SPENCER")
            If metodo_scelto = False Then
                'metto come metodo da visualizzare il primo della lista
                metodo_scelto = True
                gp_metodo = MetodiStrisce.spencer
            End If
        End If
        If gp_sarma = True Then
            gp_nfs = gp_nfs + 1
            cb_metodi.Items.Add("SARMA")
            If metodo_scelto = False Then
                'metto come metodo da visualizzare il primo della lista
                metodo_scelto = True
                gp_metodo = MetodiStrisce.sarma
            End If
        End If
        ' EndUpdate is called on both branches to pair with the BeginUpdate above; with no items
        ' the combo stays hidden and the result is False.
        If cb_metodi.Items.Count > 0 Then
            cb_metodi.SelectedIndex = 0
            cb_metodi.Visible = True
            cb_metodi.EndUpdate()
            Return True
        Else
            cb_metodi.Visible = False
            cb_metodi.EndUpdate()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Counts the chosen methods into gp_nfs using the same seven flags as RiempiComboMetodi, so
    ''' both give the same count, and clears every per-method "_on" flag. It also sets gp_calcatt to
    ''' True and resets gp_palsce to 0 before a calculation.
    ''' </summary>
    Public Sub NumeroMetodi()
        gp_nfs = 0
        gp_palsce = 0
        gp_calcatt = True
        gp_fellen_on = False
        gp_bishop_on = False
        gp_janbus_on = False
        gp_janbuc_on = False
        gp_morpri_on = False
        gp_spence_on = False
        gp_sarma_on = False
        If gp_fellen = True Then
            gp_nfs = gp_nfs + 1
        End If
        If gp_bishop = True Then
            gp_nfs = gp_nfs + 1
        End If
        If gp_janbus = True Then
            gp_nfs = gp_nfs + 1
        End If
        If gp_janbuc = True Then
            gp_nfs = gp_nfs + 1
        End If
        If gp_morpri = True Then
            gp_nfs = gp_nfs + 1
        End If
        If gp_spence = True Then
            gp_nfs = gp_nfs + 1
        End If
        If gp_sarma = True Then
            gp_nfs = gp_nfs + 1
        End If
    End Sub
    ''' <summary>
    ''' Draws the minimum safety-factor result with CAD refresh suspended; the centres grid is
    ''' redrawn only for circular surfaces, since generic surfaces have no centres.
    ''' </summary>
    Public Sub FsMinimo()

        m_minicad.CadSospendiDisegno = True
        DisegnaFSMin(m_minicad)
        If gp_suprot = SuperficiRottura.circolare Then
            DisegnaMagliaCentri(m_minicad, True)
        End If
        m_minicad.CadSospendiDisegno = False
        '**********
    End Sub
    ''' <summary>
    ''' Opens the report options and, on OK, saves the report through ModuloRelazione.CreaRelazione;
    ''' it needs a completed calculation (gp_calces).
    ''' </summary>
    Private Sub RelazioneToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RelazioneToolStripMenuItem1.Click
        If gp_calces = True Then
            Dim dialog_result As DialogResult
            With New Relazione

                dialog_result = .ShowDialog(Me)
                If dialog_result = Windows.Forms.DialogResult.OK Then
                    ' The report builder is passed as a delegate together with SaveFileDialog1, so
                    ' choosing the file and writing it are handled by the g_dp call.
                    g_dp.ProgSalvaRelazione(SaveFileDialog1, AddressOf ModuloRelazione.CreaRelazione, True, True, String.Empty)
                End If
            End With
        Else
            MessageBox.Show("Occorre eseguire il calcolo" & vbCrLf & "del fattore di sicurezza.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Exports the whole CAD drawing to DXF including hatches.
    ''' </summary>
    Private Sub EsportaInDXFToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EsportaInDXFToolStripMenuItem1.Click
        Dim opz_dxf As New OpzEsportaDxf
        opz_dxf.EsportaRetini = True
        g_dp.ProgSalvaDXF(SaveFileDialog1, m_minicad, opz_dxf)
    End Sub
    ''' <summary>
    ''' Exports only the strata to DXF. They are drawn into a temporary drawing that has a single
    ''' "Strati" layer, and hatches are excluded.
    ''' </summary>
    Private Sub EsportaInDXFToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EsportaInDXFToolStripMenuItem2.Click
        Dim opz_dxf As New OpzEsportaDxf
        opz_dxf.EsportaRetini = False
        Dim minicad_temp As New OmniaIS.CadDisegno
        ' The layer is created and made snappable, selectable and readable before DisegnaStrati
        ' draws into it.
        minicad_temp.Livelli.Crea("Strati", True)
        minicad_temp.Livelli.StatoIntrappolabile("Strati") = True
        minicad_temp.Livelli.StatoSelezionabile("Strati") = True
        minicad_temp.Livelli.StatoLeggibile("Strati") = True
        DisegnaStrati(minicad_temp)
        g_dp.ProgSalvaDXF(SaveFileDialog1, minicad_temp, opz_dxf)
    End Sub
    ''' <summary>
    ''' Same flow as the report menu item: it needs gp_calces, shows the options, and saves on OK.
    ''' </summary>
    Private Sub CreaHtml_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CreaRelazione.Click
        If gp_calces = True Then
            Dim dialog_result As DialogResult
            With New Relazione

                dialog_result = .ShowDialog(Me)
                If dialog_result = Windows.Forms.DialogResult.OK Then
                    g_dp.ProgSalvaRelazione(SaveFileDialog1, AddressOf ModuloRelazione.CreaRelazione, True, True, String.Empty)
                End If
            End With
        Else
            MessageBox.Show("Occorre eseguire il calcolo" & vbCrLf & "del fattore di sicurezza.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    '********************************************************************************************************************
    Private Sub ColoreSfondoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Sets the form's own background, whereas ColoreSfondo_Click colours the content panel and
        ' the CAD view.
        If dlg_colore.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.BackColor = dlg_colore.Color
        End If
    End Sub
    Private Sub ContattiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContattiToolStripMenuItem.Click
        ' Both "Contatti" commands open the information window with the same description text.
        g_dp.ApriInformazioni("Calcolo della stabilità dei pendii in terreni sciolti secondo i metodi all'equilibrio limite.", Me)
    End Sub
    Private Sub Contatti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Contatti.Click
        g_dp.ApriInformazioni("Calcolo della stabilità dei pendii in terreni sciolti secondo i metodi all'equilibrio limite.", Me)
    End Sub
    Private Sub ManualeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ManualeToolStripMenuItem.Click
        g_dp.ApriManualePDF()
    End Sub
    Private Sub Manuale_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Manuale.Click
        g_dp.ApriManualePDF()
    End Sub
    ''' <summary>
    ''' The content panel and the CAD control get the same colour so the view looks continuous.
    ''' </summary>
    Private Sub ColoreSfondo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ColoreSfondo.Click
        If dlg_colore.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ToolStripContainer1.ContentPanel.BackColor = dlg_colore.Color
            m_minicad.BackColor = dlg_colore.Color
        End If
    End Sub
    ''' <summary>
    ''' Launches the system calculator and warns if the launch reports failure; the toolbar twin
    ''' below does the same.
    ''' </summary>
    Private Sub CalcolatriceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalcolatriceToolStripMenuItem.Click
        If OmniaIS.App.AvviaCalcolatrice() = False Then
            MessageBox.Show("Errore nell'apertura della calcolatrice di Windows", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub Calcolatrice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Calcolatrice.Click
        If OmniaIS.App.AvviaCalcolatrice() = False Then
            MessageBox.Show("Errore nell'apertura della calcolatrice di Windows", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub InvioFilePerAssistenzaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InvioFilePerAssistenzaToolStripMenuItem.Click
        ' Sends files for support, passing ModuloApriSalva.FileSalva as the delegate that writes
        ' the project file.
        g_dp.ApriInvioEMailPerAssistenza(Me, SaveFileDialog1, AddressOf ModuloApriSalva.FileSalva)
    End Sub
    Private Sub ModalitàDEMOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ModalitàDEMOToolStripMenuItem.Click
        With New Demo
            .ShowDialog(Me)
        End With
    End Sub
    ''' <summary>
    ''' Changes only the CAD background, leaving the panel around it as it is.
    ''' </summary>
    Private Sub ColoreMiniCadToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ColoreMiniCadToolStripMenuItem.Click
        If Me.dlg_colore.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_minicad.BackColor = dlg_colore.Color
        End If
    End Sub
    ''' <summary>
    ''' Copies the whole drawing to the clipboard.
    ''' </summary>
    Private Sub CopiaImmagineToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopiaImmagineToolStripMenuItem.Click
        m_minicad.CadAppuntiCopiaTutto()
    End Sub
    ''' <summary>
    ''' The save dialog is shared with other commands, so its filter, extension and default name are
    ''' reset on every use.
    ''' </summary>
    Private Sub SalvaImmagineToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SalvaImmagineToolStripMenuItem.Click
        SaveFileDialog1.Filter = "file JPG (*.jpg)|*.jpg|Tutti i file (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.DefaultExt = "jpg"
        SaveFileDialog1.FileName = "*.jpg"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The bitmap is built from the CAD view with 1200 passed to CadImmagineBitmap; Using
            ' disposes it after it is saved as JPEG.
            Using bmp As System.Drawing.Bitmap = m_minicad.CadImmagineBitmap(1200)
                bmp.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Toolbar buttons act as toggles: clicking a button that is already checked cancels the active
    ''' function through FunzAnnulla instead of starting it again.
    ''' </summary>
    Private Sub Polilinea_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Polilinea.Click
        If Polilinea.Checked = True Then
            FunzAnnulla()
            Exit Sub
        End If
        '***********************************************************************************************
        FunzAvvia(NumeroFunzione.DisegnaStratoPolilinea)
    End Sub
    ''' <summary>
    ''' The menu twin starts the function without the toggle check.
    ''' </summary>
    Private Sub PolilineaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PolilineaToolStripMenuItem.Click
        FunzAvvia(NumeroFunzione.DisegnaStratoPolilinea)
    End Sub
    ''' <summary>
    ''' Same toggle pattern: cancel if already checked, otherwise start adding a point.
    ''' </summary>
    Private Sub Taglia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Taglia.Click
        If Taglia.Checked = True Then
            FunzAnnulla()
            Exit Sub
        End If
        '***********************************************************************************************
        FunzAvvia(NumeroFunzione.AggiungiPuntoForbice)
    End Sub
    Private Sub AggiungiPuntoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AggiungiPuntoToolStripMenuItem.Click
        FunzAvvia(NumeroFunzione.AggiungiPuntoForbice)
    End Sub
    ''' <summary>
    ''' Same toggle pattern for moving a point.
    ''' </summary>
    Private Sub SpostaPunto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpostaPunto.Click
        If SpostaPunto.Checked = True Then
            FunzAnnulla()
            Exit Sub
        End If
        '***********************************************************************************************
        FunzAvvia(NumeroFunzione.SpostaPunto)
    End Sub
    Private Sub SpostaPuntoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpostaPuntoToolStripMenuItem.Click
        FunzAvvia(NumeroFunzione.SpostaPunto)
    End Sub
    ''' <summary>
    ''' Same toggle pattern for deleting a point.
    ''' </summary>
    Private Sub EliminaPunto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EliminaPunto.Click
        If EliminaPunto.Checked = True Then
            FunzAnnulla()
            Exit Sub
        End If
        '****************************************************************************************************************
        FunzAvvia(NumeroFunzione.EliminaPunto)
    End Sub
    Private Sub EliminaPuntoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EliminaPuntoToolStripMenuItem.Click
        FunzAvvia(NumeroFunzione.EliminaPunto)
    End Sub
    ''' <summary>
    ''' Same toggle pattern for deleting strata.
    ''' </summary>
    Private Sub EliminaStrati_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EliminaStrati.Click
        If EliminaStrati.Checked = True Then
            FunzAnnulla()
            Exit Sub
        End If
        '****************************************************************************************************************
        FunzAvvia(NumeroFunzione.EliminaStrati)
    End Sub
    Private Sub EliminaStratiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EliminaStratiToolStripMenuItem.Click
        FunzAvvia(NumeroFunzione.EliminaStrati)
    End Sub

    ''' <summary>
    ''' The toolbar button only redraws; the menu twin below flips the button's Checked state first,
    ''' so the button holds the display option in both cases.
    ''' </summary>
    Private Sub Vertici_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Vertici.Click
        'questa è la procedura che gestisce la visualizzazione dei punti informativi
        '*************************************************************************************************************
        'finito con le info...ridisegno tutto
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Flips the toolbar button's check, then redraws everything.
    ''' </summary>
    Private Sub VerticiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VerticiToolStripMenuItem.Click
        Vertici.Checked = Not Vertici.Checked
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Redraws only; the checked state is kept on the toolbar button.
    ''' </summary>
    Private Sub NumeroVertici_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NumeroVertici.Click
        'questa è la procedura che gestisce la visualizzazione dei punti informativi
        '*************************************************************************************************************
        'finito con le info...ridisegno tutto
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Flips the NumeroVertici button's check, then redraws.
    ''' </summary>
    Private Sub NumeroVerticiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NumeroVerticiToolStripMenuItem.Click
        NumeroVertici.Checked = Not NumeroVertici.Checked
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Redraws only; the checked state is kept on the toolbar button.
    ''' </summary>
    Private Sub CoordVertici_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CoordVertici.Click
        'questa è la procedura che gestisce la visualizzazione dei punti informativi
        '*************************************************************************************************************
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Flips the CoordVertici button's check, then redraws.
    ''' </summary>
    Private Sub CoordinateVerticiToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CoordinateVerticiToolStripMenuItem1.Click
        CoordVertici.Checked = Not CoordVertici.Checked
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Redraws only; the checked state is kept on the toolbar button.
    ''' </summary>
    Private Sub NomeInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NomeInfo.Click
        'questa è la procedura che gestisce la visualizzazione dei punti informativi
        '*************************************************************************************************************
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Flips the NomeInfo button's check, then redraws.
    ''' </summary>
    Private Sub NomeInfoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NomeInfoToolStripMenuItem.Click
        NomeInfo.Checked = Not NomeInfo.Checked
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Redraws only; the checked state is kept on the toolbar button.
    ''' </summary>
    Private Sub OrigineAssi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OrigineAssi.Click
        'visualizzo le coordinate
        '******************************************************************************************************************************
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Flips the OrigineAssi button's check, then redraws.
    ''' </summary>
    Private Sub OrigineAssiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OrigineAssiToolStripMenuItem.Click
        OrigineAssi.Checked = Not OrigineAssi.Checked
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Redraws only; the checked state is kept on the toolbar button.
    ''' </summary>
    Private Sub AssiLimiti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AssiLimiti.Click
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Flips the AssiLimiti button's check, then redraws.
    ''' </summary>
    Private Sub AssiLimitiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AssiLimitiToolStripMenuItem.Click
        AssiLimiti.Checked = Not AssiLimiti.Checked
        CadDisegnaTutto(False)
    End Sub
    ''' <summary>
    ''' Opens the display options for m_minicad and, on OK, repeats whatever gp_cosdisegn says is on
    ''' screen, so the new options take effect. The minimum is redrawn only if gp_calces is True,
    ''' and any other value of gp_cosdisegn leaves the drawing alone.
    ''' </summary>
    Private Sub OpzioniDisegnoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpzioniDisegnoToolStripMenuItem.Click
        Dim result As DialogResult
        With New OpzioniVisualizzazione
            .Minicad = m_minicad

            result = .ShowDialog(Me)
            If result = Windows.Forms.DialogResult.OK Then
                'ridisegno
                If gp_cosdisegn = CosaDisegno.coloraefiltro Then
                    SuperficiColorate(True)
                ElseIf gp_cosdisegn = CosaDisegno.fsminimo And gp_calces = True Then
                    'fs minimo
                    FsMinimo()
                ElseIf gp_cosdisegn = CosaDisegno.superfici Then
                    m_minicad.CadSospendiDisegno = True
                    DisegnaSuperfici(m_minicad)
                    m_minicad.CadSospendiDisegno = False
                ElseIf gp_cosdisegn = CosaDisegno.strisce Then
                    m_minicad.CadSospendiDisegno = True
                    If m_minicad.CadLivelli.Contiene("Strisce") = True Then
                        m_minicad.CadLivelli.Attiva("Strisce")
                        m_minicad.CadSvuotaLivelloAttivo()
                    End If
                    If m_minicad.CadLivelli.Contiene("Arco") = True Then
                        m_minicad.CadLivelli.Attiva("Arco")
                        m_minicad.CadSvuotaLivelloAttivo()
                    End If
                    m_minicad.CadSospendiDisegno = False
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Toolbar twin that delegates to the menu handler.
    ''' </summary>
    Private Sub OpzioniDisegno_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpzioniDisegno.Click
        OpzioniDisegnoToolStripMenuItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' m_eventoff blocks re-entry: it is True during the redraw below, so a click arriving then
    ''' returns at once.
    ''' </summary>
    Private Sub m_stru_opz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_stru_opz.Click
        If m_eventoff Then Return

        ' Any active CAD function is cancelled before the global parameters window opens.
        FunzAnnulla()
        Try
            ' The global parameters window is opened with a fixed key string, and any exception is
            ' shown as an error message, so the redraw below still runs.
            g_dp.ApriGestioneParametriGlobali("NortaDex", Me, c_msg_box)
        Catch ex As Exception
            MessageBox.Show(ex.Message, g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        m_eventoff = True
        CadDisegnaTutto(False)
        m_eventoff = False
    End Sub

End Class
