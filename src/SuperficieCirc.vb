Imports OmniaIS

''' <summary>
''' Dialog that edits the circular-surface globals in place. It shows only the groups that the
''' current gp_supcir mode uses.
''' </summary>
Public Class SuperficieCirc

    '''<summary> Backup delle impostazioni di superficie circolare</summary>
    Private bk_xorigi As Double
    Private bk_yorigi As Double
    Private bk_xpasso As Double
    Private bk_ypasso As Double
    Private bk_xnum As Integer
    Private bk_ynum As Integer
    Private bk_raggio As Double
    Private bk_tiprag As Integer
    Private bk_raginc As Double
    Private bk_ragninc As Integer

    '''<summary> Backup delle impostazioni dei segmenti di tangenza</summary>
    Private bk_segmen As InserimStrati
    Private bk_segnum As Integer
    Private bk_segmex(50) As Double
    Private bk_segmey(50) As Double

    '''<summary> Backup delle impostazioni dei punti di passaggio</summary>
    Private bk_x1punt, bk_y1punt, bk_x2punt, bk_y2punt As Double

    '''<summary> Inizializza il form</summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        If g_dp.ParGlo(0).ParBoolean(1) Then WGui.ScalaFontDpi(Me, 96)

    End Sub

    '''<summary> Routine di caricamento del form </summary>
    Private Sub SuperficieCirc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '****per prima cosa si effettua il backup dei dati
        backup_crea()

        '****scrive le unita di misura sulle finestre di immissione
        num_xorigine.NumGrandezza = UMisGrandezza.Lunghezza
        num_xorigine.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xorigine.NumIndiceUnita = 1
        num_xpasso.NumGrandezza = UMisGrandezza.Lunghezza
        num_xpasso.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xpasso.NumIndiceUnita = 1
        num_yorigine.NumGrandezza = UMisGrandezza.Lunghezza
        num_yorigine.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yorigine.NumIndiceUnita = 1
        num_ypasso.NumGrandezza = UMisGrandezza.Lunghezza
        num_ypasso.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_ypasso.NumIndiceUnita = 1
        num_raggio.NumGrandezza = UMisGrandezza.Lunghezza
        num_raggio.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_raggio.NumIndiceUnita = 1
        num_raggioincr.NumGrandezza = UMisGrandezza.Lunghezza
        num_raggioincr.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_raggioincr.NumIndiceUnita = 1
        num_xp1.NumGrandezza = UMisGrandezza.Lunghezza
        num_xp1.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xp1.NumIndiceUnita = 1
        num_yp1.NumGrandezza = UMisGrandezza.Lunghezza
        num_yp1.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yp1.NumIndiceUnita = 1
        num_xp2.NumGrandezza = UMisGrandezza.Lunghezza
        num_xp2.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xp2.NumIndiceUnita = 1
        num_yp2.NumGrandezza = UMisGrandezza.Lunghezza
        num_yp2.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yp2.NumIndiceUnita = 1

        '***inizializza le finestre di immissione
        num_xorigine.NumValore = UMis.ConvertiLunghezza(gp_xorigi, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        num_yorigine.NumValore = UMis.ConvertiLunghezza(gp_yorigi, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        num_xpasso.NumValore = UMis.ConvertiLunghezza(gp_xpasso, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        num_ypasso.NumValore = UMis.ConvertiLunghezza(gp_ypasso, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        txt_xpunti.Text = gp_xnum.ToString
        txt_ypunti.Text = gp_ynum.ToString
        num_raggio.NumValore = UMis.ConvertiLunghezza(gp_raggio, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        ' A gp_tiprag other than 0 or 1 leaves both radio buttons unchecked and the increment
        ' controls as designed. Conferma then keeps the old gp_tiprag.
        Select Case gp_tiprag
            Case 0
                rb_costante.Checked = True
                Me.num_raggioincr.Enabled = False
                Me.txt_numincr.Enabled = False
            Case 1
                rb_variabile.Checked = True
                Me.num_raggioincr.Enabled = True
                Me.txt_numincr.Enabled = True
        End Select
        num_raggioincr.NumValore = UMis.ConvertiLunghezza(gp_raginc, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        txt_numincr.Text = gp_ragninc.ToString
        num_xp1.NumValore = UMis.ConvertiLunghezza(gp_x1punt, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        num_yp1.NumValore = UMis.ConvertiLunghezza(gp_y1punt, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        num_xp2.NumValore = UMis.ConvertiLunghezza(gp_x2punt, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        num_yp2.NumValore = UMis.ConvertiLunghezza(gp_y2punt, UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        lb_segmento.Text = "Num punti del segmento: " & gp_segnum


        '****per il tipo di superficie generica wsuptyp = 0
        If gp_supcir = SuperficiCircolari.generica Then

            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(20, 140)
            ' A group not used by this mode is moved far outside the form instead of being hidden.
            ' Its controls and values stay as loaded.
            gb_cerchio.Location = New Point(10000, 10000)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 350)
            Conferma.Location = New Point(44, 270)
            Annulla.Location = New Point(262, 270)
            Me.Text = "Imposta superficie circolare generica"

        ElseIf gp_supcir = SuperficiCircolari.perunpunto Then

            '****per il tipo di superficie passante per un punto wsuptyp = 1
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(10000, 10000)
            gb_cerchio.Location = New Point(20, 140)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 350)
            Conferma.Location = New Point(44, 270)
            Annulla.Location = New Point(262, 270)
            gb_cerchio.Text = "Coordinate del punto di passaggio"
            num_xp1.Enabled = True
            num_yp1.Enabled = True
            num_xp2.Enabled = False
            num_yp2.Enabled = False
            Me.Text = "Imposta superficie circolare passante per un punto"

        ElseIf gp_supcir = SuperficiCircolari.perduepunti Then

            '****per il tipo di superficie passante per due punti wsuptyp = 2
            gb_maglia.Location = New Point(10000, 10000)
            gb_raggio.Location = New Point(20, 15)
            gb_cerchio.Location = New Point(20, 140)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 350)
            Conferma.Location = New Point(44, 270)
            Annulla.Location = New Point(262, 270)
            gb_cerchio.Text = "Coordinate dei punti di passaggio"
            num_xp1.Enabled = True
            num_yp1.Enabled = True
            num_xp2.Enabled = True
            num_yp2.Enabled = True
            Me.Text = "Imposta superficie circolare passante per due punti"

        ElseIf gp_supcir = SuperficiCircolari.limitata Then

            '****per il tipo di superficie limitata wsuptyp = 3
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(20, 140)
            gb_cerchio.Location = New Point(20, 265)
            gb_tangente.Location = New Point(10000, 10000)
            Me.Size = New Size(415, 470)
            Conferma.Location = New Point(44, 396)
            Annulla.Location = New Point(262, 396)
            gb_cerchio.Text = "Valori delle ascisse limite"
            num_xp1.Enabled = True
            num_yp1.Enabled = False
            num_xp2.Enabled = True
            num_yp2.Enabled = False
            Me.Text = "Imposta superficie circolare limitata"

        ElseIf gp_supcir = SuperficiCircolari.tgsegmento Then

            '****per il tipo di superficie tangente ad un segmento wsuptyp = 4
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(10000, 10000)
            gb_cerchio.Location = New Point(10000, 10000)
            gb_tangente.Location = New Point(20, 140)
            gb_tangente.Text = "Definizione del segmento di tangenza"
            Me.Size = New Size(415, 350)
            Conferma.Location = New Point(44, 270)
            Annulla.Location = New Point(262, 270)
            Me.Text = "Imposta superficie circolare tangente ad un segmento"

        ElseIf gp_supcir = SuperficiCircolari.soprasegmento Then

            '****per il tipo di superficie superiore ad un segmento wsuptyp = 5
            gb_maglia.Location = New Point(20, 15)
            gb_raggio.Location = New Point(20, 140)
            gb_cerchio.Location = New Point(10000, 10000)
            gb_tangente.Location = New Point(20, 265)
            gb_tangente.Text = "Definizione del segmento"
            Me.Size = New Size(415, 470)
            Conferma.Location = New Point(44, 396)
            Annulla.Location = New Point(262, 396)
            Me.Text = "Imposta superficie circolare sopra ad un segmento"

        End If

        '****Aggiorna la tabella di tangenza
        AggiornaTabellaTangenza()

    End Sub

    '***procedura che esegue il Backup per non modificare le impostazioni
    Private Sub backup_crea()
        'Backup delle impostazioni di superficie circolare
        bk_xorigi = gp_xorigi
        bk_yorigi = gp_yorigi
        bk_xpasso = gp_xpasso
        bk_ypasso = gp_ypasso
        bk_xnum = gp_xnum
        bk_ynum = gp_ynum
        bk_raggio = gp_raggio
        bk_tiprag = gp_tiprag
        bk_raginc = gp_raginc
        bk_ragninc = gp_ragninc

        'Backup delle impostazioni dei segmenti di tangenza
        bk_segmen = gp_segmen
        bk_segnum = gp_segnum
        ' The bk_ arrays hold 51 elements (0 to 50), so gp_segmex and gp_segmey must have at least
        ' 51 elements for both copies.
        Array.Copy(gp_segmex, bk_segmex, bk_segmex.Length)
        Array.Copy(gp_segmey, bk_segmey, bk_segmey.Length)

        'Backup delle impostazioni dei punti di passaggio
        bk_x1punt = gp_x1punt
        bk_y1punt = gp_y1punt
        bk_x2punt = gp_x2punt
        bk_y2punt = gp_y2punt
    End Sub

    '****procedura che effettua il ripristino dei dati
    Private Sub backup_ripristina()
        'Backup delle impostazioni di superficie circolare
        gp_xorigi = bk_xorigi
        gp_yorigi = bk_yorigi
        gp_xpasso = bk_xpasso
        gp_ypasso = bk_ypasso
        gp_xnum = bk_xnum
        gp_ynum = bk_ynum
        gp_raggio = bk_raggio
        gp_tiprag = bk_tiprag
        gp_raginc = bk_raginc
        gp_ragninc = bk_ragninc

        'Backup delle impostazioni dei segmenti di tangenza
        gp_segmen = bk_segmen
        gp_segnum = bk_segnum
        ' The full 51 elements are copied back, including slots beyond bk_segnum.
        Array.Copy(bk_segmex, gp_segmex, bk_segmex.Length)
        Array.Copy(bk_segmey, gp_segmey, bk_segmey.Length)

        'Backup delle impostazioni dei punti di passaggio
        gp_x1punt = bk_x1punt
        gp_y1punt = bk_y1punt
        gp_x2punt = bk_x2punt
        gp_y2punt = bk_y2punt
    End Sub

    '***GESTIONE EVENTI SUI CONTROLLI***

    '''<summary>Gestice i limiti inseriti per l'ascissa di origine</summary>
    Private Sub num_xorigine_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xorigine.ISNumTextChanging
        Dim MaxX As Double

        '****agisce in maniera differente a seconda del tipo di dato inserito
        MaxX = ModuleStrati.CalcolaMaxX()
        ' Only an upper bound is checked here: the new value in cm must not exceed CalcolaMaxX in
        ' metres times 100.
        If e.ValoreNuovo <= MaxX * 100 Then
            'valore nei limiti
            e.ConsentiModifica = True
            ' An accepted value is written to the global at once, not on Conferma.
            gp_xorigi = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            'valore fuori dai limiti
            Err.SetError(Me.num_xorigine, "Valore non compreso nei limiti del disegno")
        End If
    End Sub

    '''<summary>Gestice i limiti inseriti per l'ordinata di origine</summary>
    Private Sub num_yorigine_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_yorigine.ISNumTextChanging
        Dim MinY As Double

        '****agisce in maniera differente a seconda del tipo di dato inserito
        MinY = ModuleStrati.CalcolaMinY()
        If e.ValoreNuovo >= MinY * 100 Then
            'valore nei limiti
            e.ConsentiModifica = True
            gp_yorigi = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            'valore fuori dai limiti
            Err.SetError(Me.num_yorigine, "Valore non compreso nei limiti del disegno")
        End If
    End Sub

    Private Sub num_xpasso_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xpasso.ISNumTextChanging
        '****agisce in maniera differente a seconda del tipo di dato inserito
        If e.ValoreNuovo > 0 Then
            'valore nei limiti
            e.ConsentiModifica = True
            gp_xpasso = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            'valore fuori dai limiti
            Err.SetError(Me.num_xpasso, "Il passo deve essere maggiore di zero")
        End If
    End Sub

    Private Sub num_ypasso_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_ypasso.ISNumTextChanging
        '****agisce in maniera differente a seconda del tipo di dato inserito
        If e.ValoreNuovo > 0 Then
            'valore nei limiti
            e.ConsentiModifica = True
            gp_ypasso = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            'valore fuori dai limiti
            Err.SetError(Me.num_ypasso, "Il passo deve essere maggiore di zero")
        End If
    End Sub

    Private Sub txt_xpunti_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_xpunti.TextChanged
        Err.SetError(txt_xpunti, "")
        Try
            ' If parsing fails, gp_xnum keeps its previous value. Empty text and numbers beyond
            ' Integer's range both fail, and the exception message is shown.
            gp_xnum = Integer.Parse(txt_xpunti.Text)
        Catch ex As Exception
            Err.SetError(txt_xpunti, "Testo non adatto perchè: " & ex.Message)
        End Try
        If gp_xnum < 0 Then
            Err.SetError(txt_xpunti, "Non sono ammessi valori minori di zero!")
        End If
    End Sub

    Private Sub txt_xpunti_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_xpunti.Leave
        ' Leaving the box replaces any invalid text with the last value that parsed.
        txt_xpunti.Text = gp_xnum.ToString
        Err.SetError(txt_xpunti, "")
    End Sub

    Private Sub txt_ypunti_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ypunti.TextChanged
        Err.SetError(txt_ypunti, "")
        Try
            ' If parsing fails, gp_ynum keeps its previous value, and the Leave handler restores
            ' that value as the text.
            gp_ynum = Integer.Parse(txt_ypunti.Text)
        Catch ex As Exception
            Err.SetError(txt_ypunti, "Testo non adatto perchè: " & ex.Message)
        End Try
        If gp_ynum < 0 Then
            Err.SetError(txt_ypunti, "Non sono ammessi valori minori di zero!")
        End If
    End Sub

    Private Sub txt_ypunti_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ypunti.Leave
        txt_ypunti.Text = gp_ynum.ToString
        Err.SetError(txt_ypunti, "")
    End Sub

    Private Sub num_raggio_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_raggio.ISNumTextChanging
        '****agisce in maniera differente a seconda del tipo di dato inserito
        If e.ValoreNuovo > 0 Then
            'valore nei limiti
            e.ConsentiModifica = True
            gp_raggio = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            'valore fuori dai limiti
            Err.SetError(Me.num_raggio, "Il raggio deve essere maggiore di zero")
        End If

        '****controlla se le superfici limite comprendono interamente il cerchio
        If gp_supcir = SuperficiCircolari.perduepunti Then
            If ControllaRaggio() Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.")
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
    End Sub

    Private Sub rb_costante_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_costante.CheckedChanged
        '****controlla lo stato dei radiobutton
        If rb_costante.Checked = True Then
            ' In constant mode the increment values stay stored but cannot be edited.
            Me.num_raggioincr.Enabled = False
            Me.txt_numincr.Enabled = False
        End If
    End Sub

    Private Sub rb_variabile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_variabile.CheckedChanged
        '****controlla lo stato dei radiobutton
        If rb_variabile.Checked = True Then
            Me.num_raggioincr.Enabled = True
            Me.txt_numincr.Enabled = True
        End If
    End Sub

    Private Sub num_raggioincr_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_raggioincr.ISNumTextChanging
        '****agisce in maniera differente a seconda del tipo di dato inserito
        If e.ValoreNuovo > 0 Then 'valore nei limiti
            e.ConsentiModifica = True
            gp_raginc = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else  'valore fuori dai limiti
            Err.SetError(Me.num_raggioincr, "Il raggio deve essere maggiore di zero")
        End If
    End Sub

    Private Sub txt_numincr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_numincr.TextChanged
        Err.SetError(txt_numincr, "")
        Try
            gp_ragninc = Integer.Parse(txt_numincr.Text)
        Catch ex As Exception
            Err.SetError(txt_numincr, "Testo non adatto perchè: " & ex.Message)
        End Try
        ' The accepted range is 1 to 100 increments. Out-of-range values are still stored in
        ' gp_ragninc, and only the error icon marks them.
        If gp_ragninc <= 0 Then
            Err.SetError(txt_numincr, "Non sono ammessi valori minori o uguali a zero!")
        ElseIf gp_ragninc > 100 Then
            Err.SetError(txt_numincr, "Non sono ammessi valori maggiori di " & 100 & "!")
        End If
    End Sub

    Private Sub txt_numincr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_numincr.Leave
        ' Leaving the box replaces any invalid text with the last value that parsed.
        txt_numincr.Text = gp_ragninc.ToString
        Err.SetError(txt_numincr, "")
    End Sub

    Private Sub num_xp1_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xp1.ISNumTextChanging
        Dim Xmin As Double
        Dim Xmax As Double
        Dim Ymin As Double
        Dim Ymax As Double

        '****ricava i valori minimi e massimi del disegno
        ModuleStrati.CalcolaLimiti(Xmin, Ymin, Xmax, Ymax)
        If e.ValoreNuovo >= Xmin * 100 And e.ValoreNuovo <= Xmax * 100 Then
            e.ConsentiModifica = True
            gp_x1punt = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_xp1, "Valore non compreso nei limiti del disegno")
        End If

        '****controlla se le superfici limite comprendono interamente il cerchio
        If gp_supcir = SuperficiCircolari.perduepunti Then
            If ControllaRaggio() Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.")
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If

        '****controlla se il punto sia troppo basso
        If gp_supcir = SuperficiCircolari.perunpunto Or gp_supcir = SuperficiCircolari.perduepunti Then
            Dim ynum As Double
            ' The ordinate limit depends on the current x of P1.
            ynum = ControllaOrdinata(gp_x1punt)
            If gp_y1punt <= Ymin Or gp_y1punt > ynum Then
                Err.SetError(num_yp1, "Valore non compreso nei limiti del disegno")
            Else
                Err.SetError(num_yp1, "")
            End If
        End If
    End Sub

    Private Sub num_yp1_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_yp1.ISNumTextChanging
        Dim Xmin As Double
        Dim Xmax As Double
        Dim Ymin As Double
        Dim Ymax As Double

        ModuleStrati.CalcolaLimiti(Xmin, Ymin, Xmax, Ymax)
        '****controlla se il punto sia troppo basso
        If gp_supcir = SuperficiCircolari.perunpunto Or gp_supcir = SuperficiCircolari.perduepunti Then
            'calcola il valore della y limite
            Dim ynum As Double
            ynum = ControllaOrdinata(gp_x1punt)
            ' If no layer spans gp_x1punt, ynum is negative infinity and every value is refused.
            ' The bounds are in metres and are scaled by 100 to compare with the entry in
            ' centimetres.
            If e.ValoreNuovo >= Ymin * 100 And e.ValoreNuovo <= ynum * 100 Then
                e.ConsentiModifica = True
                Err.SetError(num_yp1, "")
                gp_y1punt = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            Else
                Err.SetError(num_yp1, "Valore non compreso nei limiti del disegno")
            End If
        End If

        '****controlla se le superfici limite comprendono interamente il cerchio
        If gp_supcir = SuperficiCircolari.perduepunti Then
            If ControllaRaggio() Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.")
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
    End Sub

    Private Sub num_xp2_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xp2.ISNumTextChanging
        Dim Xmin As Double
        Dim Xmax As Double
        Dim Ymin As Double
        Dim Ymax As Double

        '****ricava i valori minimi e massimi del disegno
        ModuleStrati.CalcolaLimiti(Xmin, Ymin, Xmax, Ymax)
        ' P2 must also lie strictly to the right of P1, compared in centimetres.
        If e.ValoreNuovo >= Xmin * 100 And e.ValoreNuovo <= Xmax * 100 And e.ValoreNuovo > gp_x1punt * 100 Then
            e.ConsentiModifica = True
            gp_x2punt = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            Err.SetError(num_xp2, "Valore non compreso nei limiti del disegno")
        End If

        '****controlla se le superfici limite comprendono interamente il cerchio
        If gp_supcir = SuperficiCircolari.perduepunti Then
            If ControllaRaggio() Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.")
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If

        '****controlla se il punto sia troppo basso
        If gp_supcir = SuperficiCircolari.perunpunto Or gp_supcir = SuperficiCircolari.perduepunti Then
            Dim ynum As Double
            ynum = ControllaOrdinata(gp_x2punt)
            If gp_y2punt <= Ymin Or gp_y2punt > ynum Then
                Err.SetError(num_yp2, "Valore non compreso nei limiti del disegno")
            Else
                Err.SetError(num_yp2, "")
            End If
        End If
    End Sub

    Private Sub num_yp2_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_yp2.ISNumTextChanging
        Dim Xmin As Double
        Dim Xmax As Double
        Dim Ymin As Double
        Dim Ymax As Double

        ModuleStrati.CalcolaLimiti(Xmin, Ymin, Xmax, Ymax)
        '****controlla se il punto sia troppo basso
        If gp_supcir = SuperficiCircolari.perunpunto Or gp_supcir = SuperficiCircolari.perduepunti Then
            'calcola il valore della y limite
            Dim ynum As Double
            ynum = ControllaOrdinata(gp_x2punt)
            ' Same rule as for P1, using the layer ordinate at gp_x2punt. A negative-infinity ynum
            ' refuses every entry.
            If e.ValoreNuovo >= Ymin * 100 And e.ValoreNuovo <= ynum * 100 Then
                e.ConsentiModifica = True
                Err.SetError(num_yp2, "")
                gp_y2punt = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            Else
                Err.SetError(num_yp2, "Valore non compreso nei limiti del disegno")
            End If
        End If

        '****controlla se le superfici limite comprendono interamente il cerchio
        If gp_supcir = SuperficiCircolari.perduepunti Then
            If ControllaRaggio() Then
                Err.SetError(Me.num_raggio, "Valore del raggio basso.")
            Else
                Err.SetError(Me.num_raggio, "")
            End If
        End If
    End Sub

    '''<summary >Gestice la segnalazione di un problema nella scelta dei parametri </summary>
    Public Function ControllaRaggio() As Boolean
        Dim raggio As Double
        Dim R1 As Double
        Dim R2 As Double
        Dim P1 As G2dPunto
        Dim P2 As G2dPunto
        Err.SetError(Me.num_raggio, "")
        ' The points are read from the controls, not from gp_x1punt and the others, so the result
        ' follows what is displayed.
        R1 = num_xp1.NumValore
        R2 = num_xp2.NumValore
        Dim z1 As Double = num_yp1.NumValore
        Dim z2 As Double = num_yp2.NumValore
        P1 = New G2dPunto(R1, z1)
        P2 = New G2dPunto(R2, z2)
        ' A circle through both points needs a radius of at least half their distance. This is in
        ' the controls' centimetres. For P1 (0, 0) and P2 (600, 800) the half-distance is 500 cm,
        ' so a 4 m radius (400 cm) gives True.
        raggio = Math.Sqrt(G2d.DistanzaPuntoPunto2(P1, P2)) / 2
        ' True means the radius is too small, which the callers show as an error on num_raggio.
        ' gp_raggio is in metres, so it is scaled by 100 to match the control values.
        If gp_raggio * 100 < raggio Then
            Return True
        Else
            Return False
        End If
    End Function

    '***funzione che effettua il controllo sull'ordinata
    Public Function ControllaOrdinata(ByVal xp As Double) As Double
        Dim i As Integer
        Dim ii As Integer
        Dim yordin As Double
        Dim ynum As Double

        '****inizializzazione dei parametri
        ynum = Double.NegativeInfinity

        '****ciclo principale sugli strati
        For ii = 0 To gp_numstra - 1
            '****ciclo sui punti dello strato
            For i = 0 To gp_punstr(ii) - 1
                ' Each segment counts when xp lies strictly past its first end and up to and
                ' including its second, in either direction. A vertical segment, with equal x at
                ' both ends, never matches, so the division below never has a zero width.
                If ((xp > gp_xistra(i, ii)) And (xp <= gp_xistra(i + 1, ii))) Or ((xp < gp_xistra(i, ii)) And (xp >= gp_xistra(i + 1, ii))) Then
                    'determina l'ordinata dell'intercetta
                    If gp_yistra(i, ii) > gp_yistra(i + 1, ii) Then
                        ' Linear interpolation along the segment. For points (0, 10) and (10, 5)
                        ' at xp = 4: 10 - 4 * (10 - 5) / (10 - 0) = 8.
                        yordin = gp_yistra(i, ii) - ((xp - gp_xistra(i, ii)) * (gp_yistra(i, ii) - gp_yistra(i + 1, ii)) / (gp_xistra(i + 1, ii) - gp_xistra(i, ii)))
                    Else
                        yordin = gp_yistra(i + 1, ii) - ((gp_xistra(i + 1, ii) - xp) * (gp_yistra(i + 1, ii) - gp_yistra(i, ii)) / (gp_xistra(i + 1, ii) - gp_xistra(i, ii)))
                    End If
                    If yordin > ynum Then ynum = yordin
                End If
            Next i
        Next ii
        ' This is the highest layer ordinate found at xp, in metres, over all layers. If no
        ' segment spans xp, it stays negative infinity.
        Return ynum

    End Function

    '***aggiorna la tabella dei segmenti di tangenza
    Private Sub AggiornaTabellaTangenza()
        ' The grid is rebuilt only when the row or column count differs. Otherwise only the cell
        ' values below are rewritten.
        If gri_segmento.GriNumRig <> gp_segnum OrElse gri_segmento.GriNumCol <> 2 Then
            '***regola larghezza e altezza
            gri_segmento.GriTitoloRigAlt = 20
            gri_segmento.GriTitoloColLar = 40

            '***effettua il setup della tabella
            gri_segmento.GriImposta(gp_segnum, 2, False)
            gri_segmento.GriTitoloColonne(0).Larghezza = 56
            gri_segmento.GriTitoloColonne(0).ColSfondo = Color.Azure
            gri_segmento.GriTitoloColonne(0).Titolo = "X"
            gri_segmento.GriTitoloColonne(0).Descrizione = "Ascissa del punto"
            gri_segmento.GriTitoloColonne(0).TipoDato = CtrGriStringhe.TabTipoDato.Numero
            gri_segmento.GriTitoloColonne(0).TipoDatoGrandezza = UMisGrandezza.Lunghezza
            gri_segmento.GriTitoloColonne(1).Larghezza = 56
            gri_segmento.GriTitoloColonne(1).ColSfondo = Color.Azure
            gri_segmento.GriTitoloColonne(1).Titolo = "Y"
            gri_segmento.GriTitoloColonne(1).Descrizione = "Ordinata del punto"
            gri_segmento.GriTitoloColonne(1).TipoDato = CtrGriStringhe.TabTipoDato.Numero
            gri_segmento.GriTitoloColonne(1).TipoDatoGrandezza = UMisGrandezza.Lunghezza
        End If

        '***aggiorna i dati presenti in tabella
        For i As Integer = 0 To gp_segnum - 1
            gri_segmento.GriTitoloRighe(i).ColSfondo = Color.Azure
            gri_segmento.GriTitoloRighe(i).Titolo = i + 1
            gri_segmento.GriTitoloRighe(i).Descrizione = "Punto " & i + 1
            ' The table shows centimetres and the globals hold metres.
            gri_segmento.GriValoreNumero(i, 0) = gp_segmex(i) * 100
            gri_segmento.GriValoreNumero(i, 1) = gp_segmey(i) * 100
        Next i

    End Sub

    '***gestione dell'evento che va a modificare un dato all'interno della tabella
    Private Sub gri_segmento_ISGriTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrGriStringhe.ISGriTextChangingEventArgs) Handles gri_segmento.ISGriTextChanging

        '****ricava i valori minimi e massimi del disegno
        Dim Xmin As Double
        Dim Xmax As Double
        Dim Ymin As Double
        Dim Ymax As Double
        ModuleStrati.CalcolaLimiti(Xmin, Ymin, Xmax, Ymax)

        '****cerca di capire se il valore inserito sia accettabile
        Select Case e.ICol
            Case 0 'colonna delle coordinate x
                ' The limits come back in metres and are scaled to the table's centimetres. An
                ' accepted value is divided by 100 back into metres before it is stored.
                If e.ValoreNumeroNuovo >= Xmin * 100 And e.ValoreNumeroNuovo <= Xmax * 100 Then
                    'il valore inserito rispetta i limiti del disegno
                    gp_segmex(e.IRig) = e.ValoreNumeroNuovo / 100
                    e.ConsentiModifica = True
                Else
                    e.ConsentiModifica = False
                End If
            Case 1 'colonna delle coordinate y
                If e.ValoreNumeroNuovo >= Ymin * 100 And e.ValoreNumeroNuovo <= Ymax * 100 Then
                    'il valore inserito rispetta i limiti del disegno
                    gp_segmey(e.IRig) = e.ValoreNumeroNuovo / 100
                    e.ConsentiModifica = True
                Else
                    e.ConsentiModifica = False
                End If
            ' Only the two coordinate columns exist, so any other column index is refused.
            Case Else 'nel caso siamo su colonne non permesse
                e.ConsentiModifica = False
        End Select
    End Sub

    Private Sub Aggiungi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Aggiungi.Click

        '****controlla.....
        If gp_segnum = 50 Then
            MessageBox.Show("Raggiunto il numero massimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '****....se la riga sia evidenziata o meno...
        Dim rigaI, rigaF As Integer
        ' With a selection the new point goes after the first selected row, whatever the
        ' selection's extent.
        If gri_segmento.GriSelRighe(rigaI, rigaF) > 0 Then
            '......per aggiungere il punto dopo di essa.....
            ModuleStrati.AggiungiPuntoSegmento(rigaI)
        Else
            '.....o in ultima posizione
            gp_segmex(gp_segnum) = gp_segmex(gp_segnum - 1)
            gp_segmey(gp_segnum) = gp_segmey(gp_segnum - 1)
            gp_segnum = gp_segnum + 1
        End If

        '****aggiorna la tabella
        AggiornaTabellaTangenza()
        gri_segmento.Invalidate()

        '****aggiorna la stringa informativa
        Me.lb_segmento.Invalidate()
        ' The label shows the count after the add, including when a selected row was used.
        lb_segmento.Text = "Num punti del segmento: " & gp_segnum
    End Sub

    Private Sub Cancella_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancella.Click

        '****controlla.....
        If gp_segnum = 2 Then
            MessageBox.Show("Raggiunto il numero minimo di punti", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '****....se la riga sia evidenziata o meno...
        Dim rigaI, rigaF As Integer
        If gri_segmento.GriSelRighe(rigaI, rigaF) > 0 Then
            For i As Integer = rigaI To Math.Min(rigaF, rigaI + gp_segnum - 3)
                '.....toglie il punto evidenziato (il segmento tiene almeno due punti)......
                ModuleStrati.EliminaPuntoSegmento(rigaI)
            Next i
        Else
            '....o in ultima posizione
            gp_segnum = gp_segnum - 1
        End If

        '****aggiorna la tabella
        AggiornaTabellaTangenza()
        gri_segmento.Invalidate()

        '****aggiorna la stringa informativa
        Me.lb_segmento.Invalidate()
        ' The label shows the count after the removal.
        lb_segmento.Text = "Num punti del segmento: " & gp_segnum
    End Sub

    Private Sub DisegnaPunti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisegnaPunti.Click

        '****conferma
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub Conferma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Conferma.Click
        '****effettua il settaggio del tipo di raggio
        If rb_costante.Checked = True Then
            gp_tiprag = 0
        ElseIf rb_variabile.Checked = True Then
            gp_tiprag = 1
        End If

        '****su conferma
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Annulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Annulla.Click

        '****su annulla
        backup_ripristina()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SuperficieCirc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '****chiusura dalla finestra: come annulla
        If Me.DialogResult <> Windows.Forms.DialogResult.OK And Me.DialogResult <> Windows.Forms.DialogResult.Yes Then backup_ripristina()
    End Sub

End Class
