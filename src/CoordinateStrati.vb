' Dialog for editing the layers held in the shared gp_ arrays: each layer's name, its terrain
' index and the X/Y vertices of its polyline. The upper grid lists the layers. Selecting one
' rebuilds the lower grid with that layer's vertices. Edits, pastes and the add/remove buttons
' write straight into the shared arrays, and ModuleStrati.ChiudiPolilineaStrato is then called for
' the changed layer. A snapshot of the arrays is taken when the form is built and written back on
' closing unless the dialog result is OK, so Cancel undoes every edit. The b_eventoff flag mutes
' the grid handlers while the form fills the grids itself.
#Region " Imports "

Imports OmniaIS

#End Region

Public Class CoordinateStrati


#Region "Dichiarazioni - Variabili & Costanti"

    ''' <summary>
    ''' True while the form itself is filling grids. The key handler and every grid handler except
    ''' the paste handler exit at once while it is set, so values loaded by code are not written
    ''' back into the gp_ arrays as if the user had typed them.
    ''' </summary>
    Private b_eventoff As Boolean

    'Old Form Window State
    Private m_wsold As FormWindowState
    ''' <summary>
    ''' Snapshot of the layer data taken by backup_crea. The constructor sizes it for 51 layers and
    ''' 201 vertices per layer.
    ''' </summary>
    Private bk_numstra As Integer
    Private bk_nomstr() As String
    Private bk_terstr() As Integer
    Private bk_punstr() As Integer

    ''' <summary>
    ''' First index is the vertex, second the layer, the same layout as gp_xistra and gp_yistra.
    ''' </summary>
    Private bk_xistra(,) As Double
    Private bk_yistra(,) As Double

#End Region

#Region "Form"

    ''' <summary>
    ''' The arrays are sized before backup_crea copies into them. The snapshot is taken before
    ''' InitializeComponent and CtrImposta, so it holds the data as it was on entry. b_eventoff
    ''' stays True until both grids are loaded, so events raised while filling them are ignored.
    ''' </summary>
    Public Sub New()

        ReDim bk_nomstr(50)
        ReDim bk_terstr(50)
        ReDim bk_punstr(50)

        ReDim bk_xistra(200, 50)
        ReDim bk_yistra(200, 50)

        'indispensabile per proteggere gli eventi della griglia
        b_eventoff = True
        'serve per lo stato del form
        m_wsold = Me.WindowState
        'crea backup dati
        backup_crea()

        InitializeComponent()

        'Carica i dati della Maschera
        CtrImposta()

        b_eventoff = False

        ' Font scaling is applied only when this global option is set, and only after the controls
        ' exist.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(Me, 96)
        End If

    End Sub

    ''' <summary>
    ''' Copies the layer count and, for each layer, its name, terrain index, vertex count and only
    ''' its first gp_punstr(i) vertices. Slots beyond a layer's count are not copied.
    ''' </summary>
    Private Sub backup_crea()
        Dim i, j As Integer

        bk_numstra = gp_numstra

        For i = 0 To bk_numstra - 1
            bk_nomstr(i) = gp_nomstr(i)
            bk_terstr(i) = gp_terstr(i)
            bk_punstr(i) = gp_punstr(i)

            For j = 0 To bk_punstr(i) - 1
                bk_xistra(j, i) = gp_xistra(j, i)
                bk_yistra(j, i) = gp_yistra(j, i)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Inverse of backup_crea, called from OnClosing when the result is not OK. Each restored layer
    ''' is passed to ChiudiPolilineaStrato so its polyline matches the restored vertices.
    ''' </summary>
    Private Sub backup_ripristina()
        Dim i, j As Integer

        gp_numstra = bk_numstra

        For i = 0 To gp_numstra - 1
            gp_nomstr(i) = bk_nomstr(i)
            gp_terstr(i) = bk_terstr(i)
            gp_punstr(i) = bk_punstr(i)

            For j = 0 To gp_punstr(i) - 1
                gp_xistra(j, i) = bk_xistra(j, i)
                gp_yistra(j, i) = bk_yistra(j, i)
            Next
            ModuleStrati.ChiudiPolilineaStrato(i)
        Next
    End Sub

#End Region

#Region "Maschera"

    ''' <summary>
    ''' Builds the columns of both grids, then fills them. The coordinate grid shows the layer
    ''' currently selected in c_stra, or is disabled if none is selected.
    ''' </summary>
    Private Sub CtrImposta()

        'creazione colonne strati
        c_stra.GriImposta(0, 2, False)
        c_stra.GriTitoloColonne(0).Titolo = "Nome"
        c_stra.GriTitoloColonne(0).Descrizione = "Nome dello strato"
        c_stra.GriTitoloColonne(0).Larghezza = 150
        c_stra.GriTitoloColonne(0).TipoDato = CtrGriStringhe.TabTipoDato.Stringa
        c_stra.GriTitoloColonne(1).Titolo = "Terreno"
        c_stra.GriTitoloColonne(1).Descrizione = "Terreno applicato allo strato"
        c_stra.GriTitoloColonne(1).Larghezza = 150
        c_stra.GriTitoloColonne(1).TipoDato = CtrGriStringhe.TabTipoDato.Lista
        ' Terrain column choices. For example, gp_numter = 2 with names A and B gives "1) A" and
        ' "2) B". The list position is the 0-based terrain index stored in gp_terstr.
        Dim multiImpost(gp_numter - 1) As String
        For i As Integer = 0 To gp_numter - 1
            multiImpost(i) = String.Format("{0}) {1}", i + 1, gp_nomter(i))
        Next
        c_stra.GriTitoloColonne(1).TipoDatoElenco = multiImpost

        c_coor_stra.GriImposta(0, 2, False)
        c_coor_stra.GriTitoloColonne(0).Titolo = "X"
        c_coor_stra.GriTitoloColonne(0).Descrizione = "Coordinata del vertice, X"
        c_coor_stra.GriTitoloColonne(0).Larghezza = 150

        ' Coordinates are stored in metres and shown in unit index 1 (metres), unchanged.
        c_coor_stra.GriTitoloColonne(0).TipoDato = CtrGriStringhe.TabTipoDato.Numero
        c_coor_stra.GriTitoloColonne(0).TipoDatoGrandezza = UMisGrandezza.Lunghezza
        c_coor_stra.GriTitoloColonne(0).TipoDatoIndiceUnita = 1
        c_coor_stra.GriTitoloColonne(0).TipoDatoOpzioniNumero.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        c_coor_stra.GriTitoloColonne(1).Titolo = "Y"
        c_coor_stra.GriTitoloColonne(1).Descrizione = "Coordinata del vertice, Y"
        c_coor_stra.GriTitoloColonne(1).Larghezza = 150
        c_coor_stra.GriTitoloColonne(1).TipoDato = CtrGriStringhe.TabTipoDato.Numero
        c_coor_stra.GriTitoloColonne(1).TipoDatoGrandezza = UMisGrandezza.Lunghezza
        c_coor_stra.GriTitoloColonne(1).TipoDatoIndiceUnita = 1
        c_coor_stra.GriTitoloColonne(1).TipoDatoOpzioniNumero.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        'carica dati griglie
        CtrAggiorna()
        CtrAggiornaCoord(c_stra.GriSelRig)
    End Sub

    ''' <summary>
    ''' One row per layer: row i shows gp_nomstr(i) and selects list entry gp_terstr(i).
    ''' </summary>
    Private Sub CtrAggiorna()
        Dim i As Integer

        c_stra.GriNumRig = gp_numstra

        For i = 0 To gp_numstra - 1
            c_stra.GriTitoloRighe(i).Titolo = String.Format("{0}", i + 1)
            c_stra.GriTitoloRighe(i).Descrizione = String.Format("Strato {0}, {1}", i + 1, gp_nomstr(i))

            c_stra.GriValoreStringa(i, 0) = gp_nomstr(i)
            c_stra.GriValoreIndice(i, 1) = gp_terstr(i)
        Next
    End Sub

    ''' <summary>
    ''' ind is a layer index taken from c_stra.GriSelRig. A negative value means no layer is
    ''' selected, so the grid is emptied and disabled instead of indexing gp_punstr.
    ''' </summary>
    Private Sub CtrAggiornaCoord(ByVal ind As Integer)
        Dim j As Integer

        If ind < 0 Then
            c_coor_stra.GriNumRig = 0
            c_coor_stra.Enabled = False
            Exit Sub
        End If
        c_coor_stra.Enabled = True

        c_coor_stra.GriNumRig = gp_punstr(ind)

        For j = 0 To gp_punstr(ind) - 1
            c_coor_stra.GriTitoloRighe(j).Titolo = String.Format("{0}", j + 1)
            c_coor_stra.GriTitoloRighe(j).Descrizione = String.Format("Strato {0}, Punto {1}", ind + 1, j + 1)

            ' Shown in metres, as stored. Edits are written back in c_coor_stra_ISGriTextChanged.
            c_coor_stra.GriValoreNumero(j, 0) = UMis.ConvertiLunghezza(gp_xistra(j, ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
            c_coor_stra.GriValoreNumero(j, 1) = UMis.ConvertiLunghezza(gp_yistra(j, ind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
        Next
    End Sub

#End Region

#Region "Standard Form - Routine"

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        If Me.WindowState <> m_wsold Then
            m_wsold = Me.WindowState
        End If
    End Sub

    Protected Overrides Sub OnResizeEnd(e As EventArgs)
        MyBase.OnResizeEnd(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)

        If b_eventoff Then Exit Sub

        If e.KeyCode = Keys.[Escape] Then
            'blocca ESCAPE !!!!!
        End If
    End Sub

    ''' <summary>
    ''' DialogResult is set to OK only by c_conferma. Any other way of closing restores the
    ''' snapshot, undoing every change made in this form.
    ''' </summary>
    Protected Overrides Sub OnClosing(e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            backup_ripristina()
        End If
        c_incolla.Focus()
    End Sub

#End Region

#Region "Eventi Maschera"

    ''' <summary>
    ''' Muting events while CtrAggiornaCoord refills the coordinate grid keeps the loaded values
    ''' from being treated as user edits.
    ''' </summary>
    Private Sub c_stra_ISGriSelectedIndexChanged(sender As System.Object, e As OmniaIS.CtrGriStringhe.ISGriSelectedIndexChangedEventArgs) Handles c_stra.ISGriSelectedIndexChanged
        If b_eventoff Then Exit Sub

        b_eventoff = True

        Call CtrAggiornaCoord(c_stra.GriSelRig)

        b_eventoff = False
    End Sub

    Private Sub c_stra_ISGriTextChanging(sender As System.Object, e As OmniaIS.CtrGriStringhe.ISGriTextChangingEventArgs) Handles c_stra.ISGriTextChanging
        If b_eventoff Then Exit Sub
        e.ConsentiModifica = True
    End Sub

    ''' <summary>
    ''' e.IRig is the layer row. Column 0 stores the name and column 1 stores the terrain list
    ''' index.
    ''' </summary>
    Private Sub c_stra_ISGriTextChanged(sender As System.Object, e As OmniaIS.CtrGriStringhe.ISGriIndexEventArgs) Handles c_stra.ISGriTextChanged
        If b_eventoff Then Exit Sub

        Select Case e.ICol
            Case 0 'nome
                gp_nomstr(e.IRig) = c_stra.GriValoreStringa(e.IRig, 0)
            Case 1 'terreno
                gp_terstr(e.IRig) = c_stra.GriValoreIndice(e.IRig, 1)
        End Select
    End Sub

    Private Sub c_coor_stra_ISGriTextChanging(sender As System.Object, e As OmniaIS.CtrGriStringhe.ISGriTextChangingEventArgs) Handles c_coor_stra.ISGriTextChanging
        If b_eventoff Then Exit Sub

        e.ConsentiModifica = True
    End Sub

    Private Sub c_coor_stra_ISGriTextChanged(sender As System.Object, e As OmniaIS.CtrGriStringhe.ISGriIndexEventArgs) Handles c_coor_stra.ISGriTextChanged
        If b_eventoff Then Exit Sub

        ' The edited row is the vertex index, and the layer is the one selected in c_stra. With no
        ' layer selected the edit is ignored.
        Dim ist As Integer = c_stra.GriSelRig
        Dim valModif As Double

        If ist < 0 Then
            Exit Sub
        End If

        Select Case e.ICol
            Case 0
                'punto x
                valModif = UMis.ConvertiLunghezza(c_coor_stra.GriValoreNumero(e.IRig, e.ICol), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
                gp_xistra(e.IRig, ist) = valModif
            Case 1
                'punto y
                valModif = UMis.ConvertiLunghezza(c_coor_stra.GriValoreNumero(e.IRig, e.ICol), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
                gp_yistra(e.IRig, ist) = valModif
        End Select

        'Aggiorna polilinea
        ModuleStrati.ChiudiPolilineaStrato(ist)
    End Sub

    ''' <summary>
    ''' Accepted only when the pasted block has exactly as many rows and columns as the grid shows.
    ''' It therefore overwrites the existing vertices and never changes gp_punstr.
    ''' </summary>
    Private Sub c_coor_stra_ISGriPaste(sender As System.Object, e As OmniaIS.CtrGriStringhe.ISGriClipboardEventArgs) Handles c_coor_stra.ISGriPaste
        Dim i, j, npun, ncol As Integer
        Dim strPaste(,) As String
        Dim rowindex As Integer = c_stra.GriSelRig

        If rowindex < 0 Then
            Exit Sub
        End If

        npun = e.NumRig
        ncol = e.NumCol

        If npun <> c_coor_stra.GriNumRig Then
            Exit Sub
        End If
        If ncol <> c_coor_stra.GriNumCol Then
            Exit Sub
        End If

        strPaste = e.Matrice

        'Coordinate punti
        j = 0
        ' A row whose X or Y text fails Double.Parse gets 0,0 for both coordinates, and the loop
        ' continues. For example, a row "12.5","abc" stores (0,0), not (12.5,0), because X is also
        ' reset in the Catch.
        For i = 0 To gp_punstr(rowindex) - 1

            Try
                gp_xistra(i, rowindex) = UMis.ConvertiLunghezza(Double.Parse(strPaste(i, 0)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
                gp_yistra(i, rowindex) = UMis.ConvertiLunghezza(Double.Parse(strPaste(i, 1)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
            Catch ex As Exception
                gp_xistra(i, rowindex) = 0
                gp_yistra(i, rowindex) = 0
            End Try

        Next

        'Aggiorna polilinea
        ModuleStrati.ChiudiPolilineaStrato(rowindex)

        ' The grid is rebuilt from the arrays, so it shows what was actually stored, including
        ' zeros from rows that failed to parse.
        b_eventoff = True
        Call CtrAggiornaCoord(c_stra.GriSelRig)
        b_eventoff = False
    End Sub

    Private Sub c_aggpunto_Click(sender As System.Object, e As System.EventArgs) Handles c_aggpunto.Click
        Dim ist As Integer = c_stra.GriSelRig

        If ist < 0 Then
            Exit Sub
        End If

        ' A layer is capped at 200 vertices.
        If gp_punstr(ist) >= 200 Then
            MessageBox.Show("Raggiunto il numero massimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' With a vertex row selected, the insertion is handled by
        ' ModuleStrati.AggiungiPuntoStrato. Otherwise a vertex at (0,0) is appended: for example,
        ' 4 vertices become 5, with the new one at index 4.
        If c_coor_stra.GriSelRig >= 0 Then
            ModuleStrati.AggiungiPuntoStrato(ist, c_coor_stra.GriSelRig)
        Else
            'azionamento pulsante aggiungi punto senza riga selezionata: aggiunge punto alla polilinea, con coordinate 0,0
            gp_punstr(ist) += 1
            gp_xistra(gp_punstr(ist) - 1, ist) = 0
            gp_yistra(gp_punstr(ist) - 1, ist) = 0
            'Aggiorna polilinea
            ModuleStrati.ChiudiPolilineaStrato(ist)
        End If

        b_eventoff = True
        Call CtrAggiornaCoord(ist)
        b_eventoff = False
    End Sub

    Private Sub c_elipunto_Click(sender As System.Object, e As System.EventArgs) Handles c_elipunto.Click
        Dim ist As Integer = c_stra.GriSelRig

        If ist < 0 Then
            Exit Sub
        End If

        ' A layer keeps at least three vertices. With 4 the removal goes ahead and leaves 3; with
        ' 3 it is refused.
        If gp_punstr(ist) <= 3 Then
            MessageBox.Show("Raggiunto il numero minimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' A selected vertex row is removed through ModuleStrati.EliminaPuntoStrato. With no row
        ' selected only the count drops, so the last vertex stops being used while its values stay
        ' in the arrays.
        If c_coor_stra.GriSelRig >= 0 Then
            ModuleStrati.EliminaPuntoStrato(ist, c_coor_stra.GriSelRig)
        Else
            'azionamento senza selezione riga: elimina ultimo punto
            gp_punstr(ist) -= 1
            'Aggiorna polilinea
            ModuleStrati.ChiudiPolilineaStrato(ist)
        End If

        b_eventoff = True
        Call CtrAggiornaCoord(ist)
        b_eventoff = False
    End Sub

    ''' <summary>
    ''' Replaces the selected layer's whole vertex list with two-column CSV data from the clipboard.
    ''' Unlike the grid paste, this can change the vertex count.
    ''' </summary>
    Private Sub c_incolla_Click(sender As System.Object, e As System.EventArgs) Handles c_incolla.Click
        Dim ncol, npun As Integer
        Dim strPaste(,) As String
        Dim i As Integer
        Dim ist As Integer = c_stra.GriSelRig

        If ist < 0 Then
            Exit Sub
        End If

        Try

            If AppAppunti.CsvDisponibili() Then

                AppAppunti.CSVDimensioni(npun, ncol)

                If ncol = 2 Then
                    'estraggo i valori dagli appunti che saranno già in formato stringa
                    strPaste = AppAppunti.CSVIncolla()

                    'converto i valori dalla stringa ai dati desiderati senza applicare modifiche ai dati incollati
                    strPaste = c_coor_stra.GriTraduciValoriStringhe(strPaste)

                    'coordinate del dominio
                    gp_punstr(ist) = Math.Min(npun, 199)
                    ' gp_punstr has just been set to the pasted row count capped at 199. For
                    ' example, 250 rows give 199 vertices, and the extra rows are ignored.
                    For i = 0 To gp_punstr(ist) - 1
                        gp_xistra(i, ist) = UMis.ConvertiLunghezza(Double.Parse(strPaste(i, 0)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
                        gp_yistra(i, ist) = UMis.ConvertiLunghezza(Double.Parse(strPaste(i, 1)), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.metro)
                    Next

                    'Aggiorna polilinea
                    ModuleStrati.ChiudiPolilineaStrato(ist)
                Else
                    MessageBox.Show("Incollare due colonne di dati!", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Nessun dato ''copiato'' da Excel in memoria.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' Any exception in the block lands here, such as text that Double.Parse rejects. The
            ' new count and the vertices written before the exception are kept, and the grid
            ' refresh below shows them.
            MessageBox.Show("Errore nella trasposizione dati, controllare i dati da Excel.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs on every path past the layer check, including the message and error paths, so the
        ' grid is rebuilt from the arrays each time.
        b_eventoff = True
        Call CtrAggiornaCoord(ist)
        b_eventoff = False
    End Sub

    Private Sub c_conferma_Click(sender As System.Object, e As System.EventArgs) Handles c_conferma.Click
        ' Setting OK before Close is what makes OnClosing keep the edits instead of restoring the
        ' snapshot.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub c_annulla_Click(sender As System.Object, e As System.EventArgs) Handles c_annulla.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
