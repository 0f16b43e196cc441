' Dialog that edits the falda point list kept in the shared globals gp_xfalda, gp_yfalda and
' gp_npfalda, changing those globals directly while it is open. On load it copies them into
' private backup arrays, then lays itself out either for a new falda (count zero: pick an input
' mode, then press Attiva) or for editing an existing one (grid shown at once). Controls are shown
' by moving them into place and hidden by parking them at (1000,1000), outside the form. The grid
' shows each coordinate multiplied by 100, and edits are divided by 100 on the way back. Conferma
' and EliminaFalda close with OK, the drawing mode closes with Retry, and Annulla restores the
' backup before closing.
Imports OmniaIS

Public Class Falda
    ''' <summary>
    ''' While True, grid edit events are ignored, so filling the grid during load or paste does not
    ''' write back into the globals.
    ''' </summary>
    Private b_eventoff As Boolean

    ''' <summary>
    ''' Backup copies of the globals, filled by backup_crea on load and copied back by
    ''' backup_ripristina when the user cancels.
    ''' </summary>
    Private bk_insfalda As Module1.InserimStrati
    Private bk_npfalda As Integer
    Private bk_xfalda(100) As Double
    Private bk_yfalda(100) As Double

    ''' <summary>
    ''' The fonts are rescaled for the screen DPI only when the global flag
    ''' g_dp.ParGlo(0).ParBoolean(1) is set.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If g_dp.ParGlo(0).ParBoolean(1) = True Then WGui.ScalaFontDpi(Me, 96)
    End Sub

    Private Sub Falda_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'salva lo stato iniziale
        backup_crea()
        b_eventoff = True

        'pone la form nello stato inserimento o già inserita
        If gp_npfalda <= 0 Then
            'siamo nello stato inserimento falda
            Me.Size = New Size(285, 275)

            gb_inserimento.Location = New Point(30, 27)
            Attiva.Location = New Point(92, 195)
            bt_elipunto.Location = New Point(1000, 1000)
            bt_aggpunto.Location = New Point(1000, 1000)
            gri_falda.Location = New Point(1000, 1000)
            EliminaFalda.Location = New Point(1000, 1000)
            Incolla.Location = New Point(1000, 1000)
            Conferma.Location = New Point(1000, 1000)
            Annulla.Location = New Point(1000, 1000)
        Else
            'siamo in modifica falda
            Me.Size = New Size(285, 320)

            gb_inserimento.Location = New Point(1000, 1000)
            Attiva.Location = New Point(1000, 1000)
            bt_elipunto.Location = New Point(32, 32)
            bt_aggpunto.Location = New Point(62, 32)
            gri_falda.Location = New Point(30, 30)
            EliminaFalda.Location = New Point(60, 222)
            Conferma.Location = New Point(30, 255)
            Annulla.Location = New Point(162, 255)
            Incolla.Location = New Point(1000, 1000)

            AggiornaTabellaFalda()
        End If

        'imposta il riquadro di stato
        If gp_insfalda = Module1.InserimStrati.inscoord Then
            rb_inscoord.Checked = True
        ElseIf gp_insfalda = Module1.InserimStrati.disegno Then
            rb_disegna.Checked = True
        ElseIf gp_insfalda = Module1.InserimStrati.impcoord Then
            rb_ImpCoord.Checked = True
        End If

        b_eventoff = False

    End Sub

#Region "backup"

    ''' <summary>
    ''' Copies only the first gp_npfalda points; slots past the count are left as they were.
    ''' </summary>
    Private Sub backup_crea()
        Dim i As Integer
        bk_npfalda = gp_npfalda
        For i = 0 To bk_npfalda - 1
            bk_xfalda(i) = gp_xfalda(i)
            bk_yfalda(i) = gp_yfalda(i)
        Next
    End Sub

    ''' <summary>
    ''' The count is restored first and then used as the loop bound, so exactly the saved points
    ''' come back. Points added during the session beyond that count stay in the globals but lie
    ''' outside the restored count.
    ''' </summary>
    Private Sub backup_ripristina()
        Dim i As Integer
        gp_npfalda = bk_npfalda
        For i = 0 To gp_npfalda - 1
            gp_xfalda(i) = bk_xfalda(i)
            gp_yfalda(i) = bk_yfalda(i)
        Next
    End Sub

#End Region

#Region "Inserimento"

    ''' <summary>
    ''' Each radio button only records its mode in gp_insfalda; nothing is shown until Attiva is
    ''' pressed.
    ''' </summary>
    Private Sub rb_inscoord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_inscoord.CheckedChanged
        If rb_inscoord.Checked = True Then
            gp_insfalda = Module1.InserimStrati.inscoord
        End If
    End Sub

    Private Sub rb_disegna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_disegna.CheckedChanged
        If rb_disegna.Checked = True Then
            gp_insfalda = Module1.InserimStrati.disegno
        End If
    End Sub

    Private Sub rb_ImpCoord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles rb_ImpCoord.CheckedChanged
        If rb_ImpCoord.Checked = True Then
            gp_insfalda = Module1.InserimStrati.impcoord
        End If
    End Sub

    ''' <summary>
    ''' Acts on the mode chosen in gp_insfalda: manual coordinates shows the editable grid,
    ''' clipboard import first checks the clipboard and then shows the grid with the paste button,
    ''' and drawing closes the dialog with Retry.
    ''' </summary>
    Private Sub Attiva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Attiva.Click
        Dim npunti As Integer
        Dim ncolonne As Integer

        If gp_insfalda = Module1.InserimStrati.inscoord Then
            Me.Size = New Size(285, 490)
            gb_inserimento.Location = New Point(30, 30)
            Attiva.Location = New Point(1000, 1000)
            bt_elipunto.Location = New Point(32, 212)
            bt_aggpunto.Location = New Point(62, 212)
            gri_falda.Location = New Point(30, 210)
            EliminaFalda.Location = New Point(1000, 1000)
            Conferma.Location = New Point(30, 405)
            Annulla.Location = New Point(162, 405)
            Incolla.Location = New Point(1000, 1000)
            AggiornaTabellaFalda()

        ElseIf gp_insfalda = Module1.InserimStrati.impcoord Then

            ' The clipboard is checked here, before the layout changes, so a failed check leaves
            ' the dialog in its insertion layout.
            If AppAppunti.CsvDisponibili = False Then
                MessageBox.Show("Copiare i dati in Excel (due colonne, numero righe >0)!", g_dp.TitoloProg, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            AppAppunti.CSVDimensioni(npunti, ncolonne)
            If ncolonne <> 2 Or npunti <= 0 Then
                MessageBox.Show("Copiare i dati in Excel (due colonne, numero righe >0)!", g_dp.TitoloProg, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Me.Size = New Size(285, 510)
            gb_inserimento.Location = New Point(30, 30)
            Attiva.Location = New Point(1000, 1000)
            bt_elipunto.Location = New Point(1000, 1000)
            bt_aggpunto.Location = New Point(1000, 1000)
            gri_falda.Location = New Point(30, 205)
            EliminaFalda.Location = New Point(1000, 1000)
            Incolla.Location = New Point(75, 350)
            Conferma.Location = New Point(30, 425)
            Annulla.Location = New Point(162, 425)

            ' The point list is cleared so that the grid starts empty and IncollaFaldaExcel can
            ' refill it.
            gp_npfalda = 0
            AggiornaTabellaFalda()

        ElseIf gp_insfalda = Module1.InserimStrati.disegno Then
            ' Retry lets the caller tell this exit apart from the OK returned by Conferma and
            ' EliminaFalda.
            DialogResult = DialogResult.Retry
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The grid layout is rebuilt only when its row count no longer matches gp_npfalda or it does
    ''' not have two columns. The cell values are always rewritten from the globals.
    ''' </summary>
    Private Sub AggiornaTabellaFalda()
        Dim i As Integer

        'imposta la griglia
        If gri_falda.GriNumRig <> gp_npfalda Or gri_falda.GriNumCol <> 2 Then
            gri_falda.GriTitoloRigAlt = 24
            gri_falda.GriTitoloColLar = 60
            gri_falda.GriImposta(gp_npfalda, 2, False)
            gri_falda.GriTitoloColonne(0).Larghezza = 71
            gri_falda.GriTitoloColonne(0).ColSfondo = Color.Azure
            gri_falda.GriTitoloColonne(0).Titolo = "X"
            gri_falda.GriTitoloColonne(0).Descrizione = "|Ascissa del punto|"
            gri_falda.GriTitoloColonne(0).TipoDato = CtrGriStringhe.TabTipoDato.Numero
            gri_falda.GriTitoloColonne(0).TipoDatoGrandezza = UMisGrandezza.Lunghezza
            gri_falda.GriTitoloColonne(0).TipoDatoOpzioniNumero.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
            gri_falda.GriTitoloColonne(0).TipoDatoIndiceUnita = 1
            gri_falda.GriTitoloColonne(1).Larghezza = 71
            gri_falda.GriTitoloColonne(1).ColSfondo = Color.Azure
            gri_falda.GriTitoloColonne(1).Titolo = "Y"
            gri_falda.GriTitoloColonne(1).Descrizione = "|Ordinata del punto|"
            gri_falda.GriTitoloColonne(1).TipoDato = CtrGriStringhe.TabTipoDato.Numero
            gri_falda.GriTitoloColonne(1).TipoDatoGrandezza = UMisGrandezza.Lunghezza
            gri_falda.GriTitoloColonne(1).TipoDatoOpzioniNumero.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
            gri_falda.GriTitoloColonne(1).TipoDatoIndiceUnita = 1
        End If

        'imposta i valori
        For i = 0 To gp_npfalda - 1
            gri_falda.GriTitoloRighe(i).ColSfondo = Color.Azure
            ' Row titles are 1-based, so the point at index 0 is shown as row 1.
            gri_falda.GriTitoloRighe(i).Titolo = CStr(i + 1)
            gri_falda.GriTitoloRighe(i).Descrizione = "Punto " & (i + 1)
            ' Values are shown multiplied by 100. For example, a stored x of 2.5 appears as 250,
            ' and gri_falda_ISGriTextChanging divides by 100 to store it back.
            gri_falda.GriValoreNumero(i, 0) = gp_xfalda(i) * 100
            gri_falda.GriValoreNumero(i, 1) = gp_yfalda(i) * 100
        Next

    End Sub

    Private Sub gri_falda_ISGriTextChanging(ByVal sender As Object, ByVal e As CtrGriStringhe.ISGriTextChangingEventArgs) _
                Handles gri_falda.ISGriTextChanging
        If b_eventoff = True Then Exit Sub

        ' Column 0 holds X and column 1 holds Y. The new value is written straight into the global
        ' at the edited row, and an edit in any other column is refused.
        Select Case e.ICol
            Case 0
                gp_xfalda(e.IRig) = e.ValoreNumeroNuovo / 100
                e.ConsentiModifica = True
            Case 1
                gp_yfalda(e.IRig) = e.ValoreNumeroNuovo / 100
                e.ConsentiModifica = True
            Case Else
                e.ConsentiModifica = False
        End Select
    End Sub

    Private Sub bt_aggpunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aggpunto.Click
        Dim ir1 As Integer, ir2 As Integer

        ' Points are capped at 50 here and in IncollaFaldaExcel.
        If gp_npfalda = 50 Then
            MessageBox.Show("Raggiunto il numero massimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' GriSelRighe returns the number of selected rows and fills ir1 and ir2 with the first and
        ' last selected row.
        If gri_falda.GriSelRighe(ir1, ir2) > 0 Then
            'c'è selezione: aggiunge i punti duplicando al posizione selezionata
            AggiungiPuntoFalda(ir1)
        Else
            'senza selezione un punto viene aggiunto in coda
            If gp_npfalda > 0 Then
                ' The new last point copies the previous last one. For example, with 3 points
                ' ending at (5,2), point 4 becomes (5,2) and the count becomes 4. An empty list
                ' gets (0,0).
                gp_xfalda(gp_npfalda) = gp_xfalda(gp_npfalda - 1)
                gp_yfalda(gp_npfalda) = gp_yfalda(gp_npfalda - 1)
            Else
                gp_xfalda(0) = 0
                gp_yfalda(0) = 0
            End If
            gp_npfalda += 1
        End If
        AggiornaTabellaFalda()
        gri_falda.Invalidate()
    End Sub

    Private Sub bt_elipunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_elipunto.Click
        Dim ir1 As Integer, ir2 As Integer
        Dim i As Integer

        'controlla il numero di punti
        If gp_npfalda <= 0 Then
            MessageBox.Show("Raggiunto il numero minimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'esegue eliminazione
        If gri_falda.GriSelRighe(ir1, ir2) > 0 Then
            ' The call always uses ir1, once for each selected row (ir2-ir1+1 times), so every
            ' call acts on the same starting index.
            For i = ir1 To ir2
                EliminaPuntoFalda(ir1)
            Next
        Else
            ' Without a selection, lowering the count drops the last point.
            gp_npfalda -= 1
        End If

        AggiornaTabellaFalda()
        gri_falda.Invalidate()
    End Sub

    ' Incolla file di excel
    Private Sub Incolla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Incolla.Click
        ' Any exception from the import, such as a cell that Double.Parse cannot read, is caught
        ' here and only reported with a message box.
        Try
            IncollaFaldaExcel()
        Catch ex As Exception
            MessageBox.Show("Errore nella trasposizione dati, controllare i dati da Excel.", g_dp.TitoloProg, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The grid is refilled with edit events suppressed, so the points kept by the import,
        ' including any rows read before an error, are shown without being written back.
        b_eventoff = True
        AggiornaTabellaFalda()
        b_eventoff = False
    End Sub

    Private Sub IncollaFaldaExcel()
        Dim lValori As String(,)
        Dim ncol As Integer
        Dim nrig As Integer
        Dim i As Integer

        'se non ci sono valori in memoria non fa nulla
        If AppAppunti.CsvDisponibili() = False Then
            MessageBox.Show("Nessun dato ''copiato'' da Excel in memoria.", g_dp.TitoloProg, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        AppAppunti.CSVDimensioni(nrig, ncol)
        If ncol <> 2 Then
            MessageBox.Show("Incollare due colonne di dati!", g_dp.TitoloProg, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Too many rows makes the import stop before gp_npfalda is reset, so the existing points
        ' are kept.
        If nrig > 50 Then
            MessageBox.Show("Raggiunto il numero massimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        lValori = AppAppunti.CSVIncolla
        ' The grid converts the clipboard strings before parsing. Like the grid edits, each value
        ' is divided by 100 when stored.
        lValori = gri_falda.GriTraduciValoriStringhe(lValori)

        gp_npfalda = 0
        For i = 0 To nrig - 1
            gp_xfalda(i) = Double.Parse(lValori(i, 0)) / 100
            gp_yfalda(i) = Double.Parse(lValori(i, 1)) / 100
            ' The count is advanced after each row, so if parsing fails partway, gp_npfalda holds
            ' just the rows already read.
            gp_npfalda = i + 1
        Next

        ' The add and remove buttons appear only after a paste has run without throwing.
        bt_elipunto.Location = New Point(32, 207)
        bt_aggpunto.Location = New Point(62, 207)

    End Sub

    Private Sub EliminaFalda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaFalda.Click
        Dim ires As DialogResult

        ' When gp_calces is set, the warning also says the safety factor calculation must be
        ' repeated.
        If gp_calces = True Then
            ires = MessageBox.Show("Eliminando la falda dovrà essere ripetuto il calcolo" & vbCrLf & _
                                   "del fattore di sicurezza. Continuare?", g_dp.TitoloProg, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        Else
            ires = MessageBox.Show("La falda sarà eliminata." & vbCrLf & "Continuare?", g_dp.TitoloProg, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        End If
        If ires = DialogResult.Yes Then
            'elimina tutto
            gp_npfalda = 0
            ' The count is cleared and CancellaRisultati(True) is called before closing with OK,
            ' so the caller receives an empty falda.
            CancellaRisultati(True)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Conferma keeps the globals as they were edited; nothing is copied here, because every change
    ''' was already written directly.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' The backup is copied back before closing, and no DialogResult is set here, so the caller
        ' does not receive OK.
        backup_ripristina()
        Me.Close()
    End Sub

#End Region

End Class
