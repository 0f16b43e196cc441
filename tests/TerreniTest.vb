Imports System.Reflection

''' <summary>Soils: their properties (J15), assigned by drag and drop, and a layer's right-click properties (J16).</summary>
Public Class TerreniTest

    ''' <summary>Types a number into a number box and leaves it, as the user would.</summary>
    Private Shared Sub Scrivi(ByVal num As CtrNumero, ByVal testo As String)
        ' The text is set directly, without keystrokes, so only the leave step below decides
        ' whether the value is accepted.
        num.Text = testo
        ' OnLeave is protected, so it is reached by reflection. Raising Leave runs the box's exit
        ' handling without moving focus, and the tests then read its error and shown text.
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(num, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Dati > Proprietà terreni: modifica fills the form, then the named button closes it.</summary>
    Private Shared Sub Terreni(ByVal fm As Principale, ByVal modifica As Action(Of ProprietàTerr), ByVal chiusura As String)
        ' Programma.Esegui passes each form or message to this callback. A call that carries text
        ' is answered OK. A call with no text is treated as the soil properties form.
        Programma.Esegui(Sub() Programma.Clic(fm, "ProprietàTerreniToolStripMenuItem_Click"),
                         Function(f, testo)
                             If testo IsNot Nothing Then Return DialogResult.OK
                             ' The edits and the closing click are queued with BeginInvoke, so
                             ' they run after this callback has returned None. The form stays open
                             ' until the named handler closes it.
                             f.BeginInvoke(Sub()
                                               modifica(DirectCast(f, ProprietàTerr))
                                               Programma.Clic(f, chiusura)
                                           End Sub)
                             Return DialogResult.None
                         End Function)
    End Sub

    <Fact>
    Public Sub J15_ProprietaTerreniNelleUnitaDelCalcolo()
        Dim fm As Principale = Programma.Avvia()
        Dim rifiuto As String = Nothing
        Terreni(fm, Sub(pt)
                        Scrivi(pt.num_pesosecco, "18")
                        Scrivi(pt.num_pesosaturo, "20")
                        Scrivi(pt.num_coesione, "5")
                        Scrivi(pt.num_angolo, "30")
                        Scrivi(pt.num_pesosecco, "-1")
                        ' The error is read here because the steps that follow change the form's
                        ' state.
                        rifiuto = pt.Err_prov.GetError(pt.num_pesosecco)
                        ' The assertions below expect 5 soils with the new one at index 4. This
                        ' means four soils exist before the button adds one, and the following
                        ' lines edit that added soil.
                        Programma.Clic(pt, "bt_aggiungi_Click")
                        pt.txt_nomelit.Text = "Argilla"
                        pt.rb_nondrenate.Checked = True
                        Scrivi(pt.num_coesione, "40")
                        pt.cb_nret.SelectedIndex = 7
                    End Sub, "Conferma_Click")
        Assert.Equal("Valore non corretto", rifiuto)
        ' The values read back are the ones typed, not the -1, and they sit in the first soil's
        ' slot.
        Assert.Equal({18.0, 20.0, 5.0, 30.0}, {gp_pessec(0), gp_pessat(0), gp_coesio(0), gp_angatt(0)})
        Assert.Equal(5, gp_numter)
        Assert.Equal("Argilla", gp_nomter(4))
        Assert.Equal(LeggeCostitutivaTerre.nondren, gp_legter(4))
        Assert.Equal(40.0, gp_rtnond(4))
        Assert.Equal(7, gp_punret(4))

        ' reopened, the form shows the stored values; Annulla undoes a change
        Dim mostrato As Double
        Terreni(fm, Sub(pt)
                        ' The shown value is read before the edit, so it reflects what the form
                        ' loaded from storage.
                        mostrato = pt.num_pesosecco.NumValore
                        Scrivi(pt.num_pesosecco, "25")
                    End Sub, "Annulla_Click")
        Assert.Equal(18.0, mostrato)
        ' Annulla_Click leaves the stored 18 untouched, even though 25 was typed.
        Assert.Equal(18.0, gp_pessec(0))
    End Sub

    ''' <summary>Drops a soil of the list on the drawing at the real point (x, y), as the drag from AssegnaTerreno ends.</summary>
    Private Shared Sub Trascina(ByVal fm As Principale, ByVal terreno As Object, ByVal x As Double, ByVal y As Double)
        Dim dati As New DataObject()
        ' The payload is stored under the TerreniLista type, which is the format the drop handler
        ' is expected to read.
        dati.SetData(GetType(TerreniLista), terreno)
        ' DragEventArgs carries screen coordinates. The real point is first mapped to
        ' drawing-control pixels and then to the screen.
        Dim p As Point = fm.m_minicad.PointToScreen(fm.m_minicad.CadPuntoFormDaReale(x, y))
        ' A key state of 1 stands for the left button. Any message raised by the drop is answered
        ' OK and collected in Programma.Messaggi.
        Programma.Esegui(Sub() GetType(Principale).GetMethod("m_minicad_DragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm, New Object() {fm.m_minicad, New DragEventArgs(dati, 1, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy)}),
                         Programma.Rispondi(DialogResult.OK))
    End Sub

    <Fact>
    Public Sub J16_TerrenoTrascinatoSulloStratoEProprietaColTastoDestro()
        Dim fm As Principale = Programma.Avvia()
        Programma.Clic(fm, "AssegnaProprietàToolStripMenuItem_Click")
        Dim at As AssegnaTerreno = fm.OwnedForms.OfType(Of AssegnaTerreno)().Single()
        Assert.Equal(4, at.lb_terreni.Items.Count)
        ' Drawing the list into a bitmap exercises its item painting. A failure there would throw
        ' here.
        at.lb_terreni.DrawToBitmap(New Bitmap(at.lb_terreni.Width, at.lb_terreni.Height), New Rectangle(0, 0, at.lb_terreni.Width, at.lb_terreni.Height))

        ' Item 2 dropped at (5, 13) falls on the first layer, which takes soil index 2. The second
        ' layer keeps 1.
        Trascina(fm, at.lb_terreni.Items(2), 5, 13)
        Assert.Empty(Programma.Messaggi)
        Assert.Equal({2, 1}, {gp_terstr(0), gp_terstr(1)})
        ' The point (45, 14) lies on no layer, so the drop only shows a message and the
        ' assignments stay as they were.
        Trascina(fm, at.lb_terreni.Items(3), 45, 14)
        Assert.Equal("Il punto selezionato non appartiene ad uno strato.", Programma.Messaggi.Single())
        Assert.Equal({2, 1}, {gp_terstr(0), gp_terstr(1)})
        at.Close()

        ' the right-click menu offers the layer's properties only over a layer
        StratiTest.Clicca(fm, 45, 14, MouseButtons.Right)
        Assert.False(fm.ProprietàStratoToolStripMenuItem.Available)
        StratiTest.Clicca(fm, 5, 13, MouseButtons.Right)
        Assert.True(fm.ProprietàStratoToolStripMenuItem.Available)
        Dim visti As String() = Nothing
        Programma.Esegui(Sub() Programma.Clic(fm, "ProprietàStratoToolStripMenuItem_Click"),
                         Function(f, testo)
                             Dim ps As ProprStrato = DirectCast(f, ProprStrato)
                             visti = {ps.txt_nstrato.Text, ps.txt_nomemat.Text, ps.num_pesosecco.Text, ps.num_pesosaturo.Text, ps.num_coesione.Text, ps.num_angolo.Text}
                             ' The values are captured before the form closes with Cancel, so
                             ' nothing is changed.
                             Return DialogResult.Cancel
                         End Function)
        ' Terreno 3: 22 and 23 kN/m3 shown in daN/m3, 5 kPa in daN/cm2, 22 degrees
        Assert.Equal({"1", "Terreno 3", "2200", "2300", "0.05", "22"}, visti)
    End Sub

    <Fact>
    Public Sub J15_ValoreRifiutatoDalFormConIlSoloSegnoDelForm()
        Dim fm As Principale = Programma.Avvia()
        Dim testo As String = Nothing, mostrato As String = Nothing, segni As Integer
        Terreni(fm, Sub(pt)
                        Scrivi(pt.num_pesosecco, "-1")
                        testo = pt.Err_prov.GetError(pt.num_pesosecco)
                        mostrato = pt.num_pesosecco.Text
                        ' error icons shown beside the box
                        segni = pt.num_pesosecco.Parent.Controls.Cast(Of Control)().Count(Function(c) c.Visible AndAlso c.GetType().Name = "ErrorWindow")
                    End Sub, "Annulla_Click")
        Assert.Equal("Valore non corretto", testo)
        ' A rejected entry is not left in the box.
        Assert.NotEqual("-1", mostrato)
        ' Only one icon appears, so the number box raises no second marker of its own.
        Assert.Equal(1, segni)
    End Sub

End Class
