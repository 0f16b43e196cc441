' Dialog for the pile group selected by gp_palind. It shows the length, diameter and spacing of
' the group that gp_punpal points to, and lets the user edit the X and Y coordinates of that
' entry. Radio buttons choose which coordinates can be edited; in single-axis modes the other
' coordinate is derived. Typed coordinates are written to gp_xpal and gp_ypal as they are typed. A
' copy taken at load is written back unless the form closes with DialogResult.Yes.
Imports OmniaIS
Public Class ProprPalificata

    Private b_eventoff As Boolean

    ''' <summary>
    ''' Backup copies of the coordinates. Only the element at gp_palind is written and read, so the
    ''' restore goes back to the same slot the load copied from.
    ''' </summary>
    Private bk_xpal(gp_palind) As Double
    Private bk_ypal(gp_palind) As Double

    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If g_dp.ParGlo(0).ParBoolean(1) Then
            ' Font scaling runs only when the first global parameter set has ParBoolean(1) on, and
            ' it passes 96 as the reference DPI.
            WGui.ScalaFontDpi(Me, 96)
        End If

    End Sub

    Private Sub ProprPalificata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The snapshot must come before any editing, because the coordinate handlers overwrite
        ' gp_xpal and gp_ypal as the user types, and cancelling relies on this copy.
        backup_crea()
        b_eventoff = True

        num_lunghezza.NumGrandezza = UMisGrandezza.Lunghezza
        num_lunghezza.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_lunghezza.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_diametro.NumGrandezza = UMisGrandezza.Lunghezza
        num_diametro.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.LunghezzaDiametro)
        num_diametro.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_interasse.NumGrandezza = UMisGrandezza.Lunghezza
        num_interasse.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(UMisConvenzioni.Tipologia.Lunghezza)
        num_interasse.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        ' coordinate della singola palificata selezionata
        num_xpal.NumGrandezza = UMisGrandezza.Lunghezza
        num_xpal.NumIndiceUnita = 1
        num_xpal.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_ypal.NumGrandezza = UMisGrandezza.Lunghezza
        num_ypal.NumIndiceUnita = 1
        num_ypal.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        ' lunghezza - diametro - interasse della palificata selezionata impostati come prima palificata
        gb_nomepalo.Text = gp_palnom(gp_punpal(gp_palind))
        ' Length, diameter and spacing are read through gp_punpal(gp_palind), not gp_palind
        ' directly. This form only displays them and never writes them back.
        num_lunghezza.NumValore = UMis.ConvertiLunghezza(gp_pallun(gp_punpal(gp_palind)), CType(1, UMis.UnitaLunghezza), CType(0, UMis.UnitaLunghezza))
        num_diametro.NumValore = UMis.ConvertiLunghezza(gp_paldia(gp_punpal(gp_palind)), CType(1, UMis.UnitaLunghezza), CType(0, UMis.UnitaLunghezza))
        num_interasse.NumValore = UMis.ConvertiLunghezza(gp_palint(gp_punpal(gp_palind)), CType(1, UMis.UnitaLunghezza), CType(0, UMis.UnitaLunghezza))

        ' gestione Radio Button
        rb_blocca.Checked = True
        rb_ascissa.Checked = False
        rb_ordinata.Checked = False
        rb_ascordin.Checked = False

        ' Coordinates are stored in metres and shown in centimetres. The typing handlers convert
        ' back, which is why they multiply the limits by 100.
        num_xpal.NumValore = UMis.ConvertiLunghezza(gp_xpal(gp_palind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_prov.SetError(num_xpal, "")
        num_xpal.NumReadOnly = True
        num_ypal.NumValore = UMis.ConvertiLunghezza(gp_ypal(gp_palind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_prov.SetError(num_ypal, "")
        num_ypal.NumReadOnly = True

        b_eventoff = False
    End Sub

    Private Sub backup_crea()
        bk_xpal(gp_palind) = gp_xpal(gp_palind)
        bk_ypal(gp_palind) = gp_ypal(gp_palind)
    End Sub

    Private Sub backup_ripristina()
        gp_xpal(gp_palind) = bk_xpal(gp_palind)
        gp_ypal(gp_palind) = bk_ypal(gp_palind)
    End Sub

    ''' <summary>
    ''' Lock mode makes both coordinates read-only.
    ''' </summary>
    Private Sub rb_blocca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_blocca.CheckedChanged
        If rb_blocca.Checked Then
            num_xpal.NumReadOnly = True
            num_ypal.NumReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Both coordinates become editable on their own, and neither is derived from the other.
    ''' </summary>
    Private Sub rb_ascordin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascordin.CheckedChanged
        If rb_ascordin.Checked Then
            num_ypal.NumReadOnly = False
            num_xpal.NumReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Abscissa mode lets only X be edited; the X handler then computes Y with TrovaySuperiore.
    ''' </summary>
    Private Sub rb_ascissa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascissa.CheckedChanged
        If rb_ascissa.Checked Then
            num_xpal.NumReadOnly = False
            num_ypal.NumReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Ordinate mode mirrors abscissa mode: only Y is editable, and the Y handler derives X with
    ''' TrovaxSuperiore.
    ''' </summary>
    Private Sub rb_ordinata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ordinata.CheckedChanged
        If rb_ordinata.Checked Then
            num_ypal.NumReadOnly = False
            num_xpal.NumReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Each typed X is checked against CalcolaLimiti. If it is in range, the edit is allowed and
    ''' the value is stored at once in metres, so typing 250 stores 2.5. If it is out of range,
    ''' ConsentiModifica is not set to True, gp_xpal keeps its old value and an error is shown.
    ''' </summary>
    Private Sub num_xpal_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xpal.ISNumTextChanging
        Err_prov.SetError(num_xpal, "")
        Dim sngXmin As Double, sngYmin As Double, sngXmax As Double, sngYmax As Double
        CalcolaLimiti(sngXmin, sngYmin, sngXmax, sngYmax)
        ' Limits from CalcolaLimiti are multiplied by 100 before comparison with the typed value,
        ' so Xmin 2 and Xmax 30 accept 200 to 3000.
        If e.ValoreNuovo >= sngXmin * 100 And e.ValoreNuovo <= sngXmax * 100 Then
            e.ConsentiModifica = True
            gp_xpal(gp_palind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            ' In abscissa mode, Y follows X. It is recomputed, shown in centimetres, its error is
            ' cleared and the field stays read-only.
            If rb_ascissa.Checked Then      'imposto ymax
                gp_ypal(gp_palind) = TrovaySuperiore(gp_xpal(gp_palind))
                num_ypal.NumValore = UMis.ConvertiLunghezza(gp_ypal(gp_palind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_prov.SetError(num_ypal, "")
                num_ypal.NumReadOnly = True
            End If
        Else
            Err_prov.SetError(num_xpal, "Valore al di fuori dei limiti fissati")
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the X handler: a Y within the limits scaled by 100 is stored in metres, otherwise an
    ''' error is shown and gp_ypal is unchanged.
    ''' </summary>
    Private Sub num_ypal_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_ypal.ISNumTextChanging
        Err_prov.SetError(num_ypal, "")
        Dim sngXmin As Double, sngYmin As Double, sngXmax As Double, sngYmax As Double
        CalcolaLimiti(sngXmin, sngYmin, sngXmax, sngYmax)
        If e.ValoreNuovo >= sngYmin * 100 And e.ValoreNuovo <= sngYmax * 100 Then
            e.ConsentiModifica = True

            gp_ypal(gp_palind) = UMis.ConvertiLunghezza(e.ValoreNuovo, UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)
            ' In ordinate mode, X is recomputed from the new Y and shown in a read-only field.
            If rb_ordinata.Checked Then     'imposto xmax
                gp_xpal(gp_palind) = TrovaxSuperiore(gp_ypal(gp_palind))
                num_xpal.NumValore = UMis.ConvertiLunghezza(gp_xpal(gp_palind), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
                Err_prov.SetError(num_xpal, "")
                num_xpal.NumReadOnly = True
            End If
        Else
            Err_prov.SetError(num_ypal, "Valore al di fuori dei limiti fissati")
        End If

    End Sub

    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        ' DialogResult.Yes is the only result that keeps the edits, because FormClosing restores
        ' the backup for every other result.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' FormClosing restores the backup again, because the result is not Yes; the second restore
        ' writes the same values.
        backup_ripristina()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any close other than Conferma, including the window's close button, puts back the
    ''' coordinates saved at load.
    ''' </summary>
    Private Sub ProprPalificata_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
            backup_ripristina()
        End If
    End Sub
End Class
