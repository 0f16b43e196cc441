''' <summary>
''' Dialog that edits the shared gp_rel settings: five check flags, a font name, a character height
''' and an alignment. Load snapshots every setting into the bk_ fields, then fills the controls from
''' the globals. Font, height and alignment are written back to the globals as the user edits them,
''' while the check flags are copied only when Genera is clicked. Annulla puts the snapshot back, so
''' edits made live are undone. The snapshot must be taken before the controls are filled, because
''' filling them fires handlers that write to the globals.
''' </summary>
Public Class Relazione

    '-------------------------------------------------------------------------------
    'Variabili che gestiscono l'attivazione degli eventi
    '   'b_eventoff', per l'attivazione/disattivazione totale
    '-------------------------------------------------------------------------------
    Private b_eventoff As Boolean

    '-------------------------------------------------------------------------------
    'Variabile che gestiscono il backup per poter annullare le modifiche
    '-------------------------------------------------------------------------------
    Private bk_relteo As Boolean
    ''' <summary>
    ''' Each bk_ field holds the value of the gp_rel global with the same suffix at the moment the
    ''' dialog loaded; backup_ripristina copies them back.
    ''' </summary>
    Private bk_relimg As Boolean
    Private bk_relnor As Boolean
    Private bk_relstr As Boolean
    Private bk_reltfs As Boolean
    Private bk_relfon As String
    Private bk_relhca As Integer
    Private bk_relall As Allineamento

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Private Sub Relazione_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '---------------------------------------------------------------------------
        'backup dei parametri di interfaccia: cosi se si annulla si ripristinano i
        'parametri iniziali
        '---------------------------------------------------------------------------
        Call backup_crea()

        '---------------------------------------------------------------------------
        'disattivo le subroutine legate agli eventi
        '---------------------------------------------------------------------------
        b_eventoff = True

        '---------------------------------------------------------------------------
        'recupero dei dati generali
        '---------------------------------------------------------------------------
        cb_teoria.Checked = gp_relteo
        cb_normativa.Checked = gp_relnor
        cb_immagini.Checked = gp_relimg
        cb_strisce.Checked = gp_relstr
        cb_fssuper.Checked = gp_reltfs

        '---------------------------------------------------------------------------
        'Prepopolazione per il font utilizzato
        '---------------------------------------------------------------------------
        Dim insFontCollection As New System.Drawing.Text.InstalledFontCollection
        ' Each installed font family's name goes into cb_font, so the list depends on the fonts
        ' present on the machine.
        Dim ffListe() As FontFamily
        ffListe = insFontCollection.Families
        Dim i As Integer

        cb_font.BeginUpdate()
        For i = 0 To ffListe.Length - 1
            cb_font.Items.Add(ffListe(i).Name)
        Next
        ' Assigning SelectedItem raises cb_font_SelectedIndexChanged, which writes the selected
        ' name back into gp_relfon; if the assignment throws, the first family in the list is
        ' selected instead.
        Try
            cb_font.SelectedItem = gp_relfon
        Catch ex As Exception
            cb_font.SelectedIndex = 0
        End Try
        ' BeginUpdate/EndUpdate suspend repainting while the whole font list is added.
        cb_font.EndUpdate()

        '---------------------------------------------------------------------------
        'prepopolazione per l'altezza carattere
        '---------------------------------------------------------------------------
        txt_hcarattere.Text = gp_relhca.ToString

        '---------------------------------------------------------------------------
        'prepopolazione per la combobox dell'allineamento
        '---------------------------------------------------------------------------
        cb_allineamento.BeginUpdate()
        cb_allineamento.Items.Add("Giustificato")
        cb_allineamento.Items.Add("A sinistra")
        cb_allineamento.Items.Add("A destra")
        cb_allineamento.Items.Add("Centrato")
        ' The index is taken straight from gp_relall and stored back the same way in
        ' cb_allineamento_SelectedIndexChanged, so the order of the four items above must match
        ' the numeric order of Allineamento.
        cb_allineamento.SelectedIndex = gp_relall
        cb_allineamento.EndUpdate()

        '---------------------------------------------------------------------------
        'Immagine dell'allineamento
        '---------------------------------------------------------------------------
        Call ImgAllineamento()

        '---------------------------------------------------------------------------
        'attivo gli eventi per l'interazione da parte dell'utente
        '---------------------------------------------------------------------------
        b_eventoff = False

    End Sub
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Private Sub backup_crea()

        ' The whole snapshot is taken on every load, so Annulla always restores the values the
        ' dialog was opened with.
        bk_relteo = gp_relteo
        bk_relimg = gp_relimg
        bk_relnor = gp_relnor
        bk_relstr = gp_relstr
        bk_reltfs = gp_reltfs
        bk_relfon = gp_relfon
        bk_relhca = gp_relhca
        bk_relall = gp_relall

    End Sub
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Private Sub backup_ripristina()

        ' Reverses backup_crea field by field; the controls are not refreshed, since the dialog
        ' closes right after.
        gp_relteo = bk_relteo
        gp_relimg = bk_relimg
        gp_relnor = bk_relnor
        gp_relstr = bk_relstr
        gp_reltfs = bk_reltfs
        gp_relfon = bk_relfon
        gp_relhca = bk_relhca
        gp_relall = bk_relall

    End Sub
    '-------------------------------------------------------------------------------
    'Gestione delle immagini
    '-------------------------------------------------------------------------------
    Sub ImgAllineamento()

        '-----------------------------------------------------------------------
        'gestione delle immagini
        '-----------------------------------------------------------------------
        If gp_relall = Allineamento.giustificato Then
            ' Only the picture matching the alignment sits at (316, 92); the other three are
            ' parked at (1000, 1000). If gp_relall matches none of the four cases, all pictures
            ' keep their current positions.
            pb_gius.Location = New Point(316, 92)
            pb_dx.Location = New Point(1000, 1000)
            pb_sx.Location = New Point(1000, 1000)
            pb_cen.Location = New Point(1000, 1000)

        ElseIf gp_relall = Allineamento.sinistra Then
            pb_sx.Location = New Point(316, 92)
            pb_dx.Location = New Point(1000, 1000)
            pb_gius.Location = New Point(1000, 1000)
            pb_cen.Location = New Point(1000, 1000)

        ElseIf gp_relall = Allineamento.destra Then
            pb_dx.Location = New Point(316, 92)
            pb_gius.Location = New Point(1000, 1000)
            pb_sx.Location = New Point(1000, 1000)
            pb_cen.Location = New Point(1000, 1000)

        ElseIf gp_relall = Allineamento.centro Then
            pb_cen.Location = New Point(316, 92)
            pb_dx.Location = New Point(1000, 1000)
            pb_sx.Location = New Point(1000, 1000)
            pb_gius.Location = New Point(1000, 1000)

        End If

    End Sub
    '-------------------------------------------------------------------------------
    'Gestione degli eventi del dialog
    '-------------------------------------------------------------------------------
    Private Sub cb_allineamento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_allineamento.SelectedIndexChanged

        ' SelectedIndex is -1 when nothing is selected; the guard keeps -1 out of gp_relall.
        If cb_allineamento.SelectedIndex < 0 Then Exit Sub
        gp_relall = cb_allineamento.SelectedIndex

        ' Loading calls ImgAllineamento itself as well, so the picture is correct even if setting
        ' the index raised no change event.
        Call ImgAllineamento()

    End Sub
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Private Sub cb_font_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_font.SelectedIndexChanged

        ' Without a selection there is no name to store, so gp_relfon keeps its previous value.
        If cb_font.SelectedItem Is Nothing Then Exit Sub
        gp_relfon = cb_font.SelectedItem.ToString

    End Sub
    '-------------------------------------------------------------------------------
    'txt_hcarattere_TextChanged
    'Gestisco validazione per l'altezza del carattere
    '-------------------------------------------------------------------------------
    Private Sub txt_hcarattere_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_hcarattere.TextChanged

        ' The error is cleared first, so a message from an earlier keystroke disappears once the
        ' text becomes valid.
        Err.SetError(txt_hcarattere, "")
        Dim hca As Integer
        Try
            ' Integer.Parse throws on empty text, non-digit text and values outside the Integer
            ' range; each case shows the exception message and leaves gp_relhca unchanged.
            hca = Integer.Parse(txt_hcarattere.Text)
        Catch ex As Exception
            Err.SetError(txt_hcarattere, "Testo non adatto perchè: " & ex.Message)
            Exit Sub
        End Try

        '-----------------------------------------------------------------------
        'successivo controllo sul valore dell'altezza carattere
        '-----------------------------------------------------------------------
        If hca <= 0 Then
            Err.SetError(txt_hcarattere, "Non sono ammessi valori minori o uguali a zero!")
            Exit Sub
        End If
        If hca >= 50 Then
            Err.SetError(txt_hcarattere, "Valore troppo grande!")
            Exit Sub
        End If
        ' The height is stored on every valid keystroke, not on confirmation. Typing "1" then "12"
        ' stores 1 and then 12. It is Annulla's restore that undoes this.
        gp_relhca = hca

    End Sub
    ''' <summary>
    ''' On leaving, the box is rewritten with the last accepted height. If gp_relhca is 12 and the
    ''' user types "75", the box shows "12" again and the error is cleared.
    ''' </summary>
    Private Sub txt_hcarattere_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_hcarattere.Leave

        '-----------------------------------------------------------------------
        'gestisco l'errorprovider
        '-----------------------------------------------------------------------
        txt_hcarattere.Text = gp_relhca.ToString
        Err.SetError(txt_hcarattere, "")

    End Sub
    '-------------------------------------------------------------------------------
    'Gestione dei bottoni
    '-------------------------------------------------------------------------------
    Private Sub Genera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Genera.Click

        ' The check boxes are read only here. Closing any other way keeps the flags the globals
        ' already held.
        gp_relteo = cb_teoria.Checked
        gp_relnor = cb_normativa.Checked
        gp_relimg = cb_immagini.Checked
        gp_relstr = cb_strisce.Checked
        gp_reltfs = cb_fssuper.Checked
        ' Setting DialogResult before Close lets a caller that opened the dialog with ShowDialog
        ' see OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub
    '-------------------------------------------------------------------------------
    'Bottoni di uscita
    '-------------------------------------------------------------------------------
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click

        ' The restore runs before Close, so the caller sees the original values together with
        ' Cancel.
        Call backup_ripristina()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    '-------------------------------------------------------------------------------
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        '---------------------------------------------------------------------------
        'correzione dei font relativi ai vari dpi di visualizzazione --> win8/8.1
        '--------------------------------------------------------------------------
        If g_dp.ParGlo(0).ParBoolean(1) = True Then
            ' This runs after InitializeComponent, so the controls whose fonts are rescaled
            ' already exist; 96 is passed as the reference DPI.
            Call OmniaIS.WGui.ScalaFontDpi(Me, 96)
        End If

    End Sub

End Class
