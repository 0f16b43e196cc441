Public Class ScaviRinterri


    Private b_eventoff As Boolean
#Region "inizializzazione Form"
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If g_dp.ParGlo(0).ParBoolean(1) Then OmniaIS.WGui.ScalaFontDpi(Me, 96)
    End Sub
#End Region
#Region "gestione della loadform"
    Private Sub ScaviRinterri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'metodo che aggiorna tutti i controlli della form
        AggiornaControlli()
    End Sub

    Public Sub AggiornaControlli()
        'aggiorna il controllo
        b_eventoff = True
        ' Suspends repainting while the list is cleared and refilled, so the user never sees it
        ' half built.
        lb_scavirinterri.BeginUpdate()
        'pulisce tutti gli elementi preesistenti
        lb_scavirinterri.Items.Clear()
        'ciclo in cui vengono riempiti tutti gli elementi della listbox che rappresentano 
        'le lavorazioni presenti sotto la relativa categoria.
        For ind = 0 To gp_rinnum - 1
            ' Adds one entry per index from 0 to gp_rinnum - 1; when gp_rinnum is 0 the list stays
            ' empty.
            lb_scavirinterri.Items.Add(New ScaRinLista(0, ind))
        Next ind
        'abilita nuovamente gli eventi del controllo che erano stati disattivati prima dell'aggiornamento
        lb_scavirinterri.EndUpdate()
        b_eventoff = False
    End Sub
#End Region
#Region "gestione dei pulsanti e delle listbox sulla form"
    Private Sub bt_modifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_modifica.Click
        Dim b_NeedUpdate As Boolean = False
        'avvio gestione modifica
        Dim f_rinterro As New Rinterro
        Dim dr_res = f_rinterro.ShowDialog(Me)
        f_rinterro.Dispose()
        ' Only a Yes result reloads the list; any other result leaves it as it is.
        If dr_res = Windows.Forms.DialogResult.Yes Then
            b_NeedUpdate = True
        End If
        'in caso di modifiche, aggiornamento dei controlli
        If b_NeedUpdate Then AggiornaControlli()
    End Sub

    Private Sub lb_scavirinterri_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lb_scavirinterri.DrawItem
        Dim br_colore As Brush
        Dim f_font As Font
        Dim gr As Graphics
        Dim elemento As ScaRinLista
        Dim img As Image
        Dim t_indice As Int32 = e.Index
        If t_indice < 0 Then Exit Sub
        gr = e.Graphics
        Dim rf As RectangleF
        Dim rc As Rectangle = e.Bounds
        f_font = e.Font
        img = Nothing
        elemento = CType(lb_scavirinterri.Items(t_indice), ScaRinLista)
        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisPath
        br_colore = New SolidBrush(elemento.Colore())
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            gr.FillRectangle(SystemBrushes.Highlight, rc)
        Else
            gr.FillRectangle(SystemBrushes.Window, rc)
        End If
        gr.DrawLine(Pens.Gray, rc.Left, rc.Top, rc.Right, rc.Top)
        gr.DrawLine(Pens.Gray, rc.Left, rc.Bottom, rc.Right, rc.Bottom)
        ' Moves the top edge down one pixel so the fills below keep the top separator line
        ' visible, while Bottom stays the same.
        rc.Y += 1
        rc.Height -= 1
        rf = New RectangleF(rc.X, rc.Y, rc.Height, rc.Height)
        If elemento.NomeCategoria() = "Rinterro" Then
            img = ImgRinterro()
        End If
        DisegnaImmagineCentrata(gr, img, rf)
        img.Dispose()
        ' The row splits into a square icon, a name band and a count band: for a 333-pixel row,
        ' height 23 gives icon 23, name (333-23)/2 = 155, count 333-155-23 = 155.
        rf = New RectangleF(rf.Right, rf.Y, (rc.Width - rf.Width) / 2.0!, rc.Height)
        gr.FillRectangle(br_colore, rf)
        Dim c_colore As Color = elemento.Colore()
        ' When the entry colour equals the text colour, the text would vanish on its own fill, so
        ' the highlight text colour is used instead.
        If c_colore.ToArgb() = SystemColors.WindowText.ToArgb() Then
            gr.DrawString(elemento.NomeCategoria() & " - " & elemento.Nome(), f_font, SystemBrushes.HighlightText, rf, sf)
        Else
            gr.DrawString(elemento.NomeCategoria() & " - " & elemento.Nome(), f_font, SystemBrushes.WindowText, rf, sf)
        End If
        rf = New RectangleF(rf.Right, rf.Y, rc.Width - rf.Width - rf.Height, rc.Height)
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            gr.DrawString(elemento.TestoNumeroScaRin(), f_font, SystemBrushes.HighlightText, rf, sf)
        Else
            gr.DrawString(elemento.TestoNumeroScaRin(), f_font, SystemBrushes.WindowText, rf, sf)
        End If
        br_colore.Dispose()
        sf.Dispose()
    End Sub

    Private Sub lb_scavirinterri_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lb_scavirinterri.MouseClick
        gp_rinind = lb_scavirinterri.SelectedIndex
    End Sub

    Private Sub lb_scavirinterri_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lb_scavirinterri.MouseMove
        'solo se il pulsante sinistro del mouse è premuto, si effettua la call_NodeMouseDown
        'che effettua l'operazione di drag&drop
        If (e.Button And MouseButtons.Left) <> MouseButtons.Left Then Exit Sub

        'prima operazione da effettuare è salvarsi l'indice dell'elemento selezionato.
        'tale indice viene restituito dalla listox.
        'importante: indice restituito o dal treeview o dalla listbox, è necessario che sia ridondante nelle altre variabili globali del programma
        '(gp_selind, lb_scavirinterri.SelectedIndex, etc...)
        Dim t_indice As Int32 = lb_scavirinterri.SelectedIndex
        ' Stored before the check below, so gp_rinind becomes -1 when nothing is selected.
        gp_rinind = t_indice

        'in caso di indice minore di 0, non è selezionato alcun elemento, non si deve effettuare l'operazione di drag&drop
        If t_indice < 0 Then Exit Sub

        'viene ora istanziato un oggetto dataobject
        Dim dro_data As DataObject
        dro_data = New DataObject()
        'al data objetc è possibile assegnare la tipologia del dato e la stringa identificativa
        dro_data.SetData(GetType(ScaRinLista), Me.lb_scavirinterri.Items(t_indice))

        Dim dde_both As DragDropEffects
        dde_both = DragDropEffects.Copy
        'viene avviata l'operazione di drag&drop
        dde_both = Me.lb_scavirinterri.DoDragDrop(dro_data, dde_both)

        ' DoDragDrop returns the effect the drop target chose; Copy means a target accepted the
        ' entry, so the list is reloaded.
        If dde_both = DragDropEffects.Copy Then
            AggiornaControlli()
        End If
    End Sub

    Private Sub lb_scavirinterri_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_scavirinterri.Resize
        ' Band widths depend on the row width, so every row is redrawn after a resize.
        lb_scavirinterri.Invalidate()
    End Sub

#End Region
#Region "gestione del form"
    Private Sub Esci_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        Me.Close()
    End Sub


#End Region

End Class
