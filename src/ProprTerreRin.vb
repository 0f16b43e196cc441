' Dialog that shows the properties of the selected reinforced-earth entry and lets the user edit
' its X/Y position, which is held in the global arrays gp_xter/gp_yter at index gp_terind. On load
' it copies the current coordinates to a backup, sets up the numeric controls and fills them from
' the globals, converting metres to centimetres. The radio buttons choose which coordinates can be
' edited. The text-changing handlers check each new value against the bounds from CalcolaLimiti
' and write accepted values straight back to the globals in metres. Conferma keeps the edits; any
' other way of closing restores the backup.
Imports OmniaIS

Public Class ProprTerreRin
    Dim b_eventoff As Boolean
    ''' <summary>
    ''' Backup coordinates sized by gp_terind at construction; only the slot at gp_terind is written
    ''' and read.
    ''' </summary>
    Private bk_xter(gp_terind) As Double
    Private bk_yter(gp_terind) As Double

    Private Sub ProprTerreRin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The backup must be taken before any handler can change gp_xter/gp_yter, so it comes
        ' first.
        Call backup_crea()

        b_eventoff = True
        num_interasse.NumGrandezza = UMisGrandezza.Lunghezza
        ' Spacing and length use the project's length unit, while the coordinates below are fixed
        ' to centimetres.
        num_interasse.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_interasse.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_lunghezza.NumGrandezza = UMisGrandezza.Lunghezza
        num_lunghezza.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_lunghezza.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xter.NumGrandezza = UMisGrandezza.Lunghezza
        num_xter.NumIndiceUnita = gp_unamis_cm
        num_xter.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_yter.NumGrandezza = UMisGrandezza.Lunghezza
        num_yter.NumIndiceUnita = gp_unamis_cm
        num_yter.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        gb_nometerra.Text = gp_ternom(gp_punter(gp_terind))
        ' Any other reinforcement type leaves txt_rinforzo unchanged.
        Select Case gp_tertip(gp_punter(gp_terind))
            Case TerraRinforzata.geogriglie
                txt_rinforzo.Text = "Geogriglie"
            Case TerraRinforzata.geosintetici
                txt_rinforzo.Text = "Geositetici"
        End Select

        txt_numrinf.Text = gp_ternel(gp_punter(gp_terind)).ToString
        num_interasse.NumValore = gp_terint(gp_punter(gp_terind))
        num_lunghezza.NumValore = gp_terlun(gp_punter(gp_terind))

        ' The form opens in locked mode, matching the read-only coordinate boxes set just below.
        rb_blocca.Checked = True
        rb_ascissa.Checked = False

        ' The globals are in metres and the boxes in cm, so 2.5 m is shown as 250.
        num_xter.NumValore = UMis.ConvertiLunghezza(gp_xter(gp_terind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_xter, "")
        num_xter.NumReadOnly = True
        num_yter.NumValore = UMis.ConvertiLunghezza(gp_yter(gp_terind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_yter, "")
        num_yter.NumReadOnly = True

        b_eventoff = False
    End Sub
    Private Sub backup_crea()
        bk_xter(gp_terind) = gp_xter(gp_terind)
        bk_yter(gp_terind) = gp_yter(gp_terind)
    End Sub
    Private Sub backup_ripristina()
        gp_xter(gp_terind) = bk_xter(gp_terind)
        gp_yter(gp_terind) = bk_yter(gp_terind)
    End Sub
    ''' <summary>
    ''' Each radio handler acts only when its button becomes checked, so the unchecking event of the
    ''' previous button changes nothing.
    ''' </summary>
    Private Sub rb_blocca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_blocca.CheckedChanged
        If rb_blocca.Checked = True Then
            num_xter.NumReadOnly = True
            num_yter.NumReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Abscissa mode: x is editable and y is derived from it in num_xter_ISNumTextChanging.
    ''' </summary>
    Private Sub rb_ascissa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascissa.CheckedChanged
        If rb_ascissa.Checked = True Then
            num_xter.NumReadOnly = False
            num_yter.NumReadOnly = True
        End If
    End Sub
    Private Sub rb_ascordin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascordin.CheckedChanged
        If rb_ascordin.Checked = True Then
            num_yter.NumReadOnly = False
            num_xter.NumReadOnly = False
        End If

    End Sub
    ''' <summary>
    ''' Runs before a typed value is accepted; ConsentiModifica is set True only for in-range
    ''' values, and out-of-range ones get an error marker.
    ''' </summary>
    Private Sub num_xter_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xter.ISNumTextChanging
        Dim Inizio, Fine, limite_Superiore, limite_Inferiore As Double
        Err_Prov.SetError(num_xter, "")

        CalcolaLimiti(limite_Inferiore, limite_Superiore, Inizio, Fine)

        ' Limits are in metres, so they are scaled to cm. limite_Inferiore is the minimum x and Inizio
        ' the maximum: with 2 and 5 m, 300 cm passes and 150 cm is refused.
        If e.ValoreNuovo >= limite_Inferiore * 100 And e.ValoreNuovo <= Inizio * 100 Then
            e.ConsentiModifica = True
            ' The accepted value is stored in the global at once, so the globals change while the
            ' dialog is open; this is why closing without confirming restores the backup.
            gp_xter(gp_terind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            If rb_ascissa.Checked = True Then
                ' In abscissa mode y follows x through TrovaySuperiore, and the y box is
                ' refreshed, cleared of errors and kept read-only.
                gp_yter(gp_terind) = TrovaySuperiore(gp_xter(gp_terind))
                num_yter.NumValore = UMis.ConvertiLunghezza(gp_yter(gp_terind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_Prov.SetError(num_yter, "")
                num_yter.NumReadOnly = True
            End If
        Else
            Err_Prov.SetError(num_xter, "Valore al di fuori dei limiti fissati")
        End If

    End Sub
    Private Sub num_yter_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_yter.ISNumTextChanging
        Dim Inizio, Fine, limite_Superiore, limite_Inferiore As Double
        Err_Prov.SetError(num_yter, "")
        CalcolaLimiti(limite_Inferiore, limite_Superiore, Inizio, Fine)

        ' Same rule as the abscissa, between limite_Superiore (minimum y) and Fine (maximum y).
        If e.ValoreNuovo >= limite_Superiore * 100 And e.ValoreNuovo <= Fine * 100 Then
            e.ConsentiModifica = True
            ' Only y is stored here; x is not recomputed.
            gp_yter(gp_terind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
        Else
            Err_Prov.SetError(num_yter, "Valore al di fuori dei limiti fissati")
        End If
    End Sub
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        ' DialogResult Yes tells ProprTerreRin_FormClosing to keep the edited coordinates.
        DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' FormClosing restores again because DialogResult is not Yes; copying the same backup
        ' twice gives the same values.
        Call backup_ripristina()
        Me.Close()
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Font scaling is applied only when this global boolean option is set.
        If g_dp.ParGlo(0).ParBoolean(1) Then WGui.ScalaFontDpi(Me, 96)
    End Sub

    Private Sub ProprTerreRin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close other than Conferma, such as Annulla or the title-bar button, rolls the
        ' coordinates back.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub
End Class
