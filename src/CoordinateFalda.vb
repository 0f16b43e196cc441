#Region " Imports "

Imports System.ComponentModel
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports OmniaIS

#End Region ' Imports

''' <summary>
''' Form per immettere le coordinate della superficie della falda.
''' </summary>
Public Class CoordinateFalda

    ' dichiarazione di variabili di modulo
    Private b_eventoff As Boolean = True                ' flag per attivare/disattivare gli eventi
    Private m_wsold As FormWindowState                  ' ultimo stato della finestra
    Private bk_npfalda As Integer                       ' backup numero punti
    ''' <summary>
    ''' Bound 100 gives 101 slots (0..100), while adding stops at 100 points.
    ''' </summary>
    Private bk_xfalda(100) As Double                    ' backup coordinata X punti
    Private bk_yfalda(100) As Double                    ' backup coordinata Y punti

    ''' <summary>
    ''' Costruttore principale.
    ''' </summary>
    Sub New()

        ' backup situazione iniziale
        m_wsold = Me.WindowState
        ' The snapshot is taken once, at construction, so Annulla restores the points as they were
        ' when the dialog was created, not when it was last shown.
        backup_crea()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CtrImposta()

        ' termine prima impostazione eventi attivati
        b_eventoff = False

        ' scala pulsanti
        If g_dp.ParGlo(0).ParBoolean(1) Then WGui.ScalaFontDpi(Me, 96)

    End Sub

    ''' <summary>
    ''' Crea il backup delle informazioni interessanti.
    ''' </summary>
    Private Sub backup_crea()

        ' backup dati stratigrafici
        bk_npfalda = gp_npfalda
        ' Only the points within the current count are copied.
        For i As Integer = 0 To bk_npfalda - 1
            bk_xfalda(i) = gp_xfalda(i)
            bk_yfalda(i) = gp_yfalda(i)
        Next

    End Sub

    ''' <summary>
    ''' Ripristina le informazioni di backup.
    ''' </summary>
    Private Sub backup_ripristina()

        ' ripristino dati stratigrafici
        gp_npfalda = bk_npfalda
        ' Only the first bk_npfalda entries are restored; entries past that count keep whatever
        ' the editing left in them.
        For i As Integer = 0 To gp_npfalda - 1
            gp_xfalda(i) = bk_xfalda(i)
            gp_yfalda(i) = bk_yfalda(i)
        Next

    End Sub

    ''' <summary>
    ''' Impostazione iniziale dei controlli.
    ''' </summary>
    Private Sub CtrImposta()

        ' coordinate falda
        c_coor_fal.GriImposta(0, 2, False)
        c_coor_fal.GriTitoloColonne(0).Titolo = "X"
        c_coor_fal.GriTitoloColonne(0).Descrizione = "Coordinata del vertice, X"
        c_coor_fal.GriTitoloColonne(0).Larghezza = 150
        c_coor_fal.GriTitoloColonne(0).TipoDato = CtrGriStringhe.TabTipoDato.Numero
        c_coor_fal.GriTitoloColonne(0).TipoDatoGrandezza = UMisGrandezza.Lunghezza
        c_coor_fal.GriTitoloColonne(0).TipoDatoIndiceUnita = 1
        c_coor_fal.GriTitoloColonne(0).TipoDatoOpzioniNumero.Arrotondamento = CType(0, UMis.OpzTestoNumero.MetodoArrotondamento)
        c_coor_fal.GriTitoloColonne(1).Titolo = "Y"
        c_coor_fal.GriTitoloColonne(1).Descrizione = "Coordinata del vertice, Y"
        c_coor_fal.GriTitoloColonne(1).Larghezza = 150
        c_coor_fal.GriTitoloColonne(1).TipoDato = CtrGriStringhe.TabTipoDato.Numero
        c_coor_fal.GriTitoloColonne(1).TipoDatoGrandezza = UMisGrandezza.Lunghezza
        c_coor_fal.GriTitoloColonne(1).TipoDatoIndiceUnita = 1
        c_coor_fal.GriTitoloColonne(1).TipoDatoOpzioniNumero.Arrotondamento = CType(0, UMis.OpzTestoNumero.MetodoArrotondamento)

        ' controlli
        CtrAggiorna()

    End Sub

    ''' <summary>
    ''' Aggiorna tutti i controlli.
    ''' </summary>
    ''' <remarks>Utilizzare il flag b_eventoff=true per impedire effetti secondari</remarks>
    Private Sub CtrAggiorna()

        ' coordinate falda
        c_coor_fal.GriNumRig = gp_npfalda
        ' Writing the cells raises the grid's change events; callers set b_eventoff first so
        ' ISGriTextChanged does not write the cm-to-m round trip back into the gp_ arrays.
        For i As Integer = 0 To gp_npfalda - 1
            c_coor_fal.GriTitoloRighe(i).Titolo = String.Format("{0}", i + 1)
            c_coor_fal.GriTitoloRighe(i).Descrizione = String.Format("Punto {0}", i + 1)
            ' Stored in metres and shown in centimetres, e.g. 2.5 m is shown as 250.
            c_coor_fal.GriValoreNumero(i, 0) = UMis.ConvertiLunghezza(gp_xfalda(i), UMis.UnitaLunghezza.[metro], UMis.UnitaLunghezza.cm)
            c_coor_fal.GriValoreNumero(i, 1) = UMis.ConvertiLunghezza(gp_yfalda(i), UMis.UnitaLunghezza.[metro], UMis.UnitaLunghezza.cm)
        Next

    End Sub

    ''' <summary>
    ''' Variazione di stato della finestra.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)

        If Me.WindowState <> m_wsold Then
            ' variazione ultimo stato
            m_wsold = Me.WindowState
        End If
    End Sub

    ''' <summary>
    ''' Ridimensionamento della finestra.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnResizeEnd(ByVal e As EventArgs)
        MyBase.OnResizeEnd(e)
    End Sub

    ''' <summary>
    ''' Pressione tasto.
    ''' </summary>
    ''' <param name="e">argomenti della tastiera</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)

        ' b_eventoff stays True until the constructor has finished, so keys during setup are
        ' ignored.
        If b_eventoff Then Exit Sub

        If e.KeyCode = Keys.Escape Then
            ' si presume che sia selezionato un punto

        End If
    End Sub

    ''' <summary>
    ''' Sul punto di chiudere questa finestra.
    ''' </summary>
    ''' <param name="e">argomento dell'evento</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        MyBase.OnClosing(e)

        ' Any close without OK, including Annulla and the window's close box, copies the backup
        ' back into the gp_ arrays.
        If Me.DialogResult <> DialogResult.OK Then
            ' ripristina la situazione iniziale
            backup_ripristina()
        End If

        ' controlli
        c_incolla.Focus()

    End Sub

    ''' <summary>
    ''' Variazione per poterla accettare
    ''' </summary>
    ''' <param name="sender">controllo chiamante</param>
    ''' <param name="e">argomenti della variazione</param>
    Private Sub c_coor_fal_ISGriTextChanging(ByVal sender As Object, ByVal e As CtrGriStringhe.ISGriTextChangingEventArgs) Handles c_coor_fal.ISGriTextChanging

        ' verifica se aggiornare
        If b_eventoff Then Exit Sub

        ' accettata
        e.ConsentiModifica = True

    End Sub

    ''' <summary>
    ''' Variazione avvenuta nella matrice.
    ''' </summary>
    ''' <param name="sender">controllo chiamante</param>
    ''' <param name="e">argomenti della variazione</param>
    Private Sub c_coor_fal_ISGriTextChanged(ByVal sender As Object, ByVal e As CtrGriStringhe.ISGriIndexEventArgs) Handles c_coor_fal.ISGriTextChanged

        ' verifica se aggiornare
        If b_eventoff Then Exit Sub

        ' riceve la variazione della cella
        Select Case e.ICol
            ' The column index selects the array, e.g. 250 typed in column 0 stores 2.5 m in
            ' gp_xfalda for that row.
            Case 0
                ' coordinata X (cm->m)
                Dim x As Double = UMis.ConvertiLunghezza(c_coor_fal.GriValoreNumero(e.IRig, e.ICol), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.[metro])
                gp_xfalda(e.IRig) = x
            Case 1
                ' coordinata Y (cm -> m)
                Dim y As Double = UMis.ConvertiLunghezza(c_coor_fal.GriValoreNumero(e.IRig, e.ICol), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.[metro])
                gp_yfalda(e.IRig) = y
        End Select

    End Sub

    ''' <summary>
    ''' Azione che deve essere fatta per incollare dentro al controllo.
    ''' </summary>
    ''' <param name="sender">controllo chiamante</param>
    ''' <param name="e">matrice da incollare</param>
    ''' <remarks></remarks>
    Private Sub c_coor_fal_ISGriPaste(ByVal sender As Object, ByVal e As CtrGriStringhe.ISGriClipboardEventArgs) Handles c_coor_fal.ISGriPaste

        ' verifica condizione particolare: tutto il mondo possibile
        Dim irig As Integer
        Dim icol As Integer
        ' A paste is taken only when its size matches the grid exactly, so it can replace every
        ' cell but never change the number of points.
        irig = e.NumRig
        icol = e.NumCol

        ' verifica se dentro alle dimensioni
        If irig <> c_coor_fal.GriNumRig Then Exit Sub
        If icol <> c_coor_fal.GriNumCol Then Exit Sub

        ' dichiarazione di variabili
        Dim matrice As String(,) = e.Matrice

        ' ciclo di trasferimento dati
        Dim ir As Integer = 0
        ' A row whose X or Y fails to parse gets 0 for both coordinates, not just for the bad one.
        For i As Integer = 0 To gp_npfalda - 1
            Try
                ' coordinate falda
                ' coordinata X (cm->m)
                gp_xfalda(i) = UMis.ConvertiLunghezza(Double.Parse(matrice(i, 0)), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.[metro])
                ' coordinata Y (cm->m)
                gp_yfalda(i) = UMis.ConvertiLunghezza(Double.Parse(matrice(i, 1)), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.[metro])
            Catch exp As Exception
                ' errore: trasferisce uno zero
                gp_xfalda(i) = 0
                gp_yfalda(i) = 0
            End Try
        Next

        ' blocca gli eventi
        b_eventoff = True
        ' controlli
        CtrAggiorna()
        ' riattiva gli eventi
        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Aggiunge un punto nella coordinata specificata.
    ''' </summary>
    Private Sub c_aggpunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_aggpunto.Click

        ' Adding is refused at 100 points.
        If gp_npfalda >= 100 Then
            MessageBox.Show("Raggiunto il numero massimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' aggiunge un punto
        If c_coor_fal.GriSelRig >= 0 Then
            ' With a row selected, the new point is placed by AggiungiPuntoFalda relative to that
            ' row.
            AggiungiPuntoFalda(c_coor_fal.GriSelRig)
        Else
            ' With no row selected, the new point goes at the end at (0, 0).
            gp_npfalda += 1
            gp_xfalda(gp_npfalda - 1) = 0
            gp_yfalda(gp_npfalda - 1) = 0
        End If

        ' blocca gli eventi
        b_eventoff = True
        ' controlli
        CtrAggiorna()
        ' riattiva gli eventi
        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Elimina un punto dalla coordinata specificata.
    ''' </summary>
    Private Sub c_elipunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_elipunto.Click

        ' At least 3 points are always kept.
        If gp_npfalda <= 3 Then
            MessageBox.Show("Raggiunto il numero minimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' elimina un punto specificato
        If c_coor_fal.GriSelRig >= 0 Then
            EliminaPuntoFalda(c_coor_fal.GriSelRig)
        Else
            ' With no row selected, the last point is dropped by shrinking the count; its values
            ' stay in the arrays past the count.
            gp_npfalda -= 1
        End If

        ' blocca gli eventi
        b_eventoff = True
        ' controlli
        CtrAggiorna()
        ' riattiva gli eventi
        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Incolla i dati da Excel nelle coordinate della falda.
    ''' </summary>
    ''' <param name="sender">controllo chiamante l'azione</param>
    ''' <param name="e">argomenti dell'evento</param>
    Private Sub c_incolla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles c_incolla.Click

        ' dichiarazione di variabili
        Dim i As Integer
        Dim nrig As Integer
        Dim ncol As Integer
        Dim modello As String(,)

        Try

            ' legge i dati da Excel e li traspone nei dati della falda
            If AppAppunti.CsvDisponibili Then
                AppAppunti.CSVDimensioni(nrig, ncol)
                ' Only a two-column clipboard block is taken; any other width leaves the points
                ' unchanged.
                If ncol = 2 Then
                    ' verifica congruità del numero dei punti
                    modello = AppAppunti.CSVIncolla
                    modello = c_coor_fal.GriTraduciValoriStringhe(modello)
                    ' ciclo di assegnazione valori
                    gp_npfalda = Math.Min(nrig, DIMPFA)
                    For i = 0 To gp_npfalda - 1
                        ' coordinata X (cm->m)
                        gp_xfalda(i) = UMis.ConvertiLunghezza(Double.Parse(modello(i, 0)), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.[metro])
                        ' coordinata Y (cm->m)
                        gp_yfalda(i) = UMis.ConvertiLunghezza(Double.Parse(modello(i, 1)), UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.[metro])
                    Next
                Else
                    MessageBox.Show("Incollare due colonne di dati!", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Nessun dato ''copiato'' da Excel in memoria.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch exp As Exception

            ' A parse failure stops the copy part way: the new count and the rows read before the
            ' failure stay, and the grid is refreshed with them below.
            MessageBox.Show("Errore nella trasposizione dati, controllare i dati da Excel.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' blocca gli eventi
        b_eventoff = True
        ' controlli
        CtrAggiorna()
        ' riattiva gli eventi
        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Conferma i dati inseriti.
    ''' </summary>
    ''' <param name="sender">controllo chiamante l'azione</param>
    ''' <param name="e">argomenti dell'evento</param>
    Private Sub c_conferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles c_conferma.Click

        ' conferma i dati
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' DialogResult is set to OK before Close so that OnClosing keeps the edits.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Ripristina la situazione originale.
    ''' </summary>
    ''' <param name="sender">controllo chiamante l'azione</param>
    ''' <param name="e">argomenti dell'evento</param>
    Private Sub c_annulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles c_annulla.Click

        ' ritorna senza dialogo fatto
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Cancel makes OnClosing restore the backup.
        Me.Close()

    End Sub

End Class
