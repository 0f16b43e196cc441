' Edits the shared project header values held in the gp_ globals: company, client, project,
' designer, director, location, position, a logo file and a list of photo paths. On load the form
' copies those globals into its bk_ fields and then fills its controls from them. Each text box
' writes its global back on every change and on leaving, so edits are live, not deferred. Conferma
' checks the seven fields in order and closes only when all have text. Annulla copies the bk_
' snapshot back before closing, which undoes the live edits.
Imports OmniaIS.WGui

Public Class DatiGenerali
    ''' <summary>
    ''' The bk_ fields hold the gp_ values as they were when the form loaded, so that Annulla can
    ''' put them back.
    ''' </summary>
    Private bk_nomimp As String
    Private bk_nomcom As String
    Private bk_proget As String
    Private bk_nompro As String
    Private bk_dirett As String
    Private bk_luoges As String
    Private bk_posizi As String
    Private bk_filogo As String

    'Nome delle immagini
    Private bk_numfoto As Integer
    ''' <summary>
    ''' The photo index that was selected at load time.
    ''' </summary>
    Private bk_scfoto As Integer
    ''' <summary>
    ''' Declares 51 slots, indices 0 to 50; CercaFoto refuses to add a photo once the count reaches
    ''' this array's length, so an addition never goes past it.
    ''' </summary>
    Private bk_fifoto(50) As String

    Sub New()
        InitializeComponent()
        ' Font scaling runs only when this global option flag is set.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            ScalaFontDpi(Me, 96)
        End If
    End Sub

    ''' <summary>
    ''' The snapshot must be taken before any Text assignment below, because an assignment can raise
    ''' TextChanged, whose handler writes straight into the matching global.
    ''' </summary>
    Private Sub DatiGenerali_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        '-- Backup delle variabili --
        backup_crea()

        txt_impresa.Text = gp_nomimp
        txt_committente.Text = gp_nomcom
        txt_progetto.Text = gp_proget
        txt_progettista.Text = gp_nompro
        txt_direttore.Text = gp_dirett
        txt_localita.Text = gp_luoges
        txt_posizione.Text = gp_posizi

        ' An empty logo path leaves the button reading "Cerca"; otherwise it shows only the file
        ' name, so "C:\lavoro\logo.jpg" shows as "logo.jpg".
        If gp_filogo = "" Then
            CercaLogo.Text = "Cerca"
        Else
            CercaLogo.Text = System.IO.Path.GetFileName(gp_filogo)
        End If

        ' List items are added in array order, so a list index equals the index into gp_fifoto.
        For i = 0 To gp_numfoto - 1
            lst_foto.Items.Add(System.IO.Path.GetFileName(gp_fifoto(i)))
        Next

        ' Selecting item 0 raises SelectedIndexChanged, which sets gp_scfoto to 0 and repaints the
        ' preview; with no photos gp_scfoto keeps its loaded value.
        If gp_numfoto > 0 Then lst_foto.SelectedIndex = 0

        ' Demo mode disables the logo button here, and CercaLogo_Click also checks the flag.
        If g_dp.DemoAttiva Then
            CercaLogo.Enabled = False
        End If

    End Sub

    '---------------------
    '  BACKUP VARIABILI
    '---------------------
    Private Sub backup_crea()
        Dim i As Integer

        bk_nomimp = gp_nomimp
        bk_nomcom = gp_nomcom
        bk_proget = gp_proget
        bk_nompro = gp_nompro
        bk_dirett = gp_dirett
        bk_luoges = gp_luoges
        bk_posizi = gp_posizi
        bk_filogo = gp_filogo


        bk_scfoto = gp_scfoto
        ' Only the first gp_numfoto slots are copied; any later slots of bk_fifoto keep older
        ' contents.
        For i = 0 To gp_numfoto - 1
            bk_fifoto(i) = gp_fifoto(i)
        Next
        bk_numfoto = gp_numfoto

    End Sub

    '---------------------
    '  RIPRISTINO VARIABILI
    '---------------------
    Private Sub backup_ripristina()
        Dim i As Integer

        gp_nomimp = bk_nomimp
        gp_nomcom = bk_nomcom
        gp_proget = bk_proget
        gp_nompro = bk_nompro
        gp_dirett = bk_dirett
        gp_luoges = bk_luoges
        gp_posizi = bk_posizi
        gp_filogo = bk_filogo

        ' The count is restored before the loop, so exactly the saved number of paths is copied
        ' back. Photos added during this session lie beyond that count, and the count no longer
        ' includes them.
        gp_numfoto = bk_numfoto
        gp_scfoto = bk_scfoto
        For i = 0 To gp_numfoto - 1
            gp_fifoto(i) = bk_fifoto(i)
        Next
    End Sub


    ''' <summary>
    ''' The tes argument is not used; the method reads the text box itself. It clears the error mark
    ''' first, so a field flagged earlier is cleared once it has text. Empty text leaves the global
    ''' at its last value and marks the box "Testo corto". The six methods below follow the same
    ''' pattern for their own field and global.
    ''' </summary>
    Public Sub DatiAssegnaImpresa(ByVal tes As String)
        Err_prov.SetError(txt_impresa, "")

        If txt_impresa.Text.Length > 0 Then
            gp_nomimp = txt_impresa.Text
        Else
            Err_prov.SetError(txt_impresa, "Testo corto")
        End If
    End Sub


    Public Sub DatiAssegnaCommit(ByVal tes As String)
        Err_prov.SetError(txt_committente, "")

        If txt_committente.Text.Length > 0 Then
            gp_nomcom = txt_committente.Text
        Else
            Err_prov.SetError(txt_committente, "Testo corto")
        End If
    End Sub

    Public Sub DatiAssegnaProgetto(ByVal tes As String)
        Err_prov.SetError(txt_progetto, "")

        If txt_progetto.Text.Length > 0 Then
            gp_proget = txt_progetto.Text
        Else
            Err_prov.SetError(txt_progetto, "Testo corto")
        End If
    End Sub

    Public Sub DatiAssegnaProgettista(ByVal tes As String)
        Err_prov.SetError(txt_progettista, "")

        If txt_progettista.Text.Length > 0 Then
            gp_nompro = txt_progettista.Text
        Else
            Err_prov.SetError(txt_progettista, "Testo corto")
        End If
    End Sub

    Public Sub DatiAssegnaDirettore(ByVal tes As String)
        Err_prov.SetError(txt_direttore, "")

        If txt_direttore.Text.Length > 0 Then
            gp_dirett = txt_direttore.Text
        Else
            Err_prov.SetError(txt_direttore, "Testo corto")
        End If
    End Sub

    Public Sub DatiAssegnaLocalita(ByVal tes As String)
        Err_prov.SetError(txt_localita, "")

        If txt_localita.Text.Length > 0 Then
            gp_luoges = txt_localita.Text
        Else
            Err_prov.SetError(txt_localita, "Testo corto")
        End If
    End Sub

    Public Sub DatiAssegnaPosizione(ByVal tes As String)
        Err_prov.SetError(txt_posizione, "")

        If txt_posizione.Text.Length > 0 Then
            gp_posizi = txt_posizione.Text
        Else
            Err_prov.SetError(txt_posizione, "Testo corto")
        End If
    End Sub

    ''' <summary>
    ''' Both TextChanged and Leave call the setter. The global tracks each keystroke, and Leave
    ''' marks the field again when focus leaves it empty.
    ''' </summary>
    Private Sub txt_impresa_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_impresa.TextChanged
        DatiAssegnaImpresa(txt_impresa.Text)
    End Sub

    Private Sub txt_impresa_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_impresa.Leave
        DatiAssegnaImpresa(txt_impresa.Text)
    End Sub

    Private Sub txt_committente_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_committente.TextChanged
        DatiAssegnaCommit(txt_committente.Text)
    End Sub

    Private Sub txt_committente_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_committente.Leave
        DatiAssegnaCommit(txt_committente.Text)
    End Sub

    Private Sub txt_progetto_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_progetto.TextChanged
        DatiAssegnaProgetto(txt_progetto.Text)
    End Sub

    Private Sub txt_progetto_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_progetto.Leave
        DatiAssegnaProgetto(txt_progetto.Text)
    End Sub

    Private Sub txt_progettista_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_progettista.TextChanged
        DatiAssegnaProgettista(txt_progettista.Text)
    End Sub

    Private Sub txt_progettista_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_progettista.Leave
        DatiAssegnaProgettista(txt_progettista.Text)
    End Sub

    Private Sub txt_direttore_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_direttore.TextChanged
        DatiAssegnaDirettore(txt_direttore.Text)
    End Sub

    Private Sub txt_direttore_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_direttore.Leave
        DatiAssegnaDirettore(txt_direttore.Text)
    End Sub

    Private Sub txt_localita_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_localita.TextChanged
        DatiAssegnaLocalita(txt_localita.Text)
    End Sub

    Private Sub txt_localita_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_localita.Leave
        DatiAssegnaLocalita(txt_localita.Text)
    End Sub

    Private Sub txt_posizione_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_posizione.TextChanged
        DatiAssegnaPosizione(txt_posizione.Text)
    End Sub

    Private Sub txt_posizione_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_posizione.Leave
        DatiAssegnaPosizione(txt_posizione.Text)
    End Sub

    Private Sub CercaLogo_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CercaLogo.Click
        ' Blocked in demo mode even if the button were enabled.
        If g_dp.DemoAttiva Then
            MessageBox.Show("Operazione non consentita in modalità DEMO", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        With ApriFile
            .CheckFileExists = True
            .ShowReadOnly = False

            .Filter = "JPG Files (*.jpg)|*.jpg"
            ' Presetting FileName to the working folder plus "\*.jpg" opens the dialog in that
            ' folder with the jpg pattern.
            .FileName = g_dp.DirLavoro + "\*.jpg"
            If .ShowDialog(Me) = DialogResult.OK Then
                gp_filogo = .FileName
                CercaLogo.Text = System.IO.Path.GetFileName(.FileName)
                ' Invalidate raises ImgLogo_Paint, which loads the newly chosen file.
                ImgLogo.Invalidate()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clears the box to white and then draws the logo centred. A missing file, or one that
    ''' Image.FromFile cannot read, is replaced by the image from LogoOmnia. Each image is disposed
    ''' right after drawing, because Image.FromFile keeps the file locked until disposal.
    ''' </summary>
    Private Sub ImgLogo_Paint_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ImgLogo.Paint
        Dim rettangolo As Rectangle
        Dim Mima As System.Drawing.Image
        Dim Gra As System.Drawing.Graphics

        rettangolo = ImgLogo.ClientRectangle
        Gra = e.Graphics

        Gra.FillRectangle(System.Drawing.Brushes.White, rettangolo)

        If System.IO.File.Exists(gp_filogo) Then
            Try
                Mima = System.Drawing.Image.FromFile(gp_filogo)
                DisegnaImmagineCentrata(Gra, Mima, rettangolo)
                Mima.Dispose()

            Catch ex As Exception
                Mima = LogoOmnia()
                DisegnaImmagineCentrata(Gra, Mima, rettangolo)
                Mima.Dispose()

            End Try
        Else
            Mima = LogoOmnia()
            DisegnaImmagineCentrata(Gra, Mima, rettangolo)
            Mima.Dispose()

        End If

    End Sub

    Private Sub CercaFoto_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CercaFoto.Click
        If g_dp.DemoAttiva Then
            MessageBox.Show("Operazione non consentita in modalità DEMO", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The limit is the smaller of the two array lengths, so the new path fits in gp_fifoto and
        ' can later be copied into bk_fifoto.
        If gp_numfoto >= gp_fifoto.Length OrElse gp_numfoto >= bk_fifoto.Length Then
            MessageBox.Show("Numero massimo di foto raggiunto", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        With ApriFile
            .CheckFileExists = True
            .ShowReadOnly = False


            .Filter = "JPG Files (*.jpg)|*.jpg"
            .FileName = g_dp.DirLavoro + "\*.jpg"
            If .ShowDialog(Me) = DialogResult.OK Then
                ' The new path goes into slot gp_numfoto, and the count is raised only afterwards.
                ' With 3 photos, the path lands in slot 3 and the count becomes 4.
                gp_fifoto(gp_numfoto) = .FileName
                ' Repaints the photo currently selected; adding a photo does not change the
                ' selection.
                ImgFoto.Invalidate()

                lst_foto.Items.Add(System.IO.Path.GetFileName(.FileName))
                lst_foto.Invalidate()

                gp_numfoto = gp_numfoto + 1
            End If
        End With

    End Sub

    ''' <summary>
    ''' No photo is drawn when gp_scfoto is -1, the ListBox value for no selection. Unlike the logo,
    ''' a missing file has no fallback image and leaves the box white.
    ''' </summary>
    Private Sub ImgFoto_Paint_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ImgFoto.Paint
        Dim rettangolo As Rectangle
        Dim Mima As System.Drawing.Image
        Dim Gra As System.Drawing.Graphics

        rettangolo = ImgFoto.ClientRectangle
        Gra = e.Graphics

        Gra.FillRectangle(System.Drawing.Brushes.White, rettangolo)

        If gp_scfoto <> -1 Then
            If System.IO.File.Exists(gp_fifoto(gp_scfoto)) Then
                Try
                    Mima = System.Drawing.Image.FromFile(gp_fifoto(gp_scfoto))
                    DisegnaImmagineCentrata(Gra, Mima, rettangolo)
                    Mima.Dispose()
                Catch ex As Exception
                    ' An unreadable image file also leaves the preview blank.
                End Try
            End If
        End If

    End Sub

    Private Sub lst_foto_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_foto.SelectedIndexChanged
        ' The list index is used directly as the array index, which holds because items were added
        ' in the same order as gp_fifoto.
        gp_scfoto = lst_foto.SelectedIndex
        ImgFoto.Show()

        ImgFoto.Invalidate()
    End Sub

    ''' <summary>
    ''' Checks the seven fields in a fixed order and stops at the first empty one, marking only that
    ''' box. Fields before it have already been written to their globals, and nothing is restored.
    ''' The form closes only when every field has text.
    ''' </summary>
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        Dim errore As Boolean
        If txt_impresa.Text.Length > 0 Then
            gp_nomimp = txt_impresa.Text
        Else
            errore = True
            Err_prov.SetError(txt_impresa, "Testo corto")
            Exit Sub
        End If

        If txt_committente.Text.Length > 0 Then
            gp_nomcom = txt_committente.Text
        Else
            errore = True
            Err_prov.SetError(txt_committente, "Testo corto")
            Exit Sub
        End If

        If txt_progetto.Text.Length > 0 Then
            gp_proget = txt_progetto.Text
        Else
            errore = True
            Err_prov.SetError(txt_progetto, "Testo corto")
            Exit Sub
        End If

        If txt_progettista.Text.Length > 0 Then
            gp_nompro = txt_progettista.Text
        Else
            errore = True
            Err_prov.SetError(txt_progettista, "Testo corto")
            Exit Sub
        End If

        If txt_direttore.Text.Length > 0 Then
            gp_dirett = txt_direttore.Text
        Else
            errore = True
            Err_prov.SetError(txt_direttore, "Testo corto")
            Exit Sub
        End If

        If txt_localita.Text.Length > 0 Then
            gp_luoges = txt_localita.Text
        Else
            errore = True
            Err_prov.SetError(txt_localita, "Testo corto")
            Exit Sub
        End If

        If txt_posizione.Text.Length > 0 Then
            gp_posizi = txt_posizione.Text
        Else
            errore = True
            Err_prov.SetError(txt_posizione, "Testo corto")
            Exit Sub
        End If

        If errore = False Then
            Me.Close()
        End If

    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' Restoring first undoes the values written live by the text handlers, the chosen logo and
        ' the photo count, before the form closes.
        backup_ripristina()
        Me.Close()
    End Sub

End Class
