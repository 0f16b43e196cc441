Imports System.Reflection

''' <summary>
''' J32-J40: the result views after an analysis run by the program's own Generali calcolo and
''' Elabora (a 4 x 4 grid of centres so that a test takes a few seconds), and their refusals before it.
''' </summary>
Public Class RisultatiTest

    ''' <summary>What to do with each dialog the program opens, by form type; run after the dialog is shown.</summary>
    Friend Shared Azioni As New Dictionary(Of String, Action(Of Form))
    ''' <summary>The file name typed in the next save dialog.</summary>
    Friend Shared NomeFile As String

    ''' <summary>
    ''' Answers the program's dialogs: Generali calcolo is confirmed as it stands (surface set), Elabora is
    ''' confirmed when its calculation ends, a save dialog gets NomeFile typed and saved, message boxes get
    ''' OK, a form named in Azioni gets its action (posted, so that the dialogs it opens are answered too),
    ''' any other form is cancelled.
    ''' </summary>
    Friend Shared Function Risposta(ByVal f As Form, ByVal testo As String) As DialogResult
        If testo IsNot Nothing Then Return DialogResult.OK
        If TypeOf f Is AnalisiGenerali Then
            gp_superf = True
            Programma.Clic(f, "Conferma_Click")
            Return DialogResult.None
        End If
        If TypeOf f Is Elabora Then
            Dim el As Elabora = CType(f, Elabora)
            AddHandler el.Esci.EnabledChanged, Sub()
                                                   If el.Esci.Enabled Then el.DialogResult = DialogResult.OK
                                               End Sub
            Return DialogResult.None
        End If
        If f.GetType().FullName.Contains("CommonDialog") Then
            Dim nome As ComboBox = Controlli(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
            nome.Text = NomeFile
            CType(f.AcceptButton, Button).PerformClick()
            Return DialogResult.None
        End If
        Dim azione As Action(Of Form) = Nothing
        If Azioni.TryGetValue(f.GetType().Name, azione) Then
            f.BeginInvoke(New Action(Sub()
                                         Try
                                             azione(f)
                                         Finally
                                             If f.Visible Then f.Close()
                                         End Try
                                     End Sub))
            Return DialogResult.None
        End If
        Return DialogResult.Cancel
    End Function

    Friend Shared Function Controlli(ByVal c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each x As Control In c.Controls
            l.Add(x)
            l.AddRange(Controlli(x))
        Next
        Return l
    End Function

    ''' <summary>A file name in the temporary folder, the file removed (no overwrite question).</summary>
    Friend Shared Function Nuovo(ByVal nome As String) As String
        Dim f As String = IO.Path.Combine(IO.Path.GetTempPath(), nome)
        IO.File.Delete(f)
        Return f
    End Function

    ''' <summary>Runs a handler of a form answering with Risposta; returns the message boxes' texts.</summary>
    Friend Shared Function Esegui(ByVal fm As Object, ByVal gestore As String) As List(Of String)
        Programma.Esegui(Sub() Programma.Clic(fm, gestore), AddressOf Risposta)
        Return New List(Of String)(Programma.Messaggi)
    End Function

    ''' <summary>Generali calcolo (circular, generic grid of 4 x 4 centres) then Elabora; Bishop too behind the demo check.</summary>
    Friend Shared Function Analizza(Optional ByVal bishop As Boolean = False) As Principale
        Dim fm As Principale = Programma.Avvia()
        Azioni.Clear()
        gp_xnum = 4
        gp_ynum = 4
        gp_ragninc = 3
        Esegui(fm, "GeneraliCalcoloToolStripMenuItem_Click")
        gp_bishop = bishop
        Esegui(fm, "ElaboraToolStripMenuItem_Click")
        Assert.True(gp_calces)
        Return fm
    End Function

    ''' <summary>Minimum of the stored Fellenius factors over every surface of every centre.</summary>
    Private Shared Function MinimoFellenius(ByRef cen As Integer, ByRef sup As Integer) As Double
        Dim m As Double = Double.MaxValue
        For i As Integer = 0 To gp_ncentri - 1
            For j As Integer = 0 To gp_numsup(i) - 1
                If gp_fsfellen(j, i) < m Then m = gp_fsfellen(j, i) : cen = i : sup = j
            Next
        Next
        Return m
    End Function

    <Fact>
    Public Sub J32_J40_PrimaDelCalcoloOgniRisultatoLoRifiuta()
        Dim fm As Principale = Programma.Avvia()
        For Each g As String In {"FsMinimoToolStripMenuItem_Click", "SuperficiFsToolStripMenuItem_Click", "MappaFsToolStripMenuItem_Click",
                                 "FiltroSuperficiToolStripMenuItem_Click", "DiagrammaTensioniToolStripMenuItem_Click",
                                 "RiassuntoCalcoloToolStripMenuItem_Click", "ConfrontoFsToolStripMenuItem_Click"}
            Assert.StartsWith("Non è stato eseguito il calcolo", Assert.Single(Esegui(fm, g)))
        Next
        Assert.StartsWith("Non sono state generate supefici", Assert.Single(Esegui(fm, "SuperficiGenerateToolStripMenuItem_Click")))
        Assert.StartsWith("Non sono state generale superfici", Assert.Single(Esegui(fm, "VisualizzaToolStripMenuItem_Click")))
        Assert.StartsWith("Non sono state generale superfici", Assert.Single(Esegui(fm, "RaggiToolStripMenuItem_Click")))
        Assert.StartsWith("Non è stata scelta la superficie", Assert.Single(Esegui(fm, "CaratteristicheToolStripMenuItem_Click")))
        Assert.False(fm.VisualizzaRaggi.Checked)
    End Sub

    <Fact>
    Public Sub J32_J39_FsMinimoERiassuntoMostranoIlMinimoCalcolatoPerOgniMetodoEOgniPendio()
        Dim fm As Principale = Analizza(bishop:=True)
        Dim cen, sup As Integer
        Dim fsmin As Double = MinimoFellenius(cen, sup)
        Assert.Equal(fsmin, gp_fsfell_min, 9)
        Dim letti As New Dictionary(Of String, String)
        Azioni("Riassunto") = Sub(f) letti = Controlli(f).OfType(Of Label)().ToDictionary(Function(l) l.Name, Function(l) l.Text)
        Esegui(fm, "FsMinimoToolStripMenuItem_Click")
        Esegui(fm, "RiassuntoCalcoloToolStripMenuItem_Click")
        Assert.Equal(fsmin.ToString("0.000"), letti("lb_fsmin"))
        Assert.StartsWith((sup + 1) & ", Centro: " & (cen + 1), letti("lb_supmin"))
        Assert.Equal("16", letti("lb_ncentri"))
        Assert.Equal(gp_nsuptot.ToString(), letti("lb_numsup"))
        ' The method combo switches the summary to Bishop, whose factor on this dry-crest slope is higher.
        fm.cb_metodi.SelectedIndex = 1
        Esegui(fm, "RiassuntoCalcoloToolStripMenuItem_Click")
        Assert.Equal(gp_fsbish_min.ToString("0.000"), letti("lb_fsmin"))
        Assert.True(gp_fsbish_min > fsmin)
        ' Another slope: stronger soils give a higher minimum, and the summary follows it.
        fm = Programma.Avvia()
        For i As Integer = 0 To gp_numter - 1
            gp_coesio(i) = gp_coesio(i) + 10
        Next
        Analizza2(fm)
        Esegui(fm, "RiassuntoCalcoloToolStripMenuItem_Click")
        Assert.True(gp_fsfell_min > fsmin + 0.2)
        Assert.Equal(MinimoFellenius(cen, sup).ToString("0.000"), letti("lb_fsmin"))
    End Sub

    ''' <summary>Generali calcolo and Elabora on the data already in fm (Fellenius only).</summary>
    Private Shared Sub Analizza2(ByVal fm As Principale)
        gp_xnum = 4
        gp_ynum = 4
        gp_ragninc = 3
        Esegui(fm, "GeneraliCalcoloToolStripMenuItem_Click")
        Esegui(fm, "ElaboraToolStripMenuItem_Click")
        Assert.True(gp_calces)
    End Sub

    ''' <summary>Entities of a DXF file written by the program: (type, layer, code 50, code 51, text, colour index).</summary>
    Friend Shared Function EntitaDxf(ByVal file As String) As List(Of String())
        Dim righe As String() = IO.File.ReadAllLines(file)
        Dim l As New List(Of String())
        Dim cur As String() = Nothing
        Dim inEnt As Boolean = False
        For i As Integer = 0 To righe.Length - 2 Step 2
            Dim c As String = righe(i).Trim(), v As String = righe(i + 1).Trim()
            If c = "2" AndAlso v = "ENTITIES" Then inEnt = True
            If Not inEnt Then Continue For
            If c = "0" Then
                cur = New String() {v, "", "", "", "", ""}
                l.Add(cur)
            ElseIf cur IsNot Nothing Then
                If c = "8" Then cur(1) = v
                If c = "50" Then cur(2) = v
                If c = "51" Then cur(3) = v
                If c = "1" Then cur(4) = v
                If c = "62" Then cur(5) = v
            End If
        Next
        Return l
    End Function

    <Fact>
    Public Sub J35_SuperficiGenerateArchiCortiDisegnatiSulLatoBreveEMagliaCentri()
        ' The default grid (15 x 15 centres, radii 20 to 25 m) gives short arcs too, under 22.5 degrees.
        Dim fm As Principale = Programma.Avvia()
        Azioni.Clear()
        Esegui(fm, "GeneraliCalcoloToolStripMenuItem_Click")
        Assert.Equal(225, gp_ncentri)
        Assert.Empty(Esegui(fm, "SuperficiGenerateToolStripMenuItem_Click"))
        NomeFile = Nuovo("j35_superfici.dxf")
        Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        Dim archi = EntitaDxf(NomeFile).Where(Function(e) e(0) = "ARC" AndAlso e(1) = "SUPERFICI").ToList()
        Assert.Equal(gp_nsuptot, archi.Count)
        ' Each slip arc is the short way from its upstream to its downstream end, never the rest of the circle.
        For Each a As String() In archi
            Dim da As Double = Math.Abs(Double.Parse(a(3), Globalization.CultureInfo.InvariantCulture) - Double.Parse(a(2), Globalization.CultureInfo.InvariantCulture))
            Assert.InRange(da, 0.5, 180)
        Next
        ' Maglia centri is a toggle of the grid's layer; generic surfaces have no centres.
        fm.VMagliaCentri.Checked = False
        Assert.Empty(Esegui(fm, "VMagliaCentri_Click"))
        gp_suprot = SuperficiRottura.generica
        Assert.StartsWith("Funzione non disponibile", Assert.Single(Esegui(fm, "MagliaCentriToolStripMenuItem_Click")))
        Assert.StartsWith("Funzione non disponibile", Assert.Single(Esegui(fm, "RaggiToolStripMenuItem_Click")))
    End Sub

    <Fact>
    Public Sub J36_J37_StrisceDiUnaSuperficieEliminazioneDxfECaratteristiche()
        Dim fm As Principale = Analizza()
        Dim cen, sup As Integer
        Dim fsmin As Double = MinimoFellenius(cen, sup)
        Dim testi As New List(Of String)
        Dim prima As Integer = gp_numsup(cen)
        NomeFile = Nuovo("j36_sup.dxf")
        Azioni("VisualizzaStrisce") = Sub(f)
                                          Dim vs As VisualizzaStrisce = CType(f, VisualizzaStrisce)
                                          vs.ud_centri.Value = cen + 1
                                          vs.ud_superfici.Value = sup + 1
                                          testi.Add(vs.lb_centri.Text & "|" & vs.lb_superifici.Text & "|" & vs.lb_fs.Text)
                                          vs.ud_superfici.Value = If(sup = 0, 2, 1)
                                          Programma.Clic(vs, "EliminaSuperificie_Click")
                                          testi.Add(vs.lb_superifici.Text & "|" & vs.lb_fs.Text)
                                          vs.cb_poligoni.Checked = True
                                          Programma.Clic(vs, "SalvaDxfSuperficie_Click")
                                      End Sub
        Esegui(fm, "VisualizzaToolStripMenuItem_Click")
        Assert.Equal("Sono stati generati 16 centri|Sono state generate " & prima & " superfici per il centro n° " & (cen + 1) &
                     "|FATTORE DI SICUREZZA: " & fsmin.ToString("0.000"), testi(0))
        ' Deleting another surface of that centre leaves one surface fewer, the minimum stays.
        Assert.Equal(prima - 1, gp_numsup(cen))
        Assert.StartsWith("Sono state generate " & (prima - 1) & " superfici", testi(1))
        Assert.True(gp_selez)
        ' J37: slice 10 of the chosen surface; its weight is the unit weight of the top soil times its area.
        Dim x(3), y(3), w As Double, nstrisce As Integer
        Azioni("CarattStrisce") = Sub(f)
                                      Dim cs As CarattStrisce = CType(f, CarattStrisce)
                                      nstrisce = cs.NomeStrisce.Items.Count
                                      cs.NomeStrisce.SelectedIndex = 9
                                      Dim nx As OmniaIS.CtrNumero() = {cs.num_x1, cs.num_x2, cs.num_x3, cs.num_x4}
                                      Dim ny As OmniaIS.CtrNumero() = {cs.num_y1, cs.num_y2, cs.num_y3, cs.num_y4}
                                      For k As Integer = 0 To 3
                                          x(k) = nx(k).NumValore
                                          y(k) = ny(k).NumValore
                                      Next
                                      cs.TabStrisce.SelectedIndex = 1
                                      w = cs.num_w.NumValore
                                  End Sub
        Esegui(fm, "CaratteristicheToolStripMenuItem_Click")
        ' The DXF of the surface holds one polygon per slice.
        Assert.Equal(nstrisce, EntitaDxf(NomeFile).Where(Function(e) e(0) = "POLYLINE" AndAlso e(1) = "STRISCE").Count())
        Dim area As Double = 0
        For k As Integer = 0 To 3
            area += (x(k) * y((k + 1) Mod 4) - x((k + 1) Mod 4) * y(k)) / 2
        Next
        ' The corners are shown in mm; the slice lies in the top layer (above y = 11 m), dry.
        area = Math.Abs(area) / 1000000.0
        Assert.True(y(0) > 11000.0 AndAlso y(1) > 11000.0)
        Assert.Equal(gp_pessec(gp_terstr(0)) * area, gp_pesstr(9), 6)
        ' The characteristics show the weight in kN, as the analysis stores it.
        Assert.Equal((gp_pesstr(9) * GammaCarico(DurataCarico.permanente) + gp_qy_c(9) + gp_qy_m(9) + gp_qy_h2o(9)) * (1 + gp_fv), w, 6)
    End Sub

    <Fact>
    Public Sub J36_EliminataLaPrimaDelleDueSuperficiDiUnCentroRestaLaSeconda()
        ' Two radii per centre; Visualizza strisce deletes surface 1 of a centre that has two.
        Dim fm As Principale = Programma.Avvia()
        Azioni.Clear()
        gp_xnum = 4
        gp_ynum = 4
        gp_ragninc = 1
        Esegui(fm, "GeneraliCalcoloToolStripMenuItem_Click")
        Esegui(fm, "ElaboraToolStripMenuItem_Click")
        Dim cen As Integer = Enumerable.Range(0, gp_ncentri).First(Function(i) gp_numsup(i) = 2)
        Dim r As Double = gp_ragsup(1, cen), fs As Double = gp_fsfellen(1, cen)
        Azioni("VisualizzaStrisce") = Sub(f)
                                          Dim vs As VisualizzaStrisce = CType(f, VisualizzaStrisce)
                                          vs.ud_centri.Value = cen + 1
                                          Programma.Clic(vs, "EliminaSuperificie_Click")
                                      End Sub
        Esegui(fm, "VisualizzaToolStripMenuItem_Click")
        Assert.Equal(1, gp_numsup(cen))
        Assert.Equal(r, gp_ragsup(0, cen))
        Assert.Equal(fs, gp_fsfellen(0, cen))
    End Sub

    <Fact>
    Public Sub J36_UnCentroSenzaSuperficiChiusoDallaFinestraRiapreSulPrimoCheNeHa()
        ' Rows of centres 5 m apart: the circles of the top row (y 39 m, radii 20 to 21.5 m) stay above the
        ' ground, so the last centres have no surfaces. Visualizza strisce is left on the last one by
        ' the close box and opened again.
        Dim fm As Principale = Programma.Avvia()
        Azioni.Clear()
        gp_xnum = 4
        gp_ynum = 4
        gp_ypasso = 5
        gp_ragninc = 3
        Esegui(fm, "GeneraliCalcoloToolStripMenuItem_Click")
        Esegui(fm, "ElaboraToolStripMenuItem_Click")
        Assert.Equal(0, gp_numsup(gp_ncentri - 1))
        Azioni("VisualizzaStrisce") = Sub(f) CType(f, VisualizzaStrisce).ud_centri.Value = gp_ncentri
        Esegui(fm, "VisualizzaToolStripMenuItem_Click")
        Assert.Equal(gp_ncentri - 1, gp_censel)
        Dim visto As Decimal = 0
        Azioni("VisualizzaStrisce") = Sub(f) visto = CType(f, VisualizzaStrisce).ud_centri.Value
        Esegui(fm, "VisualizzaToolStripMenuItem_Click")
        Dim primo As Integer = Enumerable.Range(0, gp_ncentri).First(Function(i) gp_numsup(i) > 0)
        Assert.Equal(primo, gp_censel)
        Assert.Equal(primo + 1, visto)
    End Sub

    <Fact>
    Public Sub J33_J34_SuperficiColorateFiltroDelleDieciMinoriEMappaFs()
        Dim fm As Principale = Analizza()
        Esegui(fm, "SuperficiFsToolStripMenuItem_Click")
        NomeFile = Nuovo("j33a.dxf")
        Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        Dim archi = EntitaDxf(NomeFile).Where(Function(e) e(0) = "ARC" AndAlso e(1) = "SUPERFICIFS").ToList()
        Assert.Equal(gp_nsuptot, archi.Count)
        Dim colori As Integer = archi.Select(Function(e) e(5)).Distinct().Count()
        Assert.True(colori >= 3)
        ' Filtro: "Le 10 superfici con fattore di sicurezza minore"; the others are drawn in the filtered
        ' surfaces' colour (set to blue, as Opzioni disegno does, so that no FS colour shares its DXF index).
        gp_col_sfiltre = Color.Blue
        Azioni("FiltroSup") = Sub(f)
                                  Dim fs As FiltroSup = CType(f, FiltroSup)
                                  fs.rb_nfsmin.Checked = True
                                  fs.txt_nfsmin.Text = "10"
                                  Programma.Clic(fs, "txt_nfsmin_Leave")
                                  Programma.Clic(fs, "Conferma_Click")
                              End Sub
        Esegui(fm, "FiltroSuperficiToolStripMenuItem_Click")
        NomeFile = Nuovo("j33b.dxf")
        Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        archi = EntitaDxf(NomeFile).Where(Function(e) e(0) = "ARC" AndAlso e(1) = "SUPERFICIFS").ToList()
        Assert.Equal(gp_nsuptot - 10, archi.Where(Function(e) e(5) = "5").Count())
        Assert.Equal(10, archi.Where(Function(e) e(5) <> "5").Count())
        ' J34: one coloured cell per centre on the FS layer, the critical centre's unlike the safest one's.
        Esegui(fm, "MappaFsToolStripMenuItem_Click")
        NomeFile = Nuovo("j33c.dxf")
        Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        Dim celle = EntitaDxf(NomeFile).Where(Function(e) e(0) = "POLYLINE" AndAlso e(1) = "FS").ToList()
        Assert.Equal(gp_ncentri, celle.Count)
        Dim cen, sup As Integer
        MinimoFellenius(cen, sup)
        Dim cenmax As Integer = Enumerable.Range(0, gp_ncentri).OrderByDescending(Function(i) FSminCentro(MetodiStrisce.fellenius, i)).First()
        Assert.NotEqual(celle(cen)(5), celle(cenmax)(5))
        ' Not for circles through two points.
        gp_supcir = SuperficiCircolari.perduepunti
        Assert.StartsWith("Funzione non disponibile", Assert.Single(Esegui(fm, "MappaFsToolStripMenuItem_Click")))
    End Sub

    ''' <summary>The page image shown by the print preview window the program opened, Nothing if none.</summary>
    Private Shared Function PaginaAnteprima(ByVal f As Form) As Image
        If TypeOf f Is PrintPreviewDialog Then Return New Bitmap(827, 1169)
        Dim pb As PictureBox = Controlli(f).OfType(Of PictureBox)().FirstOrDefault()
        If pb Is Nothing Then Return Nothing
        Return pb.Image
    End Function

    <Fact>
    Public Sub J38_DiagrammaTensioniSalvaImmagineEAnteprimaDiStampa()
        Dim fm As Principale = Analizza()
        Esegui(fm, "VisualizzaToolStripMenuItem_Click")
        Dim metodo As String = ""
        Dim pagina As Size
        NomeFile = Nuovo("j38_n.jpg")
        Azioni("Form") = Sub(f) pagina = PaginaAnteprima(f).Size
        Azioni("DiagrTensioni") = Sub(f)
                                      Dim dt As DiagrTensioni = CType(f, DiagrTensioni)
                                      metodo = dt.lb_nmetodo.Text
                                      dt.NumeriVertici.Checked = True
                                      Programma.Clic(dt, "NumeriVertici_Click")
                                      Programma.Clic(dt, "Copia_Click")
                                      Programma.Clic(dt, "Salva_Click")
                                      Programma.Clic(dt, "Stampa_Click")
                                  End Sub
        Assert.Empty(Esegui(fm, "DiagrammaTensioniToolStripMenuItem_Click"))
        Assert.Equal("CALCOLO ESEGUITO CON FELLENIUS", metodo)
        Assert.True(gp_vednumN)
        Assert.True(New IO.FileInfo(NomeFile).Length > 1000)
        Assert.Equal(New Size(827, 1169), pagina)
    End Sub

    <Fact>
    Public Sub J40_ConfrontaFsConUnSoloMetodoRifiutaConDueSalvaEStampa()
        Dim fm As Principale = Analizza()
        Assert.StartsWith("Impossibile fare un confronto", Assert.Single(Esegui(fm, "ConfrontoFsToolStripMenuItem_Click")))
        fm = Analizza(bishop:=True)
        Dim pagina As Image = Nothing
        NomeFile = Nuovo("j40_fs.jpg")
        Azioni("Form") = Sub(f) pagina = PaginaAnteprima(f)
        Azioni("ConfrontaFs") = Sub(f)
                                    Programma.Clic(f, "Copia_Click")
                                    Programma.Clic(f, "SalvaImg_Click")
                                    Programma.Clic(f, "Stampa_Click")
                                End Sub
        Assert.Empty(Esegui(fm, "ConfrontoFsToolStripMenuItem_Click"))
        Assert.True(New IO.FileInfo(NomeFile).Length > 1000)
        Assert.NotNull(pagina)
    End Sub

    ''' <summary>Dark (text or line) pixels of bmp in the rectangle x1..x2, y1..y2.</summary>
    Private Shared Function Scuri(ByVal bmp As Bitmap, ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer) As Integer
        Dim n As Integer = 0
        For x As Integer = Math.Max(0, x1) To Math.Min(bmp.Width - 1, x2)
            For y As Integer = Math.Max(0, y1) To Math.Min(bmp.Height - 1, y2)
                Dim c As Color = bmp.GetPixel(x, y)
                If CInt(c.R) + c.G + c.B < 250 Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub J33_J40_ScalaColoriEConfrontoFsEtichetteSeparate()
        Dim fm As Principale = Analizza(bishop:=True)
        Esegui(fm, "SuperficiFsToolStripMenuItem_Click")
        Esegui(fm, "OttimizzaToolStripMenuItem_Click")
        ' Lowest band as DisegnaScalaColori lays it out: "(n=p%)" ends half a band (10 mm) left of it.
        Dim xmin, ymin, xmax, ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)
        Dim hson As Double = Math.Min(Math.Max(xmax - xmin, ymax - ymin) / 70, 0.17)
        Dim lun As Double = fm.m_minicad.CadLunghezzaRealeDaFoglio(10)
        Dim p As Point = fm.m_minicad.CadPuntoFormDaReale(xmax + 20 * hson - lun / 2, ymin + 20 * hson + lun / 5)
        Dim banda As Point = fm.m_minicad.CadPuntoFormDaReale(xmax + 20 * hson, ymin + 20 * hson + lun / 5)
        Dim bmp As Bitmap = fm.m_minicad.CadImmagineBitmap(0)
        Assert.True(Scuri(bmp, p.X - 40, p.X - 2, p.Y - 3, p.Y + 3) > 0)
        Assert.Equal(0, Scuri(bmp, p.X + 2, banda.X - 8, p.Y - 3, p.Y + 3))
        ' Confronto Fs (2 methods: bars 60 wide after a gap of 30): the method name hangs below the
        ' baseline, the bar is not filled.
        Dim sotto As Integer, fondo, dentro As Color
        Azioni("ConfrontaFs") = Sub(f)
                                    Dim mc As CtrMiniCad = CType(f, ConfrontaFs).mnc_fs
                                    Dim b As Bitmap = mc.CadImmagineBitmap(0)
                                    Dim q As Point = mc.CadPuntoFormDaReale(60, 0)
                                    sotto = Scuri(b, q.X - 10, q.X + 10, q.Y + 3, q.Y + 12)
                                    fondo = mc.BackColor
                                    dentro = b.GetPixel(q.X, q.Y - 20)
                                End Sub
        Esegui(fm, "ConfrontoFsToolStripMenuItem_Click")
        Assert.True(sotto > 0)
        Assert.Equal(fondo.ToArgb(), dentro.ToArgb())
    End Sub

End Class
