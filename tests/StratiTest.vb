Imports System.Reflection

''' <summary>Layers: by coordinates, pasted, from a DXF, drawn and edited with the mouse, in the table (J10-J14).</summary>
Public Class StratiTest

    ''' <summary>Types a text into a grid cell as the user would; the grid raises its events.</summary>
    Friend Shared Sub Scrivi(ByVal gri As CtrGriStringhe, ByVal r As Integer, ByVal c As Integer, ByVal testo As String)
        ' Assigning Value to a cell of the first DataGridView inside the control raises the grid's
        ' own cell events, so the control's handlers react as they would to typing. Row r must
        ' already exist, or Rows(r) throws.
        gri.Controls.OfType(Of DataGridView)().First().Rows(r).Cells(c).Value = testo
    End Sub

    ''' <summary>Moves the mouse to, then clicks, the real point (x, y) of the drawing.</summary>
    Friend Shared Sub Clicca(ByVal fm As Principale, ByVal x As Double, ByVal y As Double, Optional ByVal tasto As MouseButtons = MouseButtons.Left)
        ' Converts the drawing point (x, y) into the pixel position on the drawing control, which
        ' is where the mouse events must be placed.
        Dim p As Point = fm.m_minicad.CadPuntoFormDaReale(x, y)
        ' One click of the chosen button at that pixel, with no wheel movement.
        Dim me_ As New MouseEventArgs(tasto, 1, p.X, p.Y, 0)
        ' The move is raised before the click, so anything that follows the pointer (such as the
        ' cm readout read back in J12) already has the position when the click is handled.
        For Each evento As String In {"OnMouseMove", "OnMouseClick"}
            ' OnMouseMove and OnMouseClick are protected on Control, so they are reached by
            ' reflection and invoked on the drawing control itself.
            GetType(Control).GetMethod(evento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm.m_minicad, New Object() {me_})
        Next
    End Sub

    ''' <summary>The stored vertices of a layer, as "(x,y) ..."; ruotati starts from the lowest x, then y.</summary>
    Friend Shared Function Vertici(ByVal istr As Integer, Optional ByVal ruotati As Boolean = False) As String
        ' n is the vertex count of layer istr; i0 is the index the output starts from and stays 0
        ' unless ruotati is set.
        Dim n As Integer = gp_punstr(istr), i0 As Integer = 0
        For i As Integer = 1 To n - 1
            ' AndAlso binds tighter than OrElse, so a vertex wins with a smaller x, or with an
            ' equal x and a smaller y. With vertices (45,5) (0,5) (0,0), i0 ends on (0,0).
            If ruotati AndAlso (gp_xistra(i, istr) < gp_xistra(i0, istr) OrElse gp_xistra(i, istr) = gp_xistra(i0, istr) AndAlso gp_yistra(i, istr) < gp_yistra(i0, istr)) Then i0 = i
        Next
        ' Range(i0, n) yields n indices from i0, and Mod n wraps them. With n = 4 and i0 = 2 the
        ' order is 2, 3, 0, 1. A layer with no vertices gives an empty string.
        Return String.Join(" ", Enumerable.Range(i0, n).Select(Function(i) $"({gp_xistra(i Mod n, istr)},{gp_yistra(i Mod n, istr)})"))
    End Function

    ''' <summary>Inserimento strati > Inserisci coordinate > Conferma; coordinata fills the CoordinateStrato form.</summary>
    Private Shared Sub InserisciCoordinate(ByVal fm As Principale, ByVal coordinata As Action(Of CoordinateStrato))
        ' Opens Inserimento strati from the main menu. The function answers every message box
        ' (testo set) with OK and acts on each form it is handed.
        Programma.Esegui(Sub() Programma.Clic(fm, "InserimentoStratiToolStripMenuItem_Click"),
                         Function(f, testo)
                             ' Message boxes such as the demo-mode refusal are answered OK and are
                             ' still recorded, which is what J10 checks.
                             If testo IsNot Nothing Then Return DialogResult.OK
                             If TypeOf f Is InserimentoStrati Then
                                 Dim ins As InserimentoStrati = DirectCast(f, InserimentoStrati)
                                 ' BeginInvoke queues the clicks on the dialog's message loop, so
                                 ' they run after this function has returned None and the dialog
                                 ' is up.
                                 ins.BeginInvoke(Sub()
                                                     ins.RB_InsCoord.Checked = True
                                                     Programma.Clic(ins, "Conferma_Click")
                                                     ' If Conferma did not close the dialog (a refusal),
                                                     ' setting DialogResult closes the modal form so the
                                                     ' test never waits on it.
                                                     If ins.Visible Then ins.DialogResult = DialogResult.Cancel
                                                 End Sub)
                             ElseIf TypeOf f Is CoordinateStrato Then
                                 Dim cs As CoordinateStrato = DirectCast(f, CoordinateStrato)
                                 cs.BeginInvoke(Sub()
                                                    ' The caller fills the coordinate form here, before
                                                    ' its own Conferma is pressed.
                                                    coordinata(cs)
                                                    Programma.Clic(cs, "Conferma_Click_1")
                                                    ' The same fallback as above: a refused Conferma
                                                    ' leaves the form visible, so it is closed with
                                                    ' Cancel. J10 relies on this after the three-point
                                                    ' refusal.
                                                    If cs.Visible Then cs.DialogResult = DialogResult.Cancel
                                                End Sub)
                             End If
                             ' Any other form is left alone here; only the queued actions close
                             ' it.
                             Return DialogResult.None
                         End Function)
    End Sub

    <Fact>
    Public Sub J10_StratoPerCoordinateInMetri()
        ' The program starts with the demo slope, which holds two layers.
        Dim fm As Principale = Programma.Avvia()
        ' The coordinate form must never open: a third layer is refused in demo mode, so reaching
        ' this action fails the test.
        InserisciCoordinate(fm, Sub(cs) Assert.True(False))
        ' Exactly one message was shown, the demo-mode limit.
        Assert.Contains("raggiunto il massimo numero di strati", Programma.Messaggi.Single())
        Assert.Equal(2, gp_numstra)

        ' Six vertices in metres, one row per point as x, y.
        Dim punti As Double(,) = {{0, -5}, {45, -5}, {45, 0}, {30, 0}, {10, 10}, {0, 10}}
        Programma.Esegui(Sub() Programma.Clic(fm, "InserimentoStratiToolStripMenuItem_Click"),
                         Function(f, testo)
                             ' EliminaTutti asks for confirmation; answering Yes deletes every
                             ' layer.
                             If testo IsNot Nothing Then Return DialogResult.Yes
                             ' Only the Inserimento strati form gets the click; the confirmation
                             ' arrives as a message box and is handled by the line above.
                             If TypeOf f Is InserimentoStrati Then f.BeginInvoke(Sub() Programma.Clic(f, "EliminaTutti_Click"))
                             Return DialogResult.None
                         End Function)
        Assert.Equal(0, gp_numstra)
        ' Six empty rows are added first, because Scrivi writes into existing rows only.
        InserisciCoordinate(fm, Sub(cs)
                                    For i As Integer = 0 To 5
                                        Programma.Clic(cs, "bt_aggpunto_Click")
                                    Next
                                    For i As Integer = 0 To 5
                                        Scrivi(cs.gri_strati, i, 0, punti(i, 0).ToString())
                                        Scrivi(cs.gri_strati, i, 1, punti(i, 1).ToString())
                                    Next
                                End Sub)
        Assert.Equal(1, gp_numstra)
        ' The stored order is the typed order reversed: typed (0,-5) ... (0,10) is stored from
        ' (0,10) back to (0,-5).
        Assert.Equal("(0,10) (10,10) (30,0) (45,0) (45,-5) (0,-5)", Vertici(0))

        ' three equal points are refused and the form stays open; then a pasted layer below
        InserisciCoordinate(fm, Sub(cs)
                                    ' Three new rows with nothing typed give three equal points,
                                    ' which Conferma refuses.
                                    For i As Integer = 0 To 2
                                        Programma.Clic(cs, "bt_aggpunto_Click")
                                    Next
                                End Sub)
        ' The refusal keeps the form open, so InserisciCoordinate closes it with Cancel and no
        ' layer is added.
        Assert.Contains("Servono almeno 3 punti distinti", Programma.Messaggi.Single())
        Assert.Equal(1, gp_numstra)
        ' Four rows of tab-separated x and y, CRLF between rows, as a spreadsheet copy would give.
        Clipboard.SetText("0" & vbTab & "-10" & vbCrLf & "45" & vbTab & "-10" & vbCrLf & "45" & vbTab & "-5" & vbCrLf & "0" & vbTab & "-5")
        InserisciCoordinate(fm, Sub(cs) Programma.Clic(cs, "Incolla_Click"))
        Assert.Equal(2, gp_numstra)
        ' The pasted layer becomes index 1 and, like typed ones, is stored in reverse order. Its
        ' top edge y = -5 is the bottom edge of layer 0.
        Assert.Equal("(0,-5) (45,-5) (45,-10) (0,-10)", Vertici(1))
    End Sub

    ''' <summary>Writes the name in a file dialog (Mono's own form) and presses Open or Save.</summary>
    Friend Shared Sub ScegliFile(ByVal f As Form, ByVal file As String)
        ' Declared first as Nothing so the lambda below can call itself by name.
        Dim tutti As Func(Of Control, IEnumerable(Of Control)) = Nothing
        ' Each control is yielded before its descendants, depth first, so tutti(f) walks the whole
        ' tree of the dialog.
        tutti = Function(c) c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(tutti(x)))
        ' Only controls whose exact type is ComboBox count, not derived types; the topmost one by
        ' Top receives the file name.
        tutti(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = file
        ' The first button captioned Open or Save is pressed; if neither exists, First throws.
        tutti(f).OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
    End Sub

    ''' <summary>
    ''' Wraps ScegliFile so that it can be one branch of an If() expression that must return a
    ''' DialogResult, as in J11.
    ''' </summary>
    Private Shared Function ScegliFileEsito(ByVal f As Form, ByVal file As String) As DialogResult
        ScegliFile(f, file)
        Return DialogResult.None
    End Function

    ''' <summary>A closed LWPOLYLINE for each polygon, in a minimal DXF.</summary>
    Private Shared Function Dxf(ParamArray poligoni As Double()()) As String
        ' DXF is a sequence of group-code / value line pairs: code 0 starts an item and code 2
        ' names the section.
        Dim sb As New System.Text.StringBuilder("0" & vbLf & "SECTION" & vbLf & "2" & vbLf & "ENTITIES" & vbLf)
        For Each pol As Double() In poligoni
            ' Each polygon becomes an LWPOLYLINE on layer 0 (code 8). Code 90 is the vertex count
            ' (pol.Length \ 2, so 6 numbers give 3) and code 70 = 1 marks it closed.
            sb.Append("0" & vbLf & "LWPOLYLINE" & vbLf & "8" & vbLf & "0" & vbLf & "90" & vbLf & (pol.Length \ 2) & vbLf & "70" & vbLf & "1" & vbLf)
            ' pol holds x, y pairs in turn, so it must have an even length, or pol(i + 1)
            ' overruns.
            For i As Integer = 0 To pol.Length - 1 Step 2
                ' Code 10 is x and code 20 is y. The invariant culture writes a decimal point
                ' whatever the machine's locale.
                sb.Append("10" & vbLf & pol(i).ToString(Globalization.CultureInfo.InvariantCulture) & vbLf & "20" & vbLf & pol(i + 1).ToString(Globalization.CultureInfo.InvariantCulture) & vbLf)
            Next
        Next
        ' The ENTITIES section is closed and the file ended with EOF; with no polygons this gives
        ' the empty file used in J11.
        sb.Append("0" & vbLf & "ENDSEC" & vbLf & "0" & vbLf & "EOF" & vbLf)
        Return sb.ToString()
    End Function

    ''' <summary>Inserimento strati > Importa da .dxf (Trasla origine as given) > Conferma, choosing the file.</summary>
    Private Shared Sub ImportaDxf(ByVal fm As Principale, ByVal file As String, ByVal origine As Boolean)
        ' Kept outside the function so the queued action below refers to the same dialog.
        Dim ins As InserimentoStrati = Nothing
        Programma.Esegui(Sub() Programma.Clic(fm, "InserimentoStratiToolStripMenuItem_Click"),
                         Function(f, testo)
                             ' Confirmations and failure messages of the import are answered OK
                             ' and remain in Programma.Messaggi.
                             If testo IsNot Nothing Then Return DialogResult.OK
                             If TypeOf f Is InserimentoStrati Then
                                 ins = DirectCast(f, InserimentoStrati)
                                 ins.BeginInvoke(Sub()
                                                     ins.RB_ImpDxf.Checked = True
                                                     ' origine sets the Trasla origine box; J11 shows it
                                                     ' moves the smallest x and y of the file to 0.
                                                     ins.CB_ImpDxfOrigine.Checked = origine
                                                     Programma.Clic(ins, "Conferma_Click")
                                                     ' A refused Conferma would leave the dialog open, so
                                                     ' it is closed with Cancel.
                                                     If ins.Visible Then ins.DialogResult = DialogResult.Cancel
                                                 End Sub)
                                 ' Returned here so the dialog is not mistaken for the file dialog
                                 ' below.
                                 Return DialogResult.None
                             End If
                             ' Any other form is taken to be the file dialog; the name is written
                             ' and Open pressed.
                             ScegliFile(f, file)
                             Return DialogResult.None
                         End Function)
    End Sub

    <Fact>
    Public Sub J11_StratiDaDxfConOrigineTraslata()
        Dim fm As Principale = Programma.Avvia()
        ' A fixed file in the temporary folder, overwritten by each step of this test.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "j11_strati.dxf")
        ' File > Esporta in DXF (strati) of the demo slope reads back as the same polygons
        Dim prima As String() = {Vertici(0, True), Vertici(1, True)}
        ' The export then writes a new file rather than finding one from an earlier run.
        IO.File.Delete(file)
        ' Message boxes are answered OK; any form shown is the save dialog, which is given the
        ' file name.
        Programma.Esegui(Sub() Programma.Clic(fm, "EsportaInDXFToolStripMenuItem2_Click"), Function(f, testo) If(testo Is Nothing, ScegliFileEsito(f, file), DialogResult.OK))
        ImportaDxf(fm, file, False)
        Assert.Equal(prima, {Vertici(0, True), Vertici(1, True)})

        ' Both polygons lie in x 100..145 and y 45..65. With the origin translated, 100 is
        ' subtracted from x and 45 from y, so (110,65) becomes (10,20).
        IO.File.WriteAllText(file, Dxf(New Double() {100, 50, 145, 50, 145, 55, 130, 55, 110, 65, 100, 65},
                                       New Double() {100, 45, 145, 45, 145, 50, 100, 50}))
        ImportaDxf(fm, file, True)
        ' The import replaced the existing layers rather than adding to them.
        Assert.Equal(2, gp_numstra)
        ' As with typed layers, the order is reversed: the first DXF vertex (100,50) becomes
        ' (0,5), stored last.
        Assert.Equal("(0,20) (10,20) (30,10) (45,10) (45,5) (0,5)", Vertici(0))
        ' 45 is the smallest y of both polygons together, so (100,45) of the second one becomes
        ' (0,0).
        Assert.Equal("(0,5) (45,5) (45,0) (0,0)", Vertici(1))

        ' A well-formed DXF whose ENTITIES section holds nothing.
        IO.File.WriteAllText(file, "0" & vbLf & "SECTION" & vbLf & "2" & vbLf & "ENTITIES" & vbLf & "0" & vbLf & "ENDSEC" & vbLf & "0" & vbLf & "EOF" & vbLf)
        ImportaDxf(fm, file, False)
        Assert.Equal("Importazione non riuscita!", Programma.Messaggi.Single())
        ' A failed import leaves the two layers in place.
        Assert.Equal(2, gp_numstra)

        ' 51 polygons: the 51st layer is refused (demo mode puts no limit on an import)
        IO.File.WriteAllText(file, Dxf(Enumerable.Range(0, 51).Select(Function(i) New Double() {i, 0, i + 1, 0, i + 1, 1}).ToArray()))
        ImportaDxf(fm, file, False)
        ' Both messages appear in order: the limit, then the failure of the import as a whole.
        Assert.Equal({"Raggiunto il numero massimo di strati", "Importazione non riuscita!"}, Programma.Messaggi)
        ' The first 50 triangles are kept even though the import is reported as failed.
        Assert.Equal(50, gp_numstra)
    End Sub

    ''' <summary>Runs a handler of the main window by name, answering its message boxes with OK.</summary>
    Friend Shared Sub Menu(ByVal fm As Principale, ByVal gestore As String)
        ' Rispondi(OK) answers every message box and form with OK, so the handler runs to
        ' completion.
        Programma.Esegui(Sub() Programma.Clic(fm, gestore), Programma.Rispondi(DialogResult.OK))
    End Sub

    ''' <summary>Clicks the drawing at each point in turn, answering message boxes with OK.</summary>
    Friend Shared Sub Clic(ByVal fm As Principale, ParamArray punti As Double())
        Programma.Esegui(Sub()
                             ' punti is read as x, y pairs; an odd count makes punti(i + 1)
                             ' overrun on the last pair.
                             For i As Integer = 0 To punti.Length - 1 Step 2
                                 ' All clicks run inside one Esegui, so a message box raised by
                                 ' any of them is answered.
                                 Clicca(fm, punti(i), punti(i + 1))
                             Next
                         End Sub, Programma.Rispondi(DialogResult.OK))
    End Sub

    <Fact>
    Public Sub J12_StratoDisegnatoColMouseCadeSulPuntoCliccato()
        Dim fm As Principale = Programma.Avvia()
        ' Inserimento strati > Disegna: refused in demo mode with two layers
        Programma.Esegui(Sub() Programma.Clic(fm, "InserimentoStratiToolStripMenuItem_Click"),
                         Function(f, testo)
                             If testo IsNot Nothing Then Return DialogResult.OK
                             ' Only Inserimento strati is expected as a form here; any other form
                             ' makes the cast throw.
                             Dim ins As InserimentoStrati = DirectCast(f, InserimentoStrati)
                             ins.BeginInvoke(Sub()
                                                 ins.RB_Disegna.Checked = True
                                                 Programma.Clic(ins, "Conferma_Click")
                                             End Sub)
                             Return DialogResult.None
                         End Function)
        ' The demo slope has two layers, so drawing a third is refused with a single message.
        Assert.Contains("non è possibile inserire" & vbCrLf & "più di due strati", Programma.Messaggi.Single())
        ' Polyline mode was not switched on by the refused request.
        Assert.False(fm.Polilinea.Checked)

        Menu(fm, "EliminaStratiToolStripMenuItem_Click")
        ' (5,13) lies inside a layer of the demo slope, so that layer is deleted and one is left.
        Clic(fm, 5, 13)
        Assert.Equal(1, gp_numstra)
        Menu(fm, "PolilineaToolStripMenuItem_Click")
        ' Two vertices only, (0,11) and (0,16).
        Clic(fm, 0, 11, 0, 16)
        Menu(fm, "ChiudiFunzioneToolStripMenuItem_Click")
        ' Closing the polyline with fewer than three distinct points is refused, and no layer is
        ' added.
        Assert.Contains("Servono almeno 3 punti distinti", Programma.Messaggi.Single())
        Assert.Equal(1, gp_numstra)

        Menu(fm, "PolilineaToolStripMenuItem_Click")
        ' Each click moves the prompt on by one point.
        Assert.Equal("Inserire coordinate del punto 1", fm.sb_pan1.Text)
        Clic(fm, 0, 11, 0, 16, 12, 16)
        ' After three clicks the program asks for point 4; this prompt ends with a colon.
        Assert.Equal("Inserire coordinate del punto 4:", fm.sb_pan1.Text)
        ' the mouse readout (cm) shows where the vertex (m) lands, within a pixel
        Dim lettura As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(fm.lb_puntatore.Text, "x = (.+) cm, y = (.+) cm")
        ' The last click was at x = 12 m, that is 1200 cm; ±10 cm allows for the rounding to a
        ' pixel. Double.Parse follows the current culture, as the readout does.
        Assert.InRange(Double.Parse(lettura.Groups(1).Value), 1190, 1210)
        ' The same check for y = 16 m, that is 1600 cm.
        Assert.InRange(Double.Parse(lettura.Groups(2).Value), 1590, 1610)
        ' A click back on the first vertex (0,11) closes the polygon. The stored layer begins with
        ' the second click, (0,16), and ends with (0,11).
        Clic(fm, 16, 11, 0, 11)
        Assert.Equal(2, gp_numstra)
        ' The new layer is index 1, after the one that survived.
        Assert.Equal("(0,16) (12,16) (16,11) (0,11)", Vertici(1))
        Assert.False(fm.Polilinea.Checked)
        ' Closing ends the drawing function, so no Inserire prompt is left in the status bar.
        Assert.DoesNotContain("Inserire", fm.sb_pan1.Text)
    End Sub

    <Fact>
    Public Sub J13_AggiungiSpostaEliminaVerticiEStratiColMouse()
        Dim fm As Principale = Programma.Avvia()
        ' Add-point mode; the next click on the drawing chooses where the vertex goes.
        Menu(fm, "AggiungiPuntoToolStripMenuItem_Click")
        Assert.Equal("Selezionare il punto da aggiungere", fm.sb_pan1.Text)
        ' (10,15) lies on the edge from (0,15) to (20,15) of layer 0, so the new vertex goes
        ' between them.
        Clic(fm, 10, 15)
        ' A snapshot of layer 0 with (10,15) now between (0,15) and (20,15).
        Assert.Equal("(0,11) (0,15) (10,15) (20,15) (40,5) (30,8) (20,9) (16,11)", Vertici(0))

        ' the vertex shared by both layers moves in both; a click off any vertex is refused
        Menu(fm, "SpostaPuntoToolStripMenuItem_Click")
        ' (33,13) is not on any vertex, so the move is refused and the mode waits for another
        ' click.
        Clic(fm, 33, 13)
        Assert.Equal("Cliccare un punto", Programma.Messaggi.Single())
        ' The first click picks vertex (16,11); the second puts it at (17,13).
        Clic(fm, 16, 11, 17, 13)
        Assert.Contains("(17,13)", Vertici(0))
        Assert.Contains("(17,13)", Vertici(1))
        ' The old position is gone from both layers, so the shared vertex exists once in each.
        Assert.DoesNotContain("(16,11)", Vertici(0) & Vertici(1))

        Menu(fm, "EliminaPuntoToolStripMenuItem_Click")
        ' Deleting the shared vertex removes it from both layers.
        Clic(fm, 17, 13)
        ' Layer 0 is back to its vertices from before the move, without (16,11).
        Assert.Equal("(0,11) (0,15) (10,15) (20,15) (40,5) (30,8) (20,9)", Vertici(0))
        Assert.DoesNotContain("(17,13)", Vertici(1))

        Menu(fm, "EliminaStratiToolStripMenuItem_Click")
        Assert.Equal("Selezionare lo strato da eliminare", fm.sb_pan1.Text)
        ' (45,14) lies outside every layer, so nothing is deleted.
        Clic(fm, 45, 14)
        Assert.Equal("Cliccare un punto entro uno strato", Programma.Messaggi.Single())
        ' (25,3) deletes one layer and (5,13) the other; the mode stays on between clicks.
        Clic(fm, 25, 3, 5, 13)
        Assert.Equal(0, gp_numstra)
        Menu(fm, "AggiungiPuntoToolStripMenuItem_Click")
        ' With no layers, add-point mode is refused at once with a message.
        Assert.Contains("Impossibile aggiungere punti perchè" & vbCrLf & "non è stata definita la stratigrafia.", Programma.Messaggi.Single())
    End Sub

    ''' <summary>Dati > Coordinate strati: modifica fills the table, then Conferma or Annulla closes it.</summary>
    Private Shared Sub CoordinateStrati(ByVal fm As Principale, ByVal modifica As Action(Of CoordinateStrati), ByVal chiusura As String)
        Programma.Esegui(Sub() Programma.Clic(fm, "CoordinateStratiToolStripMenuItem_Click"),
                         Function(f, testo)
                             If testo IsNot Nothing Then Return DialogResult.OK
                             ' The cast assumes Coordinate strati is the only form shown.
                             Dim cs As CoordinateStrati = DirectCast(f, CoordinateStrati)
                             ' Queued so the edits run once the dialog is up; chiusura names the
                             ' button handler that closes it.
                             cs.BeginInvoke(Sub()
                                                modifica(cs)
                                                Programma.Clic(cs, chiusura)
                                            End Sub)
                             Return DialogResult.None
                         End Function)
    End Sub

    <Fact>
    Public Sub J14_TabellaStratiConfermaTieneAnnullaRipristina()
        Dim fm As Principale = Programma.Avvia()
        CoordinateStrati(fm, Sub(cs)
                                 ' Column 0 of c_stra is the layer name and column 1 its terrain,
                                 ' chosen by the text of the list.
                                 Scrivi(cs.c_stra, 0, 0, "Limo sabbioso")
                                 Scrivi(cs.c_stra, 0, 1, "2) Terreno 2")
                                 ' Row 2 of the coordinate grid is the third vertex, (20,15),
                                 ' which becomes (22,15.5).
                                 Scrivi(cs.c_coor_stra, 2, 0, "22")
                                 Scrivi(cs.c_coor_stra, 2, 1, "15.5")
                             End Sub, "c_conferma_Click")
        Assert.Equal("Limo sabbioso", gp_nomstr(0))
        ' The text "2) Terreno 2" is stored as index 1, the terrain numbers being zero-based.
        Assert.Equal(1, gp_terstr(0))
        ' The other vertices of layer 0 keep their values; only the third has changed.
        Assert.Equal("(0,11) (0,15) (22,15.5) (40,5) (30,8) (20,9) (16,11)", Vertici(0))

        ' A single row with three tab-separated values, one column more than the grid takes.
        Clipboard.SetText("1" & vbTab & "2" & vbTab & "3")
        CoordinateStrati(fm, Sub(cs)
                                 Scrivi(cs.c_stra, 0, 0, "Argilla")
                                 Scrivi(cs.c_coor_stra, 0, 1, "12")
                                 ' Pasting three columns is refused with a message, after the name
                                 ' and a coordinate have been edited.
                                 Programma.Clic(cs, "c_incolla_Click")
                             End Sub, "c_annulla_Click")
        Assert.Equal("Incollare due colonne di dati!", Programma.Messaggi.Single())
        ' Annulla discards every edit of the session, the refused paste and the typed ones alike.
        Assert.Equal("Limo sabbioso", gp_nomstr(0))
        ' The vertices are the ones confirmed above, not the 12 typed in this session.
        Assert.Equal("(0,11) (0,15) (22,15.5) (40,5) (30,8) (20,9) (16,11)", Vertici(0))
    End Sub

    <Fact>
    Public Sub J11_ImportaDxfDiUnFileNonDxfDiceCheNonSiLegge()
        Dim fm As Principale = Programma.Avvia()
        ' A file with a .dxf extension whose content is plain text.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "i19_non_dxf.dxf")
        IO.File.WriteAllText(file, "Non e' un disegno." & vbLf)
        ImportaDxf(fm, file, False)
        ' The error message begins with the full path of the file and a full stop.
        Assert.StartsWith("Errore nella lettura del file " & file & ".", Programma.Messaggi.Single())
        ' The failed read leaves the two layers of the demo slope as they were.
        Assert.Equal(2, gp_numstra)
    End Sub

End Class
