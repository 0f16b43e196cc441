' A dialog edits one generic surface as a list of X/Y points held in shared gp_ globals, together
' with the surface count, a translation length and an up/down direction. On load it snapshots
' those globals into the bk_ fields and then fills the controls. Grid edits, add, delete and
' clipboard paste write straight into the globals and then rebuild the grid. Confirm keeps the
' edits, Cancel copies the snapshot back, and Draw closes with its own result code. The grid shows
' coordinates multiplied by 100, and every write back divides by 100.
Imports OmniaIS
Imports OmniaIS.UMis

Public Class SuperficieGen
    Dim b_eventoff As Boolean

    'variabili di backup
    Private bk_insnpu As InserimStrati
    Private bk_nsuper As Integer
    ''' <summary>
    ''' The declared size does not last: backup_crea replaces this array with a clone of gp_numpunt.
    ''' </summary>
    Private bk_numpunt(1500) As Integer
    Private bk_xspunto(50, 1500) As Double
    Private bk_yspunto(50, 1500) As Double
    Private bk_trasla As Double
    Private bk_altbas As Integer


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(DirectCast(Me, Control), 96)
        End If

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub

    Private Sub SuperficieGen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The backup must come first, because the control assignments below fire CheckedChanged,
        ' TextChanged and similar handlers that write into the gp_ globals before the user touches
        ' anything.
        backup_crea()

        'inserimento punti
        Select Case gp_insnpu
            Case InserimStrati.disegno
                rb_disegna.Checked = True
                Me.Disegna.Enabled = True
                ' In draw mode the grid is enabled only when surface 0 already has points to show.
                If gp_numpunt(0) > 0 Then
                    Me.gri_superficie.Enabled = True
                Else
                    Me.gri_superficie.Enabled = False
                End If
            Case InserimStrati.inscoord
                rb_coordinate.Checked = True
                Me.gri_superficie.Enabled = True
                Me.Disegna.Enabled = False
        End Select

        'numero superfici
        txt_numsup.Text = gp_nsuper.ToString()

        'traslazione superfici 
        num_traslaz.NumValore = UMis.ConvertiLunghezza(gp_trasla, UnitaLunghezza.metro, UnitaLunghezza.Metro)

        'direzione di traslazione
        cb_direzione.BeginUpdate()
        cb_direzione.Items.Add("Alto")
        cb_direzione.Items.Add("Basso")
        ' gp_altbas is used directly as the list index, so 0 means "Alto" and 1 means "Basso",
        ' matching the order of the two Add calls.
        cb_direzione.SelectedIndex = gp_altbas
        cb_direzione.EndUpdate()

        'Tabella superficie
        AggiornaTabellaSuperficie()

    End Sub

    Private Sub backup_crea()
        Dim i, j As Integer

        bk_insnpu = gp_insnpu
        bk_nsuper = gp_nsuper
        ' The point counts are cloned so that later edits to gp_numpunt do not change the
        ' snapshot.
        bk_numpunt = If(gp_numpunt Is Nothing, Nothing, CType(gp_numpunt.Clone(), Integer()))

        ' Surfaces 0 through bk_nsuper are copied, and that upper bound is included. Only the
        ' first numpunt(i) points of each surface are copied.
        For i = 0 To bk_nsuper
            For j = 0 To bk_numpunt(i) - 1
                bk_xspunto(j, i) = gp_xspunto(j, i)
                bk_yspunto(j, i) = gp_yspunto(j, i)
            Next j
        Next i
        bk_trasla = gp_trasla
        bk_altbas = gp_altbas

    End Sub

    Private Sub backup_ripristina()
        Dim i, j As Integer

        gp_insnpu = bk_insnpu
        gp_nsuper = bk_nsuper
        ' The cloned count array from the backup takes the place of the live one, which undoes any
        ' changes to point counts.
        gp_numpunt = bk_numpunt

        For i = 0 To gp_nsuper
            For j = 0 To gp_numpunt(i) - 1
                gp_xspunto(j, i) = bk_xspunto(j, i)
                gp_yspunto(j, i) = bk_yspunto(j, i)
            Next j
        Next i
        gp_trasla = bk_trasla
        gp_altbas = bk_altbas

    End Sub

    ''' <summary>
    ''' This runs on every change of Checked, including when the button is unchecked, and sets draw
    ''' mode each time. Conferma_Click therefore works out gp_insnpu again from the radio states.
    ''' </summary>
    Private Sub rb_disegna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_disegna.CheckedChanged

        gp_insnpu = InserimStrati.disegno
        Me.Disegna.Enabled = True
        Me.Aggiungi.Enabled = False
        Me.Cancella.Enabled = False
        Me.Incolla.Enabled = False

    End Sub

    Private Sub Disegna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Disegna.Click

        ' Yes is separate from OK (Conferma) and Cancel (Annulla). Closing this way keeps the
        ' current globals and does not restore the backup.
        Me.DialogResult = DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub rb_coordinate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_coordinate.CheckedChanged

        gp_insnpu = InserimStrati.inscoord
        Me.Disegna.Enabled = False
        Me.Aggiungi.Enabled = True
        Me.Cancella.Enabled = True
        Me.Incolla.Enabled = True

    End Sub

    Private Sub txt_numsup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_numsup.TextChanged

        Dim msg As Exception
        ' n starts at the current value, so text that fails to parse leaves gp_nsuper unchanged
        ' while the error icon stays shown.
        Dim n As Integer = gp_nsuper

        Err.SetError(Me.txt_numsup, "")

        Try

            n = Integer.Parse(Me.txt_numsup.Text)

        Catch msg

            Err.SetError(Me.txt_numsup, "Testo non adatto perchè: " + msg.Message)

        End Try

        If n < 0 Then
            Err.SetError(Me.txt_numsup, "Non sono ammessi valori minori di zero!")
            Exit Sub
        End If
        ' Any non-negative integer is accepted here. Zero surfaces is allowed.
        gp_nsuper = n

    End Sub

    Private Sub txt_numsup_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_numsup.Leave
        ' When focus leaves, the text box is reset to the last value that was accepted, which
        ' drops bad text and clears its error.
        Me.txt_numsup.Text = gp_nsuper.ToString
        Err.SetError(Me.txt_numsup, "")
    End Sub

    Private Sub num_traslaz_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_traslaz.ISNumTextChanging
        ' Only non-negative values are stored. A negative entry sets the error but does not set
        ' ConsentiModifica.
        If e.ValoreNuovo >= 0.0 Then
            e.ConsentiModifica = True
            gp_trasla = UMis.ConvertiLunghezza(e.ValoreNuovo, UnitaLunghezza.Metro, UnitaLunghezza.metro)
        Else
            Err.SetError(Me.num_traslaz, "La traslazione deve essere maggiore di zero")
        End If
    End Sub

    Private Sub AggiornaTabellaSuperficie()

        Dim i As Integer

        ' The grid layout is rebuilt only when the row count differs from the number of points in
        ' surface 0 or the grid does not have 2 columns. Otherwise only the row titles and values
        ' below are refreshed.
        If Me.gri_superficie.GriNumRig <> gp_numpunt(0) Or Me.gri_superficie.GriNumCol <> 2 Then
            'impostazione proprietà
            Me.gri_superficie.GriTitoloRigAlt = 20
            Me.gri_superficie.GriTitoloColLar = 20
            Me.gri_superficie.GriImposta(gp_numpunt(0), 2, False)
            'impostazione colonne
            Me.gri_superficie.GriTitoloColonne(0).Larghezza = 56
            Me.gri_superficie.GriTitoloColonne(0).ColSfondo = Color.Azure
            Me.gri_superficie.GriTitoloColonne(0).Titolo = "X"
            Me.gri_superficie.GriTitoloColonne(0).Descrizione = "Ascissa del punto"
            Me.gri_superficie.GriTitoloColonne(0).TipoDato = CtrGriStringhe.TabTipoDato.Numero
            Me.gri_superficie.GriTitoloColonne(0).TipoDatoGrandezza = UMisGrandezza.Lunghezza
            Me.gri_superficie.GriTitoloColonne(0).TipoDatoIndiceUnita = 1
            Me.gri_superficie.GriTitoloColonne(0).TipoDatoOpzioniNumero.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

            Me.gri_superficie.GriTitoloColonne(1).Larghezza = 56
            Me.gri_superficie.GriTitoloColonne(1).ColSfondo = Color.Azure
            Me.gri_superficie.GriTitoloColonne(1).Titolo = "Y"
            Me.gri_superficie.GriTitoloColonne(1).Descrizione = "Ordinata del punto"
            Me.gri_superficie.GriTitoloColonne(1).TipoDato = CtrGriStringhe.TabTipoDato.Numero
            Me.gri_superficie.GriTitoloColonne(1).TipoDatoGrandezza = UMisGrandezza.Lunghezza
            Me.gri_superficie.GriTitoloColonne(1).TipoDatoIndiceUnita = 1
            Me.gri_superficie.GriTitoloColonne(1).TipoDatoOpzioniNumero.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        End If

        ' Only surface 0 is shown. Stored coordinates are scaled by 100 for display, so 1.25
        ' appears as 125.
        For i = 0 To gp_numpunt(0) - 1

            Me.gri_superficie.GriTitoloRighe(i).ColSfondo = Color.Azure
            Me.gri_superficie.GriTitoloRighe(i).Titolo = CStr(i + 1)
            Me.gri_superficie.GriTitoloRighe(i).Descrizione = "Punto " & CStr(i + 1)
            Me.gri_superficie.GriValoreNumero(i, 0) = gp_xspunto(i, 0) * 100
            Me.gri_superficie.GriValoreNumero(i, 1) = gp_yspunto(i, 0) * 100

        Next

    End Sub

    Private Sub gri_superficie_ISGriTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrGriStringhe.ISGriTextChangingEventArgs) Handles gri_superficie.ISGriTextChanging

        Dim xu, xd, yl, yr As Double

        ' CalcolaLimiti returns the allowed range: xu to xd for X and yl to yr for Y, in stored
        ' units.
        CalcolaLimiti(xu, yl, xd, yr)

        Select Case CType(e, CtrGriStringhe.ISGriIndexEventArgs).ICol

            Case 0
                ' The check is done in grid units, so the limits are scaled by 100. For example,
                ' with xu = 0 and xd = 10, entries from 0 to 1000 are accepted, and typing 250
                ' stores 2.5.
                If e.ValoreNumeroNuovo >= xu * 100 And e.ValoreNumeroNuovo <= xd * 100 Then
                    gp_xspunto(CType(e, CtrGriStringhe.ISGriIndexEventArgs).IRig, 0) = e.ValoreNumeroNuovo / 100
                    e.ConsentiModifica = True
                Else
                    e.ConsentiModifica = False
                End If

            Case 1
                If e.ValoreNumeroNuovo >= yl * 100 And e.ValoreNumeroNuovo <= yr * 100 Then
                    gp_yspunto(CType(e, CtrGriStringhe.ISGriIndexEventArgs).IRig, 0) = e.ValoreNumeroNuovo / 100
                    e.ConsentiModifica = True
                Else
                    e.ConsentiModifica = False
                End If

            ' Only columns 0 and 1 can be edited.
            Case Else

                e.ConsentiModifica = False

        End Select

    End Sub

    Private Sub AggiungiPuntoSupGen(ByVal ipt As Integer)

        Dim i As Integer

        ' The count goes up before the shift. For example, 4 points at ipt 2 give a count of 5,
        ' and the loop then copies index 4 to 5, 3 to 4 and 2 to 3. This frees slot 2, which gets
        ' the average of points 1 and 3.
        gp_numpunt(0) = gp_numpunt(0) + 1

        For i = gp_numpunt(0) To ipt + 1 Step -1

            gp_xspunto(i, 0) = gp_xspunto(i - 1, 0)
            gp_yspunto(i, 0) = gp_yspunto(i - 1, 0)

        Next

        ' The new point is halfway between its neighbours only when ipt is between 2 and
        ' count - 2. Otherwise it starts at 0,0.
        If ipt > 1 And ipt < gp_numpunt(0) - 1 Then
            gp_xspunto(ipt, 0) = 0.5 * (gp_xspunto(ipt - 1, 0) + gp_xspunto(ipt + 1, 0))
            gp_yspunto(ipt, 0) = 0.5 * (gp_yspunto(ipt - 1, 0) + gp_yspunto(ipt + 1, 0))
        Else
            gp_xspunto(ipt, 0) = 0.0
            gp_yspunto(ipt, 0) = 0.0
            ' When a point is inserted at the start, the slot just after the last point is set to
            ' 0,0 as well. That slot then matches the new first point, as it does after
            ' EliminaPuntoSupGen removes point 0.
            If ipt = 0 Then
                gp_xspunto(gp_numpunt(0), 0) = 0.0
                gp_yspunto(gp_numpunt(0), 0) = 0.0
            End If
        End If

    End Sub

    Private Sub Aggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Aggiungi.Click

        Dim iRigaSelez, iNumeroSelez As Integer

        'limitazione punti
        If gp_numpunt(0) = DIMPSEG Then
            MessageBox.Show("Raggiunto il numero massimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' When rows are selected, the new point is inserted at the row index that GriSelRighe
        ' writes into iRigaSelez.
        If Me.gri_superficie.GriSelRighe(iRigaSelez, iNumeroSelez) > 0 Then
            AggiungiPuntoSupGen(iRigaSelez)
        Else
            'ultimo punto
            If gp_numpunt(0) > 0 Then
                ' With no selection, the point is added at the end as a copy of the last point. If
                ' the list is empty it starts at 0,0.
                gp_xspunto(gp_numpunt(0), 0) = gp_xspunto(gp_numpunt(0) - 1, 0)
                gp_yspunto(gp_numpunt(0), 0) = gp_yspunto(gp_numpunt(0) - 1, 0)
            Else
                gp_xspunto(0, 0) = 0.0
                gp_yspunto(0, 0) = 0.0
            End If
            gp_numpunt(0) = gp_numpunt(0) + 1
        End If

        Me.gri_superficie.Invalidate()
        AggiornaTabellaSuperficie()

    End Sub

    Private Sub EliminaPuntoSupGen(ByVal ipt As Integer)

        Dim i As Integer
        ' Each later point moves down one slot. The loop bound is the old count, so the slot after
        ' the last point moves down too.
        For i = ipt To gp_numpunt(0)
            gp_xspunto(i, 0) = gp_xspunto(i + 1, 0)
            gp_yspunto(i, 0) = gp_yspunto(i + 1, 0)
        Next

        gp_numpunt(0) = gp_numpunt(0) - 1
        ' When the first point is removed, the slot after the new last point is set to the new
        ' first point.
        If ipt = 0 Then
            gp_xspunto(gp_numpunt(0), 0) = gp_xspunto(0, 0)
            gp_yspunto(gp_numpunt(0), 0) = gp_yspunto(0, 0)
        End If

    End Sub

    Private Sub Cancella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancella.Click

        Dim i As Integer
        Dim iRigaSelez, iNumeroSelez As Integer

        'limitazione punti
        If gp_numpunt(0) <= 2 Then
            MessageBox.Show("Raggiunto il numero minimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Me.gri_superficie.GriSelRighe(iRigaSelez, iNumeroSelez) > 0 Then

            ' The loop bound is evaluated once. Each pass deletes at the same index because the
            ' following points shift into it. For example, with iRigaSelez = 1, iNumeroSelez = 3
            ' and 6 points, Min(3, 4) = 3 deletions remove rows 1 to 3. The cap of count - 2
            ' always leaves at least 2 points.
            For i = 1 To Math.Min(iNumeroSelez - iRigaSelez + 1, gp_numpunt(0) - 2)
                EliminaPuntoSupGen(iRigaSelez)
            Next

        Else
            ' With no selection, the last point is dropped by shortening the count. The stored
            ' values stay in the arrays.
            gp_numpunt(0) = gp_numpunt(0) - 1

        End If

        Me.gri_superficie.Invalidate()
        AggiornaTabellaSuperficie()



    End Sub

    Private Sub Incolla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Incolla.Click


        'incolla le coordinate da excel
        Try
            ' A parse failure inside the paste raises an exception that is caught here. By then
            ' gp_numpunt(0) has already changed and some rows may already be written, so the
            ' refresh below shows that partial state.
            IncollaCoordExcel()
        Catch msg As Exception
            System.Windows.Forms.MessageBox.Show("Errore nella trasposizione dati, controllare i dati da Excel.", g_dp.TitoloProg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

        'disattiva gli eventi
        b_eventoff = True
        'Popola la tabella
        AggiornaTabellaSuperficie()
        'riabilita gli eventi
        b_eventoff = False



    End Sub

    Private Sub IncollaCoordExcel()
        Dim i As Integer
        Dim l_ricalcolo As Boolean = False
        Dim nr, nc As Integer

        If AppAppunti.CsvDisponibili Then

            ' nr and nc receive the number of rows and columns of the CSV data on the clipboard.
            AppAppunti.CSVDimensioni(nr, nc)


            If nc = 2 Then
                Dim v As String(,) = AppAppunti.CSVIncolla
                ' The grid converts the pasted strings before they are parsed with Double.Parse.
                v = Me.gri_superficie.GriTraduciValoriStringhe(v)


                ' Rows beyond DIMPSEG are ignored, and the point count is replaced, not added to.
                gp_numpunt(0) = Math.Min(nr, DIMPSEG)
                For i = 0 To gp_numpunt(0) - 1

                    ' Pasted values are in grid units and are divided by 100 to match the storage
                    ' scale.
                    gp_xspunto(i, 0) = Double.Parse(v(i, 0)) / 100.0
                    gp_yspunto(i, 0) = Double.Parse(v(i, 1)) / 100.0

                Next

                If l_ricalcolo Then System.Windows.Forms.MessageBox.Show("Alcune coordinate erano al di fuori dei limiti fissati," + vbCrLf + "sono state automaticamente corrette.", g_dp.TitoloProg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)


            Else
                System.Windows.Forms.MessageBox.Show("Incollare due colonne di dati!", g_dp.TitoloProg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If


        Else

            System.Windows.Forms.MessageBox.Show("Nessun dato ''copiato'' da Excel in memoria.", g_dp.TitoloProg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Exit Sub

        End If
    End Sub

    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click

        'aggiornamento delle variabili
        If rb_coordinate.Checked = True Then
            gp_insnpu = InserimStrati.inscoord
        ElseIf rb_disegna.Checked = True Then
            gp_insnpu = InserimStrati.disegno
        End If

        ' The direction index is read from the combo box here.
        gp_altbas = cb_direzione.SelectedIndex

        ' Confirming needs at least one point in surface 0. Otherwise the dialog stays open and
        ' the edits remain in the globals.
        If gp_numpunt(0) > 0 Then
            gp_superf = True                'ce delle superfici generiche
            gp_nsuptot = 0                  'non ci sono altre superfici
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Non è stata definita una superficie.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' All gp_ values touched by this dialog go back to their state at load time before it
        ' closes with Cancel.
        backup_ripristina()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
