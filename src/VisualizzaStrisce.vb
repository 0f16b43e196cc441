' Shows the slip surfaces found by a slope analysis and lets the user pick one, redraw it with its
' slices, delete it, export it to DXF and, in one layout, read its safety factor. All selection
' lives in shared gp_ globals: the centre index, the selected surface per centre, the generic
' surface index, the surface counts and the result arrays. The up-down controls are mapped onto
' those indices, always shifting by one between the 1-based display and the 0-based arrays. Each
' change of selection follows the same order: store the index, fix the up-down ranges, refresh the
' labels, then redraw. The m_beventoff flag keeps the control events raised by those updates from
' running the handlers again.
Imports OmniaIS
Imports OmniaIS.Cad

Public Class VisualizzaStrisce

    Sub New()
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' When the global flag checked here is set, the form's fonts are scaled from a 96 dpi
        ' design base.
        If g_dp.ParGlo(0).ParBoolean(1) = True Then    'adatta form a dpi
            Call WGui.ScalaFontDpi(Me, 96)
        End If

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Must be set through Minicad before the form loads, because Load ends by redrawing into m_cad
    ''' and would fail on Nothing.
    ''' </summary>
    Private m_cad As CtrMiniCad

    Public Property Minicad() As CtrMiniCad
        Get
            Return (m_cad)
        End Get
        Set(ByVal Value As CtrMiniCad)
            m_cad = Value
        End Set
    End Property

    ' True per avere disegno non di selezione
    Private Sub AggiornaDisegno()
        ' The suspend flag is set before and cleared after the drawing, so whatever it holds back
        ' covers the whole batch.
        m_cad.CadSospendiDisegno = True
        AggiornaDisegno(m_cad, False)
        m_cad.CadSospendiDisegno = False
    End Sub

    ''' <summary>
    ''' With dxf True only the calculation and the slices or posts are produced; the arc, the grid
    ''' of centres, the centre and the generic surface outline are drawn only on screen.
    ''' </summary>
    Private Sub AggiornaDisegno(ByVal dis As ICadDisegno, ByVal dxf As Boolean)
        '-------------------------------------------------
        ' Disegna tutto
        '-------------------------------------------------

        If gp_suprot = SuperficiRottura.circolare Then     'rotazione circolare

            ' Disegna arco
            If Not dxf Then
                ' The arc is drawn for the selected centre and that centre's own selected surface,
                ' gp_supsel(gp_censel).
                Call DisegnaArco(dis, gp_censel, gp_supsel(gp_censel), gp_col_strisce)
            End If

            ' Calcolo
            Call CalcolaDatiStrisce(gp_censel, gp_supsel(gp_censel))

            ' Disegna paletti/strisce
            If gp_polig Then
                ' gp_polig chooses between slice outlines and posts, and both the screen and the
                ' DXF follow it.
                DisegnaVerticiStriscia(dis, gp_col_strisce)
            Else
                Call DisegnaPaletti(dis, gp_censel, gp_col_strisce)
            End If


            ' Disegna Maglia Centri e centro
            If Not dxf Then
                Call DisegnaMagliaCentri(dis, True)
                Call DisegnaCentro(dis, gp_censel, gp_col_strisce)
            End If

        ElseIf gp_suprot = SuperficiRottura.generica Then  'rotazione generica

            If Not dxf Then
                Call DisegnaSupGen(dis, gp_supgen_sel, gp_col_strisce, True)
            End If
            ' The slice data for the selected generic surface is computed before the slices are
            ' drawn, as in the circular branch.
            CalcolaDatiStrisceSupGen(gp_supgen_sel)

            ' Disegna paletti/strisce
            If gp_polig Then
                DisegnaVerticiStriscia(dis, gp_col_strisce)
            Else
                ' Generic surfaces have no centre, so 0 is passed where the circular branch passes
                ' gp_censel.
                Call DisegnaPaletti(dis, 0, gp_col_strisce)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Picks a wording for zero, one or many surfaces; centre numbers are shown 1-based, so
    ''' gp_censel 0 reads as centre n° 1.
    ''' </summary>
    Private Sub AggiornaTestoNumSup()
        If gp_suprot = SuperficiRottura.circolare Then
            If gp_numsup(gp_censel) = 0 Then
                lb_superifici.Text = "Non sono state generate superfici per il centro n° " & CType(gp_censel + 1, String)
            ElseIf gp_numsup(gp_censel) = 1 Then
                lb_superifici.Text = "E' stata generata " & CType(gp_numsup(gp_censel), String) & _
                                      " superficie per il centro n° " & CType(gp_censel + 1, String)
            Else
                lb_superifici.Text = "Sono state generate " & CType(gp_numsup(gp_censel), String) & _
                    " superfici per il centro n° " & CType(gp_censel + 1, String)
            End If
        ElseIf gp_suprot = SuperficiRottura.generica Then

            If gp_nsuper = 0 Then
                lb_superifici.Text = "Non sono state generate superfici"
                ' Only the generic branch enables or disables the surface up-down here; in the
                ' circular case the callers do it.
                ud_superfici.Enabled = False
            Else
                lb_superifici.Text = "Sono state generate " & CType(gp_nsuper, String) & " superfici"
                ud_superfici.Enabled = True
            End If

        End If
    End Sub

    Private Sub AggiornaTestoFS()
        Dim str As String

        ' With no surfaces for the centre there is no cell to read, so a fixed zero is shown and
        ' the method returns.
        If gp_suprot = SuperficiRottura.circolare And gp_numsup(gp_censel) <= 0 Then
            lb_fs.Text = "FATTORE DI SICUREZZA: 0.000"
            Return
        End If

        ' The checkbox switches between ten decimals and three, so 1.23456 shows as 1.2345600000
        ' or as 1.235, with the separator of the current culture.
        str = "F. DI SIC.: {0:N10}"
        If cb_fs_arrot.Checked Then str = "FATTORE DI SICUREZZA: {0:N3}"

        If gp_suprot = SuperficiRottura.circolare Then     'rotazione circolare
            If gp_metodo = MetodiStrisce.fellenius Then
                ' Circular results are indexed by surface, then centre: gp_supsel(gp_censel) picks
                ' the row, gp_censel the column.
                lb_fs.Text = String.Format(str, gp_fsfellen(gp_supsel(gp_censel), gp_censel))
            ElseIf gp_metodo = MetodiStrisce.bishop Then
                lb_fs.Text = String.Format(str, gp_fsbishop(gp_supsel(gp_censel), gp_censel))
            ElseIf gp_metodo = MetodiStrisce.janbusem Then
                lb_fs.Text = String.Format(str, gp_fsjanbus(gp_supsel(gp_censel), gp_censel))
            ElseIf gp_metodo = MetodiStrisce.janbucom Then
                lb_fs.Text = String.Format(str, gp_fsjanbuc(gp_supsel(gp_censel), gp_censel))
            ElseIf gp_metodo = MetodiStrisce.morgprice Then
                lb_fs.Text = String.Format(str, gp_fsmorpri(gp_supsel(gp_censel), gp_censel))
            ElseIf gp_metodo = MetodiStrisce.spencer Then
                lb_fs.Text = String.Format(str, gp_fsspence(gp_supsel(gp_censel), gp_censel))
            ElseIf gp_metodo = MetodiStrisce.sarma Then
                lb_fs.Text = String.Format(str, gp_fssarma(gp_supsel(gp_censel), gp_censel))

            End If

        ElseIf gp_suprot = SuperficiRottura.generica Then  'rotazione generica
            If gp_metodo = MetodiStrisce.fellenius Then
                ' Generic results have one index, the selected generic surface.
                lb_fs.Text = String.Format(str, gp_fsfell_sgen(gp_supgen_sel))
            ElseIf gp_metodo = MetodiStrisce.bishop Then
                lb_fs.Text = String.Format(str, gp_fsbish_sgen(gp_supgen_sel))
            ElseIf gp_metodo = MetodiStrisce.janbusem Then
                lb_fs.Text = String.Format(str, gp_fsjans_sgen(gp_supgen_sel))
            ElseIf gp_metodo = MetodiStrisce.janbucom Then
                lb_fs.Text = String.Format(str, gp_fsjanc_sgen(gp_supgen_sel))
            ElseIf gp_metodo = MetodiStrisce.spencer Then
                lb_fs.Text = String.Format(str, gp_fsspen_sgen(gp_supgen_sel))
            ElseIf gp_metodo = MetodiStrisce.morgprice Then
                lb_fs.Text = String.Format(str, gp_fsmpri_sgen(gp_supgen_sel))
            ElseIf gp_metodo = MetodiStrisce.sarma Then
                lb_fs.Text = String.Format(str, gp_fssarm_sgen(gp_supgen_sel))

            End If
        End If

    End Sub

    ''' <summary>
    ''' Set by every handler that changes control values; setting an up-down's Value, Minimum or
    ''' Maximum can raise ValueChanged, and the flag makes those nested events return at once.
    ''' </summary>
    Private m_beventoff As Boolean = False
    Private Sub VisualizzaStrisce_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fs As Double
        Dim i As Integer

        m_beventoff = True
        gp_selez = True

        '--------------------------------
        ' Impostazione centro selezionato
        '--------------------------------
        If gp_suprot = SuperficiRottura.circolare Then    'rotazione circolare
            ' A centre index left from an earlier run with more centres is reset to the first
            ' centre.
            If gp_censel >= gp_ncentri Then gp_censel = 0  'per evitare che rimanga invariato

            ' This scans forward from the current centre to the first one that has surfaces,
            ' taking at most gp_ncentri steps and going on from the first centre after the last.
            If gp_numsup(gp_censel) = 0 Then
                ' For example with 4 centres, gp_censel 2 and counts {0,3,0,0}, the loop checks
                ' centres 2, 3 and 0, then stops at 1; if every count is zero it comes back to the
                ' starting centre.
                For i = 0 To gp_ncentri - 1
                    If gp_numsup(gp_censel) <> 0 Then Exit For
                    gp_censel = (gp_censel + 1) Mod gp_ncentri
                Next
            ElseIf gp_supsel(gp_censel) >= gp_numsup(gp_censel) Then
                gp_supsel(gp_censel) = 0
            End If

            lb_centri.Text = "Sono stati generati " & CType(gp_ncentri, String) & " centri"
            ud_centri.Minimum = 1
            ud_centri.Maximum = gp_ncentri
            ' Safe because m_beventoff is already True, so the centre handler does not run for
            ' this assignment.
            ud_centri.Value = gp_censel + 1

        End If
        Call AggiornaTestoNumSup()

        '--------------------------------
        ' Vedi se cambiare superficie selezionata
        '--------------------------------
        If gp_suprot = SuperficiRottura.circolare Then    'rotazione circolare
            ' Checked again because the scan may have moved to another centre, and a negative
            ' selection is reset here too.
            If gp_supsel(gp_censel) < 0 Or gp_supsel(gp_censel) > gp_numsup(gp_censel) - 1 Then
                gp_supsel(gp_censel) = 0 'selezione sup. per centro con più superfici
            End If
            ' Abilita/disabilita gruppo superfici
            If gp_numsup(gp_censel) > 0 Then
                ud_superfici.Minimum = 1
                ud_superfici.Maximum = gp_numsup(gp_censel)
                ud_superfici.Value = gp_supsel(gp_censel) + 1
                ud_superfici.Enabled = True
            Else
                ' A range of 0 to 0 with the control disabled marks a centre with no surfaces.
                ud_superfici.Minimum = 0
                ud_superfici.Maximum = 0
                ud_superfici.Enabled = False
            End If
        ElseIf gp_suprot = SuperficiRottura.generica Then   'rotazione generica
            ' The generic index is clamped the same way, by resetting to the first surface when it
            ' is past the end.
            If gp_supgen_sel > (gp_nsuper - 1) Then
                gp_supgen_sel = 0 'selezione sup. per centro con più superfici
            End If
            ud_superfici.Minimum = 1
            ud_superfici.Maximum = gp_nsuper
            ud_superfici.Value = gp_supgen_sel + 1
            ud_superfici.Enabled = True
        End If

        '--------------------------------
        ' Imposta flag visualizzazione paletti
        '--------------------------------
        cb_poligoni.Checked = gp_polig

        '--------------------------------
        ' Disegna tutto
        '--------------------------------
        If gp_fellen Then
            ' The minimum is taken from the first enabled method flag in this fixed order.
            fs = gp_fsfell_min
        ElseIf gp_bishop Then
            fs = gp_fsbish_min
        ElseIf gp_janbus Then
            fs = gp_fsjanb_s_min
        ElseIf gp_janbuc Then
            fs = gp_fsjanb_c_min
        ElseIf gp_morpri Then
            fs = gp_fsmopr_min
        ElseIf gp_spence Then
            fs = gp_fsspen_min
        ElseIf gp_sarma Then
            fs = gp_fssarm_min
        End If

        ' da 'Form_verifica = ->visualizza' (nella versione di 'Verifica di sicurezza' di omniais) in poi

        If Not gp_calces Then   'false nella versione 'calcoli a min' di omniais
            If gp_suprot = SuperficiRottura.circolare Then   'circolare
                Me.Size = New System.Drawing.Size(385, 315)
                gb_centri.Location = New System.Drawing.Point(20, 15)
                gb_superfici.Location = New System.Drawing.Point(20, 122)
                ' Groups are moved far outside the form, at 10000,10000, to hide them without
                ' changing Visible.
                gb_fs.Location = New System.Drawing.Point(10000, 10000)
                cb_poligoni.Location = New System.Drawing.Point(21, 240)
                Annulla.Location = New System.Drawing.Point(258, 240)
            ElseIf gp_suprot = SuperficiRottura.generica Then   'generica
                Me.Size = New System.Drawing.Size(385, 200)
                gb_centri.Location = New System.Drawing.Point(10000, 10000)
                gb_superfici.Location = New System.Drawing.Point(20, 15)
                gb_fs.Location = New System.Drawing.Point(10000, 10000)
                cb_poligoni.Location = New System.Drawing.Point(21, 125)
                Annulla.Location = New System.Drawing.Point(258, 125)

            End If
            ' Deleting is allowed only in the layout where the safety factor group is shown.
            EliminaSuperificie.Enabled = False

        Else  'true nella versione 'verifica di sicurezza' di omniais
            If gp_suprot = SuperficiRottura.circolare Then   'circolare

                'stessa altezza di mostralibero
                Me.Size = New System.Drawing.Size(385, 370)
                lb_fs.BackColor = Drawing.SystemColors.Control

                gb_centri.Location = New System.Drawing.Point(20, 15)
                gb_superfici.Location = New System.Drawing.Point(20, 122)
                gb_fs.Location = New System.Drawing.Point(20, 229)

                cb_poligoni.Location = New System.Drawing.Point(21, 290)
                Annulla.Location = New System.Drawing.Point(258, 290)
                ' The safety factor text is filled only in this layout, because only here is its
                ' group on the form.
                AggiornaTestoFS()
            ElseIf gp_suprot = SuperficiRottura.generica Then   'generica

                Me.Size = New System.Drawing.Size(385, 250)
                lb_fs.BackColor = Drawing.SystemColors.Control

                gb_centri.Location = New System.Drawing.Point(10000, 10000)
                gb_superfici.Location = New System.Drawing.Point(20, 15)
                gb_fs.Location = New System.Drawing.Point(20, 122)

                cb_poligoni.Location = New System.Drawing.Point(21, 172)
                Annulla.Location = New System.Drawing.Point(258, 172)
                AggiornaTestoFS()

            End If
            EliminaSuperificie.Enabled = True
        End If


        ' Redrawing comes last, after the selection has been checked and corrected, and the flag
        ' is cleared only after it.
        Call AggiornaDisegno()
        m_beventoff = False
    End Sub

    Private Sub ud_centri_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ud_centri.ValueChanged
        If m_beventoff Then Exit Sub
        m_beventoff = True

        ' The up-down is 1-based, so value 3 selects centre index 2.
        gp_censel = Convert.ToInt32(ud_centri.Value) - 1
        ' Changing centre always goes back to its first surface.
        gp_supsel(gp_censel) = 0 'selezione sup. per centro con più superfici

        ' Abilita/disabilita gruppo superfici
        If gp_numsup(gp_censel) > 0 Then
            ud_superfici.Minimum = 1
            ud_superfici.Maximum = gp_numsup(gp_censel)
            ud_superfici.Value = 1
            ud_superfici.Enabled = True
            EliminaSuperificie.Enabled = True
        Else
            ' Minimum and Maximum are set to 0 before Value, so the value 0 is in range when it is
            ' set.
            ud_superfici.Minimum = 0
            ud_superfici.Maximum = 0
            ud_superfici.Value = 0
            ud_superfici.Enabled = False
            EliminaSuperificie.Enabled = False
        End If

        Call AggiornaTestoNumSup()
        ' The safety factor label is refreshed even when no surfaces exist, in which case
        ' AggiornaTestoFS shows the zero text.
        Call AggiornaTestoFS()

        Call AggiornaDisegno()

        m_beventoff = False
    End Sub

    Private Sub ud_superfici_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ud_superfici.ValueChanged
        If m_beventoff Then Exit Sub
        m_beventoff = True

        If gp_suprot = SuperficiRottura.circolare Then  'rotazione circolare
            ' Only the index of the active surface type is updated; the other one keeps its value.
            gp_supsel(gp_censel) = Convert.ToInt32(ud_superfici.Value) - 1
        ElseIf gp_suprot = SuperficiRottura.generica Then  'rotazione generica
            gp_supgen_sel = Convert.ToInt32(ud_superfici.Value) - 1
        End If

        ' Any exception raised while showing the safety factor or redrawing is caught and dropped,
        ' so the code below still clears m_beventoff.
        Try
            Call AggiornaTestoFS()
            Call AggiornaDisegno()
        Catch ex As Exception

        End Try

        m_beventoff = False
    End Sub

    Private Sub cb_poligoni_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_poligoni.CheckedChanged
        If m_beventoff Then Exit Sub

        If cb_poligoni.Checked Then
            ' Saved globally, so the next redraw and the DXF export use the same choice.
            gp_polig = True
        Else
            gp_polig = False
        End If


        m_beventoff = True
        Call AggiornaDisegno()
        m_beventoff = False
    End Sub

    Private Sub cb_fs_arrot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_fs_arrot.CheckedChanged
        If m_beventoff Then Exit Sub
        ' Only the number format changes, so the label is refreshed without a redraw.
        Call AggiornaTestoFS()
    End Sub

    Private Sub EliminaSuperificie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaSuperificie.Click
        If gp_suprot = SuperficiRottura.circolare Then  'rotazione circolare
            ' The flag is raised before the deletion, so control updates made while shrinking the
            ' ranges do not call the handlers.
            m_beventoff = True

            ' Removes the selected surface of the selected centre under the active method.
            EliminaSuperficieCircolare(gp_supsel(gp_censel), gp_censel, gp_metodo)

            ' nuova selezione
            gp_censel = Convert.ToInt32(ud_centri.Value) - 1
            gp_supsel(gp_censel) = 0

            ' Abilita/disabilita gruppo superfici
            If gp_numsup(gp_censel) > 0 Then
                ud_superfici.Minimum = 1
                ud_superfici.Maximum = gp_numsup(gp_censel)
                ud_superfici.Value = 1
                ud_superfici.Enabled = True
            Else
                ud_superfici.Minimum = 0
                ud_superfici.Maximum = 0
                ud_superfici.Value = 0
                ud_superfici.Enabled = False
                ' The delete button is turned off only when the centre has no surfaces left.
                EliminaSuperificie.Enabled = False
            End If

            Call AggiornaTestoNumSup()
            Call AggiornaTestoFS()

            Call AggiornaDisegno()

            m_beventoff = False

        ElseIf gp_suprot = SuperficiRottura.generica Then  'rotazione generica

            m_beventoff = True

            EliminaSuperficieGenerica(gp_supgen_sel, gp_metodo)

            ' nuova selezione: the next surface has moved into the deleted one's index; after the
            ' last one, the new last is selected
            gp_supgen_sel = Convert.ToInt32(ud_superfici.Value) - 1

            ' If the count is now 4 and the up-down still shows 5, index 4 is clamped to 3, the
            ' new last surface; with no surfaces left the index is left as it is.
            If gp_supgen_sel > gp_nsuper - 1 And gp_nsuper > 0 Then gp_supgen_sel = gp_nsuper - 1

            If gp_nsuper > 0 Then
                ud_superfici.Minimum = 1
                ud_superfici.Maximum = gp_nsuper
                ud_superfici.Value = gp_supgen_sel + 1
                ud_superfici.Enabled = True
            Else
                ud_superfici.Minimum = 0
                ud_superfici.Maximum = 0
                ud_superfici.Value = 0
                ud_superfici.Enabled = False
            End If

            Call AggiornaTestoFS()
            Call AggiornaTestoNumSup()

            Call AggiornaDisegno()

            m_beventoff = False

        End If
    End Sub

   
    Private Sub SalvaDxfSuperficie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaDxfSuperficie.Click
        ' Cad
        Dim cadDxf As CadDisegno
        ' Export settings passed to the save call together with the drawing.
        Dim opzdxf As New OpzEsportaDxf
        opzdxf.EsportaRetini = False ' per vedere i paletti e i centri in AutoCAD

        ' A separate drawing is built for the export, so the on-screen control is not touched.
        cadDxf = New CadDisegno
        ' Layers are created before drawing, so the entities drawn next can be placed on them.
        Call CadCreaLayer(cadDxf) ' Imposta i nomi dei layer
        Call AggiornaDisegno(cadDxf, True) ' Disegna lo stesso del cad, poi si toglie selezione alle entità

        ' The dialog and the file writing are handled by the shared save routine.
        g_dp.ProgSalvaDXF(Me.SaveFileDialog1, cadDxf, opzdxf)

    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        If gp_suprot = SuperficiRottura.circolare Then
            ' In the circular case the form cannot be closed on a centre without surfaces; a
            ' warning asks the user to choose another one.
            If gp_numsup(gp_censel) = 0 Then
                MessageBox.Show("Per questo centro non sono state generate superfici di scorrimento." & vbCrLf & "Scegliere un altro centro.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' gp_palsce is reset to 0 before the form closes.
        gp_palsce = 0
        Me.Close()
    End Sub
End Class
