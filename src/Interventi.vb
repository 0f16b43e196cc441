''' <summary>
''' Form that lists every intervention of five kinds and opens the edit dialog for the kind chosen
''' in the TipoInt combo. AggiornaControlli rebuilds the list from the shared gp_*num counts, always
''' in the order muro, gradonatura, tirante, terrarinf, palificata. The MouseClick handler relies on
''' that same order to turn a row index back into a kind. Picking a kind, by combo or by clicking a
''' row, updates m_punint, which bt_modifica reads to choose the dialog. Dragging a row hands its
''' InterventoLista object to a drop target and rebuilds the list when a copy is accepted.
''' </summary>
Public Class Interventi
    'classe per l'aggiunta/modifica/eliminazione degli interventi
    Private m_punint As InsIntervento 'tipo di punto
    ''' <summary>
    ''' Row index captured on mouse press and used as the drag source by MouseMove.
    ''' </summary>
    Private m_indpre As Integer 'riga premuta
    Private b_eventoff As Boolean

    Public Sub New()
        Me.InitializeComponent()
        ' When g_dp.ParGlo(0).ParBoolean(1) is set, the form is passed to ScalaFontDpi with 96 as
        ' the base value.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            OmniaIS.WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    Private Sub Interventi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        b_eventoff = True 'spegni la gestione degli eventi
        'Inserisco il tipo di punto nella combo
        TipoInt.BeginUpdate()
        ' The order of these entries must match the InsIntervento values, because the combo index
        ' and the enum are cast into each other.
        TipoInt.Items.Add("Muro")
        TipoInt.Items.Add("Gradonatura")
        TipoInt.Items.Add("Tirante")
        TipoInt.Items.Add("Terra rinforzata")
        TipoInt.Items.Add("Palificata")
        ' On first load m_punint is still zero, so the first entry is selected. The change event
        ' then writes the same value back.
        TipoInt.SelectedIndex = m_punint
        TipoInt.EndUpdate()
        b_eventoff = False 'riaccendi gestione degli eventi
        AggiornaControlli()
    End Sub

    Public Sub AggiornaControlli()
        b_eventoff = True
        lb_interventi.BeginUpdate()
        lb_interventi.Items.Clear()
        ' Rows are appended in blocks, one per kind. For example, with gp_murnum=2 and
        ' gp_granum=3, rows 0–1 are walls, rows 2–4 are gradonatura and row 5 starts the tirante
        ' block.
        For i As Integer = 0 To gp_murnum - 1
            lb_interventi.Items.Add(New InterventoLista(InsIntervento.muro, i))
        Next i
        For i As Integer = 0 To gp_granum - 1
            lb_interventi.Items.Add(New InterventoLista(InsIntervento.gradonatura, i))
        Next i
        For i As Integer = 0 To gp_tirnum - 1
            lb_interventi.Items.Add(New InterventoLista(InsIntervento.tirante, i))
        Next i
        For i As Integer = 0 To gp_ternum - 1
            lb_interventi.Items.Add(New InterventoLista(InsIntervento.terrarinf, i))
        Next
        For i As Integer = 0 To gp_palnum - 1
            lb_interventi.Items.Add(New InterventoLista(InsIntervento.palificata, i))
        Next
        lb_interventi.EndUpdate()
        ' gp_intind holds the row last dragged. When it indexes an existing row, that row is
        ' selected again after a rebuild.
        If gp_intind >= 0 AndAlso gp_intind < lb_interventi.Items.Count Then
            lb_interventi.SelectedItem = lb_interventi.Items(gp_intind)
        End If
        b_eventoff = False
    End Sub

    Private Sub TipoInt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TipoInt.SelectedIndexChanged
        ' Updated both by user choice and by the row click handler, so bt_modifica always opens
        ' the dialog for the last chosen kind.
        m_punint = CType(TipoInt.SelectedIndex, InsIntervento)
    End Sub

    Private Sub bt_modifica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_modifica.Click
        'chiamo finestra di inserimento coordinate
        Dim b_agg As Boolean = False 'necessita aggiornamento
        ' Each branch opens a modal dialog and disposes it on exit. Only a Yes result triggers a
        ' rebuild, so any other result leaves the list as it was.
        If m_punint = InsIntervento.gradonatura Then
            'gradonatura
            Using ins_gra As New Gradonature
                If ins_gra.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                    b_agg = True
                End If
            End Using
        ElseIf m_punint = InsIntervento.muro Then
            'muri
            Using ins_mur As New Muri
                If ins_mur.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                    b_agg = True
                End If
            End Using
        ElseIf m_punint = InsIntervento.palificata Then
            'palificata
            Using ins_pal As New Paratie
                If ins_pal.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                    b_agg = True
                End If
            End Using
        ElseIf m_punint = InsIntervento.terrarinf Then
            'terra rinforzata
            Using ins_ter As New TerreRinforzate
                If ins_ter.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                    b_agg = True
                End If
            End Using
        ElseIf m_punint = InsIntervento.tirante Then
            'tirante
            Using ins_tir As New Tiranti
                If ins_tir.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                    b_agg = True
                End If
            End Using
        End If
        If b_agg Then
            AggiornaControlli()
        End If
    End Sub

    Private Sub lb_interventi_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lb_interventi.DrawItem
        Dim bkBrush As Brush 'sfondo
        Dim sFont As Font

        Dim i As Integer = e.Index
        Dim g As Graphics = e.Graphics
        Dim rct As Rectangle = e.Bounds

        sFont = e.Font

        Dim rctf As RectangleF

        Dim img As Image = Nothing

        Dim item As InterventoLista

        ' Every list entry is expected to be an InterventoLista, as AggiornaControlli adds nothing
        ' else.
        item = CType(lb_interventi.Items(i), InterventoLista)

        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisPath

        'colore di sfondo
        bkBrush = New SolidBrush(item.Colore)
        'background della cella
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            g.FillRectangle(SystemBrushes.Highlight, rct)
        Else
            g.FillRectangle(SystemBrushes.Window, rct)
        End If

        'linee superiore e inferiore
        g.DrawLine(Pens.Gray, rct.Left, rct.Top, rct.Right, rct.Top)
        g.DrawLine(Pens.Gray, rct.Left, rct.Bottom, rct.Right, rct.Bottom)

        ' Shrinking the rectangle by one pixel keeps the later fills from painting over the top
        ' gray line.
        rct.Y += 1
        rct.Height -= 1

        'bordo rettangolo
        rctf = New RectangleF(rct.X, rct.Y, rct.Height, rct.Height)

        'nome categoria
        If item.NomeCategoria = "Muro" Then
            img = ImgMuro()
        ElseIf item.NomeCategoria = "Tirante" Then
            img = ImgTirante()
        ElseIf item.NomeCategoria = "Terra rinforzata" Then
            img = ImgTerraRinforzata()
        ElseIf item.NomeCategoria = "Gradonatura m" Then
            img = ImgGradonaturaMonte()
        ElseIf item.NomeCategoria = "Palificata" Then
            img = ImgParatia()
        End If
        DisegnaImmagineCentrata(g, img, rctf)
        img.Dispose()

        ' Name cell starts right of the icon and takes half of the remaining width. For example, a
        ' 300-pixel row with height 19 gives a 19-pixel icon and a 140.5-pixel name cell.
        rctf = New RectangleF(rctf.Right, rctf.Y, (rct.Width - rctf.Width) / 2, rct.Height)
        g.FillRectangle(bkBrush, rctf)
        'testo
        Select Case item.Colore.ToArgb
            Case SystemColors.WindowText.ToArgb
                'testo con colori invertiti
                g.DrawString(item.Nome, sFont, SystemBrushes.HighlightText, rctf, sf)
            Case Else
                g.DrawString(item.Nome, sFont, SystemBrushes.WindowText, rctf, sf)
        End Select

        ' The count cell takes whatever width is left. In the same example, 300 − 140.5 − 19 =
        ' 140.5 pixels.
        rctf = New RectangleF(rctf.Right, rctf.Y, rct.Width - rctf.Width - rctf.Height, rct.Height)
        'testo
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            g.DrawString(item.TestoNumeroInterventi, sFont, SystemBrushes.HighlightText, rctf, sf)
        Else
            g.DrawString(item.TestoNumeroInterventi, sFont, SystemBrushes.WindowText, rctf, sf)
        End If

        'elimino variabili grafiche
        bkBrush.Dispose()
        sf.Dispose()
    End Sub

    Private Sub lb_interventi_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lb_interventi.MouseClick
        'selezione del tipo di intervento
        Dim index As Integer

        index = lb_interventi.SelectedIndex
        ' Maps the row back to its kind using the same block order as AggiornaControlli. For
        ' example, with gp_murnum=2 and gp_granum=3, index 4 falls in 2..4 and picks gradonatura.
        ' An index past every block leaves the combo unchanged.
        If (index >= 0) And (index < gp_murnum) Then
            TipoInt.SelectedIndex = InsIntervento.muro
        ElseIf (index >= gp_murnum) And (index < gp_murnum + gp_granum) Then
            TipoInt.SelectedIndex = InsIntervento.gradonatura
        ElseIf (index >= gp_murnum + gp_granum) And (index < gp_murnum + gp_granum + gp_tirnum) Then
            TipoInt.SelectedIndex = InsIntervento.tirante
        ElseIf (index >= gp_murnum + gp_granum + gp_tirnum) And (index < gp_murnum + gp_granum + gp_tirnum + gp_ternum) Then
            TipoInt.SelectedIndex = InsIntervento.terrarinf
        ElseIf (index >= gp_murnum + gp_granum + gp_tirnum + gp_ternum) And (index < gp_murnum + gp_granum + gp_tirnum + gp_ternum + gp_palnum) Then
            TipoInt.SelectedIndex = InsIntervento.palificata
        End If

    End Sub

    Private Sub lb_interventi_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lb_interventi.MouseDown
        ' Records the selected row at press time for the drag started in MouseMove.
        m_indpre = lb_interventi.SelectedIndex
    End Sub

    Private Sub lb_interventi_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lb_interventi.MouseMove
        'se si preme il bottone sinistro ed è selezionata una riga
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Dim index As Integer

            index = m_indpre
            gp_intind = index
            If index < 0 Then Exit Sub
            Dim objl_data As New DataObject
            ' The row is stored under the InterventoLista type, so a drop target must ask for that
            ' type to read it.
            objl_data.SetData(GetType(InterventoLista), lb_interventi.Items.Item(index)) 'Lista

            Dim efdr As DragDropEffects

            efdr = DragDropEffects.Copy
            ' DoDragDrop returns only when the drag ends. A returned Copy means the target
            ' accepted, so the list is rebuilt with the new counts and the dragged row is
            ' reselected.
            efdr = lb_interventi.DoDragDrop(objl_data, efdr)
            If efdr = DragDropEffects.Copy Then AggiornaControlli()
        End If
    End Sub

    Private Sub lb_interventi_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_interventi.Resize
        ' Cell widths depend on the row width, so the whole list is repainted rather than only the
        ' newly exposed area.
        lb_interventi.Invalidate()
    End Sub

    Private Sub Esci_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        ' Closes with OK whether or not any dialog changed data.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
