''' <summary>
''' Dialog that edits the shared circular-surface settings held in Module1: a grid of centres, a
''' radius that is fixed or stepped, one or two passage points or limit abscissas, and a polyline
''' segment. On load it snapshots every setting it can change and shows lengths in centimetres,
''' while Module1 stores them in metres. It then lays out the groups according to Module1.gp_supcir.
''' Each change handler checks its input against the drawing limits from ModuleStrati and writes
''' straight back to Module1, so the globals change while the user types; only the radius type waits
''' for Conferma. Conferma (OK) and DisegnaPunti (Yes) keep those edits, while Annulla or any other
''' close restores the snapshot.
''' </summary>
Public Class SuperficieCircNuova

    ''' <summary>
    ''' Snapshot of the Module1 settings, taken by backup_crea when the form loads and written back
    ''' by backup_ripristina on cancel; it must cover every global the handlers below write.
    ''' </summary>
    Private bk_xorigi As Double
    Private bk_yorigi As Double
    Private bk_xpasso As Double
    Private bk_ypasso As Double

    Private bk_xnum As Integer
    Private bk_ynum As Integer

    Private bk_rotcent As Double

    Private bk_raggio As Double
    Private bk_tiprag As Integer
    Private bk_raginc As Double
    Private bk_ragninc As Integer

    Private bk_segmen As Module1.InserimStrati
    Private bk_segnum As Integer
    ''' <summary>
    ''' Declared with upper bound 50, so 51 slots, matching the count of 51 used by both Array.Copy
    ''' calls; Module1's segment arrays must hold at least that many elements or the copy throws.
    ''' </summary>
    Private bk_segmex(50) As Double
    Private bk_segmey(50) As Double

   
    Private bk_x1punt As Double
    Private bk_y1punt As Double
    Private bk_x2punt As Double
    Private bk_y2punt As Double

    ''' <summary>
    ''' The snapshot is taken before any control is filled, because setting a TextBox's Text below
    ''' raises TextChanged, and those handlers write to Module1.
    ''' </summary>
    Private Sub SuperficieCircNuova_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Backup
        backup_crea()
        'Imposta dei controlli
        'Centro maglia
        '-Variabili xorigi,xpasso,yorigi,ypasso
        num_xorigine.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        ' Each length control gets the same three settings: length quantity, no rounding and unit
        ' index 1. The rotation control gets only the angle quantity and no rounding.
        num_xorigine.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xorigine.NumIndiceUnita = 1
        num_xpasso.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_xpasso.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xpasso.NumIndiceUnita = 1
        num_yorigine.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_yorigine.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yorigine.NumIndiceUnita = 1
        num_ypasso.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_ypasso.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_ypasso.NumIndiceUnita = 1
        '-Variabile rotcent
        num_rotazionemaglia.NumGrandezza = OmniaIS.UMisGrandezza.AngoloPiano
        num_rotazionemaglia.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        'Caratteristiche della maglia dei centri

        'Imposta il raggio (raggio,raggioincr):
        '-Variabili raggio, raggioincr
        num_raggio.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_raggio.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_raggio.NumIndiceUnita = 1
        num_raggioincr.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_raggioincr.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_raggioincr.NumIndiceUnita = 1
        'imposta i punti (x1punt,y1punt,x2punt,y2punt):
        '-Variabili x1punt,x2punt,y1punt,y2punt
        num_xp1.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_xp1.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xp1.NumIndiceUnita = 1
        num_yp1.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_yp1.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yp1.NumIndiceUnita = 1
        num_xp2.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_xp2.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xp2.NumIndiceUnita = 1
        num_yp2.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_yp2.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yp2.NumIndiceUnita = 1
        'Carica i dati in maschera
        'Coordinate
        num_xorigine.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_xorigi, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        num_yorigine.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_yorigi, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        num_xpasso.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_xpasso, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        num_ypasso.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_ypasso, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        ' Setting Text raises TextChanged, so txt_xpunti_TextChanged parses this text and writes
        ' the same value back to gp_xnum.
        txt_xpunti.Text = Module1.gp_xnum.ToString
        txt_ypunti.Text = Module1.gp_ynum.ToString
        ' The rotation is an angle and passes between Module1 and the control with no unit
        ' conversion, unlike the lengths.
        num_rotazionemaglia.NumValore = Module1.gp_rotcent
        num_raggio.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_raggio, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        ' gp_tiprag 0 means constant radius and 1 variable; the increment and step count are
        ' editable only in the variable case. Any other value checks neither radio button.
        Select Case Module1.gp_tiprag
            Case 0
                rb_costante.Checked = True
                Me.num_raggioincr.Enabled = False
                Me.txt_numincr.Enabled = False
            Case 1
                rb_variabile.Checked = True
                Me.num_raggioincr.Enabled = True
                Me.txt_numincr.Enabled = True
        End Select
        ' The increment and step count are loaded even when disabled, so they already hold the
        ' stored values if the user switches to variable radius.
        num_raggioincr.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_raginc, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        ' This also runs txt_numincr_TextChanged, which reparses the value and flags it if it is
        ' not between 1 and 100.
        txt_numincr.Text = Module1.gp_ragninc.ToString
        num_xp1.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_x1punt, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        num_yp1.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_y1punt, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        num_xp2.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_x2punt, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        num_yp2.NumValore = OmniaIS.UMis.ConvertiLunghezza(Module1.gp_y2punt, OmniaIS.UMis.UnitaLunghezza.metro, OmniaIS.UMis.UnitaLunghezza.cm)
        ' gp_segnum is the number of points in the segment grid; Aggiungi and Cancella keep it
        ' between 2 and 50.
        lb_segmento.Text = "Num punti del segmento: " & Module1.gp_segnum
        'Abilita
        'A seconda del tipo di superficie selezionata si attiva un sotto insieme dei gruppi di comandi
        If Module1.gp_supcir = Module1.SuperficiCircolari.generica Then
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(20, 160)
            gb_cerchio.Location = New Point(10000, 10000)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 370)
            Conferma.Location = New Point(44, 290)
            Annulla.Location = New Point(262, 290)
            Me.Text = "Imposta superficie circolare generica"
        ElseIf Module1.gp_supcir = Module1.SuperficiCircolari.perunpunto Then
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(10000, 10000)
            gb_cerchio.Location = New Point(20, 160)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 370)
            Conferma.Location = New Point(44, 290)
            Annulla.Location = New Point(262, 290)
            gb_cerchio.Text = "Coordinate del punto di passaggio"
            Me.num_xp1.Enabled = True
            Me.num_yp1.Enabled = True
            Me.num_xp2.Enabled = False
            Me.num_yp2.Enabled = False
            Me.Text = "Imposta superficie circolare passante per un punto"
        ElseIf Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then
            gb_maglia.Location = New Point(10000, 10000)
            gb_raggio.Location = New Point(20, 15)
            gb_cerchio.Location = New Point(20, 140)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 350)
            Conferma.Location = New Point(44, 270)
            Annulla.Location = New Point(262, 270)
            gb_cerchio.Text = "Coordinate dei punti di passaggio"
            Me.num_xp1.Enabled = True
            Me.num_yp1.Enabled = True
            Me.num_xp2.Enabled = True
            Me.num_yp2.Enabled = True
            Me.Text = "Imposta superficie circolare passante per due punti"
        ElseIf Module1.gp_supcir = Module1.SuperficiCircolari.limitata Then
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(20, 160)
            gb_cerchio.Location = New Point(20, 281)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 480)
            Conferma.Location = New Point(44, 405)
            Annulla.Location = New Point(262, 405)
            gb_cerchio.Text = "Valori delle ascisse limite"
            Me.num_xp1.Enabled = True
            Me.num_yp1.Enabled = False
            Me.num_xp2.Enabled = True
            Me.num_yp2.Enabled = False
            Me.Text = "Imposta superficie circolare limitata"
        ElseIf Module1.gp_supcir = Module1.SuperficiCircolari.tgsegmento Then
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(10000, 10000)
            gb_cerchio.Location = New Point(10000, 10000)
            gb_tangente.Location = New Point(20, 160)
            gb_tangente.Text = "Definizione del segmento di tangenza"
            Me.Size = New Size(415, 370)
            Conferma.Location = New Point(44, 290)
            Annulla.Location = New Point(262, 290)
            Me.Text = "Imposta superficie circolare tangente ad un segmento"
        ElseIf Module1.gp_supcir = Module1.SuperficiCircolari.soprasegmento Then
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(20, 160)
            gb_cerchio.Location = New Point(10000, 10000)
            gb_tangente.Location = New Point(20, 281)
            gb_tangente.Text = "Definizione del segmento"
            Me.Size = New Size(415, 480)
            Conferma.Location = New Point(44, 405)
            Annulla.Location = New Point(262, 405)
            Me.Text = "Imposta superficie circolare sopra ad un segmento"
        End If
        ' Builds and fills the segment grid for every surface type, including those that park it
        ' outside the form.
        AggiornaTabellaTangenza()
    End Sub

    ''' <summary>
    ''' Copies each setting this form can change into the bk_ fields. Scalars are copied by value
    ''' and the two coordinate arrays element by element, so later edits to Module1's arrays do not
    ''' reach the snapshot.
    ''' </summary>
    Private Sub backup_crea()
        bk_xorigi = Module1.gp_xorigi
        bk_yorigi = Module1.gp_yorigi
        bk_xpasso = Module1.gp_xpasso
        bk_ypasso = Module1.gp_ypasso
        bk_xnum = Module1.gp_xnum
        bk_ynum = Module1.gp_ynum
        bk_rotcent = Module1.gp_rotcent
        bk_raggio = Module1.gp_raggio
        bk_tiprag = Module1.gp_tiprag
        bk_raginc = Module1.gp_raginc
        bk_ragninc = Module1.gp_ragninc
        bk_segmen = Module1.gp_segmen
        bk_segnum = Module1.gp_segnum
        Array.Copy(Module1.gp_segmex, bk_segmex, 51)
        Array.Copy(Module1.gp_segmey, bk_segmey, 51)
        bk_x1punt = Module1.gp_x1punt
        bk_y1punt = Module1.gp_y1punt
        bk_x2punt = Module1.gp_x2punt
        bk_y2punt = Module1.gp_y2punt
    End Sub

    ''' <summary>
    ''' Reverse of backup_crea, field for field. Annulla calls it, and so does FormClosing whenever
    ''' the result is neither OK nor Yes.
    ''' </summary>
    Private Sub backup_ripristina()
        Module1.gp_xorigi = bk_xorigi
        Module1.gp_yorigi = bk_yorigi
        Module1.gp_xpasso = bk_xpasso
        Module1.gp_ypasso = bk_ypasso
        Module1.gp_xnum = bk_xnum
        Module1.gp_ynum = bk_ynum
        Module1.gp_rotcent = bk_rotcent
        Module1.gp_raggio = bk_raggio
        Module1.gp_tiprag = bk_tiprag
        Module1.gp_raginc = bk_raginc
        Module1.gp_ragninc = bk_ragninc
        Module1.gp_segmen = bk_segmen
        Module1.gp_segnum = bk_segnum
        Array.Copy(bk_segmex, Module1.gp_segmex, 51)
        Array.Copy(bk_segmey, Module1.gp_segmey, 51)
        Module1.gp_x1punt = bk_x1punt
        Module1.gp_y1punt = bk_y1punt
        Module1.gp_x2punt = bk_x2punt
        Module1.gp_y2punt = bk_y2punt
    End Sub

    '-Definisci la maglia dei centri
    'Variabili xorigi,xpasso,yorigi,ypasso 
    Private Sub num_xorigine_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xorigine.ISNumTextChanging
        Dim d_xmax As Double = ModuleStrati.CalcolaMaxX() 'Punta maggiore
        If e.ValoreNuovo <= d_xmax * 100 Then
            e.ConsentiModifica = True
            Err.SetError(num_xorigine, "")
            Module1.gp_xorigi = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_xorigine, "Valore non compreso nei limiti del disegno")
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the x check with only a lower bound: the origin y must not lie below the lowest
    ''' ordinate from CalcolaMinY, compared in centimetres.
    ''' </summary>
    Private Sub num_yorigine_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_yorigine.ISNumTextChanging
        Dim d_ymin As Double = ModuleStrati.CalcolaMinY()
        If e.ValoreNuovo >= d_ymin * 100 Then
            e.ConsentiModifica = True
            Err.SetError(num_yorigine, "")
            Module1.gp_yorigi = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_yorigine, "Valore non compreso nei limiti del disegno")
        End If
    End Sub
    ''' <summary>
    ''' A step must be strictly positive. An accepted value is stored in metres, so 50 cm becomes
    ''' 0.5.
    ''' </summary>
    Private Sub num_xpasso_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xpasso.ISNumTextChanging
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            Err.SetError(num_xpasso, "")
            Module1.gp_xpasso = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_xpasso, "Il passo deve essere maggiore di zero")
        End If
    End Sub
    Private Sub num_ypasso_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_ypasso.ISNumTextChanging
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            Err.SetError(num_ypasso, "")
            Module1.gp_ypasso = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_ypasso, "Il passo deve essere maggiore di zero")
        End If
    End Sub
    'Variabile xpunti
    Private Sub txt_xpunti_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_xpunti.TextChanged
        ' The error is cleared first so that only this pass's problem shows. If parsing fails, n
        ' keeps the stored gp_xnum, so the assignment below writes the same value back and the
        ' parse error stays visible.
        Err.SetError(Me.txt_xpunti, "")
        Dim n As Integer = Module1.gp_xnum
        Try
            n = Integer.Parse(txt_xpunti.Text)
        Catch exc As Exception
            Err.SetError(Me.txt_xpunti, "Testo non adatto perchè: " & exc.Message)
        End Try
        ' Zero is accepted and only negatives are refused; on refusal Module1 is not touched.
        If n < 0 Then
            Err.SetError(Me.txt_xpunti, "Non sono ammessi valori minori di zero!")
            Exit Sub
        End If
        Module1.gp_xnum = n
    End Sub
    ''' <summary>
    ''' On leaving the box, the text is reset to the value actually stored, which discards a refused
    ''' entry together with its error.
    ''' </summary>
    Private Sub txt_xpunti_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_xpunti.Leave
        Me.txt_xpunti.Text = Module1.gp_xnum.ToString
        Err.SetError(Me.txt_xpunti, "")
    End Sub
    'Variabile ypunti
    Private Sub txt_ypunti_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ypunti.TextChanged
        ' Same logic as txt_xpunti_TextChanged, applied to the y count.
        Err.SetError(Me.txt_ypunti, "")
        Dim n As Integer = Module1.gp_ynum
        Try
            n = Integer.Parse(txt_ypunti.Text)
        Catch exc As Exception
            Err.SetError(Me.txt_ypunti, "Testo non adatto perchè: " & exc.Message)
        End Try
        If n < 0 Then
            Err.SetError(Me.txt_ypunti, "Non sono ammessi valori minori di zero!")
            Exit Sub
        End If
        Module1.gp_ynum = n
    End Sub
    Private Sub txt_ypunti_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ypunti.Leave
        Me.txt_ypunti.Text = Module1.gp_ynum.ToString
        Err.SetError(Me.txt_ypunti, "")
    End Sub
    'Variabile rotcent
    Private Sub num_rotazionemaglia_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_rotazionemaglia.ISNumTextChanging
        ' The range is -80 to 80 degrees inclusive and the value is stored as given. Conferma
        ' checks the same range again for every type except two points.
        Err.SetError(num_rotazionemaglia, "")
        If e.ValoreNuovo >= -80 And e.ValoreNuovo <= 80 Then
            e.ConsentiModifica = True
            Module1.gp_rotcent = e.ValoreNuovo
        Else
            Err.SetError(num_rotazionemaglia, "L'angolo deve essere compreso tra -80° e 80°!")
        End If
    End Sub
    '-Definisci il raggio
    'Variabili raggio, raggioincr
    Private Sub num_raggio_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_raggio.ISNumTextChanging
        ' A positive radius is stored in metres; a non-positive entry leaves gp_raggio at its
        ' previous value.
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            Err.SetError(num_raggio, "")
            Module1.gp_raggio = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_raggio, "Il raggio deve essere maggiore di zero")
        End If
        ' For two points, ControllaRaggio then decides the error on num_raggio, either replacing
        ' or clearing the message set above. After a refused entry, the check runs on the previous
        ' gp_raggio.
        If Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then 'Superficie per due punti
            If ControllaRaggio() = True Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.") 'Update 15/05/2007
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
    End Sub
    '-Abilitare i controlli
    Private Sub rb_costante_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_costante.CheckedChanged
        ' These radio handlers only enable or disable the increment fields; Conferma writes
        ' gp_tiprag from the radio buttons.
        If rb_costante.Checked = True Then
            Me.num_raggioincr.Enabled = False
            Me.txt_numincr.Enabled = False
        End If
    End Sub
    Private Sub rb_variabile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_variabile.CheckedChanged
        If rb_variabile.Checked = True Then
            Me.num_raggioincr.Enabled = True
            Me.txt_numincr.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The increment must be positive and is stored in metres, like the radius.
    ''' </summary>
    Private Sub num_raggioincr_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_raggioincr.ISNumTextChanging
        If e.ValoreNuovo > 0 Then
            e.ConsentiModifica = True
            Err.SetError(num_raggioincr, "")
            Module1.gp_raginc = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_raggioincr, "Il raggio deve essere maggiore di zero")
        End If
    End Sub
    Private Sub txt_numincr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_numincr.TextChanged
        ' Integer.Parse writes straight into gp_ragninc, so any integer is kept in Module1, even
        ' one the checks below flag; after a parse failure the old value stays. The range checks
        ' then only set the error message.
        Err.SetError(Me.txt_numincr, "")
        Try
            Module1.gp_ragninc = Integer.Parse(txt_numincr.Text)
        Catch exc As Exception
            Err.SetError(Me.txt_numincr, "Testo non adatto perchè: " & exc.Message)
        End Try
        ' The accepted range is 1 to 100 steps.
        If Module1.gp_ragninc <= 0 Then
            Err.SetError(Me.txt_numincr, "Non sono ammessi valori minori o uguali a zero!")
            Exit Sub
        End If
        If Module1.gp_ragninc > 100 Then
            Err.SetError(Me.txt_numincr, "Non sono ammessi valori maggiori di " & 100 & "!")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Restores the text from gp_ragninc and clears the message, so a refused entry does not stay
    ''' on screen.
    ''' </summary>
    Private Sub txt_numincr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_numincr.Leave
        Me.txt_numincr.Text = Module1.gp_ragninc.ToString
        Err.SetError(Me.txt_numincr, "")
    End Sub
    '-Definizione dei punti
    'Variabili x1punt,x2punt,y1punt,y2punt
    Private Sub num_xp1_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xp1.ISNumTextChanging
        ' CalcolaLimiti fills the drawing bounds in metres through its arguments, in the order
        ' xmin, ymin, xmax, ymax.
        Dim d_xmin, d_xmax, d_ymin, d_ymax As Double
        ModuleStrati.CalcolaLimiti(d_xmin, d_ymin, d_xmax, d_ymax)
        ' x1 must lie within the drawing's horizontal extent, bounds included, compared in
        ' centimetres.
        If e.ValoreNuovo >= d_xmin * 100 And e.ValoreNuovo <= d_xmax * 100 Then
            e.ConsentiModifica = True
            Err.SetError(num_xp1, "")
            Module1.gp_x1punt = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_xp1, "Valore non compreso nei limiti del disegno")
        End If
        ' Moving x1 changes the distance to point 2, so the two-point radius check runs again.
        If Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then 'Superficie per due punti
            If ControllaRaggio() = True Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.") 'Update 15/05/2007
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
        ' Moving x1 also moves the top layer ordinate above it, so the stored y1 is checked again
        ' against it. Both values are in Module1's units, so no factor 100 is applied. Only the
        ' error marker changes; y1 itself is not altered.
        If Module1.gp_supcir = Module1.SuperficiCircolari.perunpunto Or Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then
            Dim d_ymine As Double = ControllaOrdinata(Module1.gp_x1punt)
            If Module1.gp_y1punt <= d_ymin Or Module1.gp_y1punt > d_ymine Then
                Err.SetError(num_yp1, "Valore non compreso nei limiti del disegno")
            Else
                Err.SetError(num_yp1, "")
            End If
        End If
    End Sub
    Private Sub num_yp1_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_yp1.ISNumTextChanging
        ' y1 is checked and stored only for one- or two-point surfaces. Its range runs from the
        ' drawing's lowest ordinate up to the highest layer at the current x1. Example: with the
        ' top layer at 6 m above x1 and a lowest ordinate of 0 m, entries from 0 to 600 cm pass.
        ' If no layer spans x1, ControllaOrdinata gives negative infinity and every entry is
        ' refused.
        Dim d_ymin As Double = ModuleStrati.CalcolaMinY()
        If Module1.gp_supcir = Module1.SuperficiCircolari.perunpunto Or Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then
            Dim d_ymine As Double = ControllaOrdinata(Module1.gp_x1punt)
            If e.ValoreNuovo >= d_ymin * 100 And e.ValoreNuovo <= d_ymine * 100 Then
                e.ConsentiModifica = True
                Err.SetError(num_yp1, "")
                Module1.gp_y1punt = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
            Else
                Err.SetError(num_yp1, "Valore non compreso nei limiti del disegno")
            End If
        End If
        If Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then 'Superficie per due punti
            If ControllaRaggio() = True Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.") 'Update 15/05/2007
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
    End Sub
    Private Sub num_xp2_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xp2.ISNumTextChanging
        Dim d_xmin, d_xmax, d_ymin, d_ymax As Double
        ModuleStrati.CalcolaLimiti(d_xmin, d_ymin, d_xmax, d_ymax)
        ' x2 must lie inside the drawing and strictly to the right of x1; x1 is converted to
        ' centimetres for the comparison.
        If e.ValoreNuovo >= d_xmin * 100 And e.ValoreNuovo <= d_xmax * 100 And e.ValoreNuovo > Module1.gp_x1punt * 100 Then
            e.ConsentiModifica = True
            Err.SetError(num_xp2, "")
            Module1.gp_x2punt = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_xp2, "Valore non compreso nei limiti del disegno")
        End If
        If Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then 'Superficie per due punti
            If ControllaRaggio() = True Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.") 'Update 15/05/2007
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
        ' Same re-check as for y1, using x2 and the stored y2.
        If Module1.gp_supcir = Module1.SuperficiCircolari.perunpunto Or Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then
            Dim d_ymine As Double = ControllaOrdinata(Module1.gp_x2punt)
            If Module1.gp_y2punt <= d_ymin Or Module1.gp_y2punt > d_ymine Then
                Err.SetError(num_yp2, "Valore non compreso nei limiti del disegno")
            Else
                Err.SetError(num_yp2, "")
            End If
        End If
    End Sub
    Private Sub num_yp2_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_yp2.ISNumTextChanging
        ' Mirrors num_yp1 for point 2, with the ceiling taken at the current x2.
        Dim d_ymin As Double = ModuleStrati.CalcolaMinY()
        If Module1.gp_supcir = Module1.SuperficiCircolari.perunpunto Or Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then
            Dim d_ymine As Double = ControllaOrdinata(Module1.gp_x2punt)
            If e.ValoreNuovo >= d_ymin * 100 And e.ValoreNuovo <= d_ymine * 100 Then
                e.ConsentiModifica = True
                Err.SetError(num_yp2, "")
                Module1.gp_y2punt = OmniaIS.UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, OmniaIS.UMis.UnitaLunghezza.metro)
            Else
                Err.SetError(num_yp2, "Valore non compreso nei limiti del disegno")
            End If
        End If
        If Module1.gp_supcir = Module1.SuperficiCircolari.perduepunti Then 'Superficie per due punti
            If ControllaRaggio() = True Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.") 'Update 15/05/2007
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
    End Sub
    'Ritorna un valore booleano di errore (raggio basso) per la solita
    'Superficie circolare passante per 2 punti.
    Public Function ControllaRaggio() As Boolean
        'Inizializzazioni
        Err.SetError(Me.num_raggio, "")
        ' Reads the four point controls, which hold centimetres, so the radius in gp_raggio
        ' (metres) is multiplied by 100 below before the comparison. The error on num_raggio is
        ' cleared first; callers set it again from the result.
        Dim raggio As Double
        Dim Punto1 As OmniaIS.G2dPunto, Punto2 As OmniaIS.G2dPunto
        Dim xp1 As Double = num_xp1.NumValore
        Dim xp2 As Double = num_xp2.NumValore
        Dim yp1 As Double = num_yp1.NumValore
        Dim yp2 As Double = num_yp2.NumValore
        Punto1 = New OmniaIS.G2dPunto(xp1, yp1)
        Punto2 = New OmniaIS.G2dPunto(xp2, yp2)
        '----------------------------------------------------
        'Calcola il vero raggio da solo per 2 punti
        raggio = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(Punto1, Punto2)) / 2
        ' The smallest circle through both points has half their distance as radius. Example:
        ' points at (0,0) and (600,800) cm are 1000 cm apart, so the minimum is 500 cm. A
        ' gp_raggio of 4 m (400 cm) returns True, while 5 m (500 cm) returns False because the
        ' test is strict.
        If Module1.gp_raggio * 100 < raggio Then
            Return True
        End If
        Return False
    End Function
    'Ritorna l'ordinata più alta degli strati in corrispondenza dell'ascissa xp
    'se trovata, altrimenti ritorna -infinito.
    Public Function ControllaOrdinata(ByVal xp As Double) As Double
        ' Scans every layer (gp_numstra of them) and, within each, the segments from vertex j to
        ' j+1, reading vertices up to index gp_punstr(i). It returns the highest layer ordinate
        ' found at abscissa xp.
        Dim j, i As Integer
        Dim ye As Double
        Dim y As Double = Double.NegativeInfinity
        '--------------------------------------------------------
        For i = 0 To Module1.gp_numstra - 1
            For j = 0 To Module1.gp_punstr(i) - 1
                ' A segment counts when xp lies between its ends, with the start excluded and the
                ' far end included, in either direction. A vertical segment (equal x) can never
                ' match, which keeps the division below away from zero.
                If (xp > Module1.gp_xistra(j, i) And xp <= Module1.gp_xistra(j + 1, i)) Or (xp < Module1.gp_xistra(j, i) And xp >= Module1.gp_xistra(j + 1, i)) Then
                    ' Both branches evaluate the same straight line through the two vertices, one
                    ' anchored at each end. Example: vertices (0,10) and (10,0) with xp 4 give ye
                    ' = 10 - 4 * 10 / 10 = 6.
                    If Module1.gp_yistra(j, i) > Module1.gp_yistra(j + 1, i) Then
                        ye = Module1.gp_yistra(j, i) - (xp - Module1.gp_xistra(j, i)) * (Module1.gp_yistra(j, i) - Module1.gp_yistra(j + 1, i)) / (Module1.gp_xistra(j + 1, i) - Module1.gp_xistra(j, i))
                    Else
                        ye = Module1.gp_yistra(j + 1, i) - (Module1.gp_xistra(j + 1, i) - xp) * (Module1.gp_yistra(j + 1, i) - Module1.gp_yistra(j, i)) / (Module1.gp_xistra(j + 1, i) - Module1.gp_xistra(j, i))
                    End If
                    ' Keeps the maximum over all layers. If nothing matches, negative infinity is
                    ' returned and the y range checks refuse every value.
                    If ye > y Then y = ye
                End If
            Next j
        Next i
        Return y
    End Function
    '-Definisci il segmento di tangenza
    Private Sub AggiornaTabellaTangenza()
        'Aggiorna la tabella
        If gri_segmento.GriNumRig <> Module1.gp_segnum Or gri_segmento.GriNumCol <> 2 Then
            'Impostazione generale della tabella
            gri_segmento.GriTitoloRigAlt = 20
            ' The grid layout is rebuilt only when its row count no longer equals gp_segnum or it
            ' lacks two columns, so adding or deleting points triggers a rebuild while a plain
            ' refresh only rewrites values.
            gri_segmento.GriTitoloColLar = 40
            '-Definisci le dimensioni della tabella
            gri_segmento.GriImposta(Module1.gp_segnum, 2, False)
            '-Definisci le colonne
            'Colonna x punta
            gri_segmento.GriTitoloColonne(0).Larghezza = 56
            gri_segmento.GriTitoloColonne(0).ColSfondo = Color.Azure
            gri_segmento.GriTitoloColonne(0).Titolo = "X"
            gri_segmento.GriTitoloColonne(0).Descrizione = "Ascissa del punto"
            gri_segmento.GriTitoloColonne(0).TipoDato = OmniaIS.CtrGriStringhe.TabTipoDato.Numero
            gri_segmento.GriTitoloColonne(0).TipoDatoGrandezza = OmniaIS.UMisGrandezza.Lunghezza
            'Colonna y punta
            gri_segmento.GriTitoloColonne(1).Larghezza = 56
            gri_segmento.GriTitoloColonne(1).ColSfondo = Color.Azure
            gri_segmento.GriTitoloColonne(1).Titolo = "Y"
            gri_segmento.GriTitoloColonne(1).Descrizione = "Ordinata del punto"
            gri_segmento.GriTitoloColonne(1).TipoDato = OmniaIS.CtrGriStringhe.TabTipoDato.Numero
            gri_segmento.GriTitoloColonne(1).TipoDatoGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        End If
        'Riempi le righe
        Dim i As Integer
        ' Each row shows its point in centimetres (metres times 100) under a 1-based title, so
        ' point index 0 appears as row 1.
        For i = 0 To Module1.gp_segnum - 1
            'Impostazione riga
            gri_segmento.GriTitoloRighe(i).ColSfondo = Color.Azure
            gri_segmento.GriTitoloRighe(i).Titolo = (i + 1).ToString
            gri_segmento.GriTitoloRighe(i).Descrizione = "Punto " + (i + 1).ToString
            'Punto
            gri_segmento.GriValoreNumero(i, 0) = Module1.gp_segmex(i) * 100
            gri_segmento.GriValoreNumero(i, 1) = Module1.gp_segmey(i) * 100
        Next i
    End Sub
    ''' <summary>
    ''' Checks each cell against the drawing bounds in centimetres. An accepted value is divided by
    ''' 100 into metres and stored at the same row index in gp_segmex or gp_segmey; edits in any
    ''' other column are refused.
    ''' </summary>
    Private Sub gri_segmento_ISGriTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrGriStringhe.ISGriTextChangingEventArgs) Handles gri_segmento.ISGriTextChanging
        'Inizializzazioni
        Dim d_xmin, d_xmax, d_ymin, d_ymax As Double
        ModuleStrati.CalcolaLimiti(d_xmin, d_ymin, d_xmax, d_ymax)
        'Verifiche
        Select Case e.ICol
            Case 0
                If e.ValoreNumeroNuovo >= d_xmin * 100 And e.ValoreNumeroNuovo <= d_xmax * 100 Then
                    Module1.gp_segmex(e.IRig) = e.ValoreNumeroNuovo / 100
                    e.ConsentiModifica = True
                Else
                    e.ConsentiModifica = False
                End If
            Case 1
                If e.ValoreNumeroNuovo >= d_ymin * 100 And e.ValoreNumeroNuovo <= d_ymax * 100 Then
                    Module1.gp_segmey(e.IRig) = e.ValoreNumeroNuovo / 100
                    e.ConsentiModifica = True
                Else
                    e.ConsentiModifica = False
                End If
            Case Else
                e.ConsentiModifica = False
        End Select
    End Sub
    ''' <summary>
    ''' Adding stops at 50 points. With a row selected, the point is added through
    ''' ModuleStrati.AggiungiPuntoSegmento at the first selected row; otherwise the last point is
    ''' copied to the end, which reads index gp_segnum - 1 and so needs at least one point.
    ''' </summary>
    Private Sub Aggiungi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Aggiungi.Click
        If Module1.gp_segnum = 50 Then
            MessageBox.Show("Raggiunto il numero massimo di punti", Module1.g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        'Aggiungi un punto
        Dim prig1 As Integer
        Dim prig2 As Integer
        ' prig1 and prig2 are filled by the grid and used here and in Cancella as the first and
        ' last selected rows.
        If gri_segmento.GriSelRighe(prig1, prig2) > 0 Then
            'Aggiungi lo stesso punto
            ModuleStrati.AggiungiPuntoSegmento(prig1)
        Else    'Aggiungi alla fine
            Module1.gp_segmex(Module1.gp_segnum) = Module1.gp_segmex(Module1.gp_segnum - 1)
            Module1.gp_segmey(Module1.gp_segnum) = Module1.gp_segmey(Module1.gp_segnum - 1)
            Module1.gp_segnum = Module1.gp_segnum + 1
        End If
        'Aggiorna la tabella
        AggiornaTabellaTangenza()
        ' AggiornaTabellaTangenza has rebuilt the grid because the row count changed; the label
        ' then shows the new count.
        gri_segmento.Invalidate()
        lb_segmento.Invalidate()
        lb_segmento.Text = "Num punti del segmento: " & Module1.gp_segnum
    End Sub
    ''' <summary>
    ''' At least two points must remain, so deletion stops at 2.
    ''' </summary>
    Private Sub Cancella_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancella.Click
        If Module1.gp_segnum = 2 Then
            MessageBox.Show("Raggiunto il numero minimo di punti", Module1.g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        'Cancella un punto
        Dim prig1 As Integer
        Dim prig2 As Integer
        If gri_segmento.GriSelRighe(prig1, prig2) > 0 Then
            Dim i As Integer
            ' The bound is evaluated once, before any deletion. Example: with 5 points and rows 1
            ' to 4 selected, it is Math.Min(4, 1 + 5 - 3) = 3, so three deletions run at row 1 and
            ' two points remain.
            For i = prig1 To Math.Min(prig2, prig1 + Module1.gp_segnum - 3)
                ' The index stays at prig1 on every pass. The loop count, not the index, covers
                ' the selected rows, as many as leave the segment its two points.
                ModuleStrati.EliminaPuntoSegmento(prig1)
            Next i
        Else    'Elimina l'ultimo punto
            ' With no selection, the last point is dropped just by shrinking the count; its
            ' coordinates stay in the arrays.
            Module1.gp_segnum = Module1.gp_segnum - 1
        End If
        'Aggiorna la tabella
        AggiornaTabellaTangenza()
        gri_segmento.Invalidate()
        lb_segmento.Invalidate()
        lb_segmento.Text = "Num punti del segmento: " & Module1.gp_segnum
    End Sub
    Private Sub DisegnaPunti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisegnaPunti.Click
        ' Closes with Yes; FormClosing keeps the edits for this result, just as it does for OK.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    '-Conferma & Annulla
    Private Sub Conferma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Conferma.Click
        'Inizializzazioni
        '-Assegnazioni tipo di raggio
        If rb_costante.Checked = True Then
            ' The radius type is the one setting written only here, so a cancel after toggling the
            ' radio buttons leaves gp_tiprag untouched.
            Module1.gp_tiprag = 0
        ElseIf rb_variabile.Checked = True Then
            Module1.gp_tiprag = 1
        End If
        '-Test sulla rotazione gp_rotcent
        If Module1.gp_supcir <> Module1.SuperficiCircolari.perduepunti Then 'Se il tipo selezionato non è quello relativo a 2 punti...
            If Module1.gp_rotcent < -80 Or Module1.gp_rotcent > 80 Then
                MessageBox.Show("La rotazione deve essere compresa tra -80 e 80°!", Module1.g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
        End If
        'altrimenti si è fissata l'ascissa x1 mentre l'ordinata y1 è stata scelta grazie 
        'ad un ciclo iterativo!!! Quindi è inutile fare il test
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Annulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' Restores the snapshot before closing. FormClosing then restores it again because the
        ' result is Cancel, which rewrites the same values.
        backup_ripristina()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub SuperficieCircNuova_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close box cancels as Annulla does; Conferma (OK) and DisegnaPunti (Yes) keep the edits.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK And Me.DialogResult <> Windows.Forms.DialogResult.Yes Then backup_ripristina()
    End Sub

End Class
