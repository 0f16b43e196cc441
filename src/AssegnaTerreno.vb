' Shows the terrain entries as an owner-drawn list and lets the user drag one out as a copy. Load
' adds one TerreniLista per index from 0 to gp_numter minus 1. DrawItem paints each row as a
' pattern image, a colour swatch with the name, then the two characteristic texts. MouseMove packs
' the selected item into a DataObject keyed by the TerreniLista type, so a drop target must
' request that type to get it.
Imports IS_OmniaISBase
Imports OmniaIS


Public Class AssegnaTerreno

    ''' <summary>
    ''' Font scaling runs after InitializeComponent, so the controls it rescales already exist.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' aggiunge le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent

        If g_dp.ParGlo(0).ParBoolean(1) Then WGui.ScalaFontDpi(Me, 96)

    End Sub


    Private Sub AssegnaTerreno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        ' BeginUpdate holds off repainting until EndUpdate, and Clear keeps a repeated Load from
        ' doubling the entries.
        lb_terreni.BeginUpdate()
        lb_terreni.Items.Clear()

        ' If gp_numter is zero or less, the loop does not run and the list stays empty.
        For i = 0 To gp_numter - 1
            lb_terreni.Items.Add(New TerreniLista(i))
        Next

        lb_terreni.EndUpdate()

    End Sub
    Private Sub lb_terreni_DrawItem1(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DrawItemEventArgs) _
      Handles lb_terreni.DrawItem
        Dim ti As Integer = e.Index
        ' A negative index means there is no item to draw, so the cast below is skipped.
        If ti < 0 Then Return
        Dim gfx As Graphics = e.Graphics
        Dim rect As Rectangle = e.Bounds
        Dim fnt As Font = e.Font
        Dim t As TerreniLista = DirectCast(lb_terreni.Items(ti), TerreniLista)
        Dim sf_tit As New StringFormat(StringFormatFlags.NoWrap)
        sf_tit.Alignment = StringAlignment.Center
        sf_tit.LineAlignment = StringAlignment.Center
        sf_tit.Trimming = StringTrimming.EllipsisPath
        Dim b As Brush = New SolidBrush(t.Colore)

        'Sfondo di riempimento.
        If (e.State And DrawItemState.Selected) = _
            DrawItemState.Selected Then
            gfx.FillRectangle(SystemBrushes.Highlight, rect)
        Else
            gfx.FillRectangle(SystemBrushes.Window, rect)
        End If

        ' Disegna un circoscritto per la voce della lista.
        gfx.DrawLine(Pens.Gray, rect.Left, rect.Top, _
            rect.Right, rect.Top)
        gfx.DrawLine(Pens.Gray, rect.Left, rect.Bottom, _
            rect.Right, rect.Bottom)


        ' Moving the top down one pixel keeps the pattern and swatch off the top border line just
        ' drawn.
        rect.Y += 1
        rect.Height -= 1

        ' Rettangolo per il terreno
        Dim rectTerreno As New RectangleF(rect.X, rect.Y, rect.Height * 1.7F, rect.Height)

        ' A new image is made on each paint and disposed of right after drawing.
        Dim b1 As Image = RetinoImmagine(t.Retino)
        DisegnaImmagineCentrata(gfx, b1, rectTerreno)
        b1.Dispose()

        'Disegna un rettangolo solido con il colore del terreno
        rectTerreno = New RectangleF(rectTerreno.Right, rectTerreno.Y, (rect.Width - rectTerreno.Width) / 3.7F, rect.Height)
        gfx.FillRectangle(b, rectTerreno)

        ' scrive il nome del terreno

        fnt = New Font("Times new roman", rectTerreno.Height / 4, FontStyle.Regular, GraphicsUnit.Pixel)
        ' When the terrain colour equals WindowText, the name is drawn in HighlightText so it
        ' stays readable on the swatch.
        If t.Colore.ToArgb = SystemColors.WindowText.ToArgb Then
            gfx.DrawString(t.Nome, fnt, SystemBrushes.HighlightText, rectTerreno, sf_tit)
        Else
            gfx.DrawString(t.Nome, fnt, SystemBrushes.WindowText, rectTerreno, sf_tit)
        End If


        fnt.Dispose()

        ' Stampa caratteristiche
        sf_tit.Dispose()
        sf_tit = New StringFormat(StringFormatFlags.NoWrap)
        sf_tit.Alignment = StringAlignment.Near
        sf_tit.LineAlignment = StringAlignment.Center


        fnt = New Font("Times new roman", rectTerreno.Height / 5, FontStyle.Regular, GraphicsUnit.Pixel)
        ' The characteristics use the rest of the row to the right of the swatch, left aligned,
        ' with a blank line between the two texts.
        rectTerreno = New RectangleF(rectTerreno.Right, rectTerreno.Y, rect.Right - rectTerreno.Right, rect.Height)
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            gfx.DrawString(t.TestoCaratteristiche1 + vbCrLf + vbCrLf + t.TestoCaratteristiche2, fnt, _
                SystemBrushes.HighlightText, rectTerreno, sf_tit)
        Else
            gfx.DrawString(t.TestoCaratteristiche1 + vbCrLf + vbCrLf + t.TestoCaratteristiche2, fnt, _
                SystemBrushes.WindowText, rectTerreno, sf_tit)
        End If

        b.Dispose()
        fnt.Dispose()
        sf_tit.Dispose()

    End Sub
    Private Sub lb_terreni_MouseMove1(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.MouseEventArgs) Handles lb_terreni.MouseMove

        ' See if the button is pressed.
        If (e.Button And MouseButtons.Left) <> _
            MouseButtons.Left Then Return

        ' See if an item is selected.
        Dim index As Integer = lb_terreni.SelectedIndex

        If index < 0 Then Return

        ' Make the DataObject.
        Dim data_obj As New DataObject
        data_obj.SetData(GetType(TerreniLista), lb_terreni.Items(index))

        ' Start the drag and drop operation.
        Dim drag_effect As DragDropEffects = _
            DragDropEffects.Copy
        drag_effect = lb_terreni.DoDragDrop(data_obj, _
            drag_effect)
    End Sub

  
    Private Sub lb_terreni_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Invalidate repaints the list, since every row's layout is computed from its current
        ' width.
        lb_terreni.Invalidate()
    End Sub


    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        Me.Close()
    End Sub

End Class
