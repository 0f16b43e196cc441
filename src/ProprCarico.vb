' Edits the insertion point of the load selected by gp_carsel in a dialog. On load it copies that
' load's stored start coordinates into backup arrays, shows its type, duration and direction, and
' displays the coordinates converted from metres to centimetres. The radio buttons decide which
' coordinate fields are editable. The text-changing handlers check each new value against
' CalcolaLimiti, write it back to gp_xinizi/gp_yinizi in metres and, in single-axis modes, derive
' the other coordinate. Conferma keeps the edits by setting DialogResult to Yes, and any other
' close restores the backup.
Imports OmniaIS

Public Class ProprCarico

  Private b_eventoff As Boolean
  ''' <summary>
  ''' Backup slots are indexed by gp_carsel; the upper bound is the value of gp_carsel when the form
  ''' instance is created, so that index is the last valid slot.
  ''' </summary>
  Private bk_xinizi(gp_carsel) As Double
  Private bk_yinizi(gp_carsel) As Double

  Private Sub ProprCarico_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The backup must be taken before anything writes gp_xinizi/gp_yinizi, since both cancel paths
    ' restore from it.
    backup_crea()

    b_eventoff = True

    Me.num_inclinazione.NumGrandezza = UMisGrandezza.AngoloPiano
    num_inclinazione.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

    num_xcar.NumGrandezza = UMisGrandezza.Lunghezza
    num_xcar.NumIndiceUnita = 1
    num_xcar.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

    num_ycar.NumGrandezza = UMisGrandezza.Lunghezza
    num_ycar.NumIndiceUnita = 1
    num_ycar.NumOpzioni.Arrotondamento = UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

    gb_nomecarico.Text = gp_nomcar(gp_carsel)

    If gp_tipcar(gp_carsel) = 0 Then txt_tipologia.Text = "Concentrato" Else _
    If gp_tipcar(gp_carsel) = 1 Then txt_tipologia.Text = "Distribuito"

    If gp_durcar(gp_carsel) = DurataCarico.permanente Then txt_durata.Text = "Permanente" Else _
    If gp_durcar(gp_carsel) = DurataCarico.variabile Then txt_durata.Text = "Variabile"

    ' Inclined loads show their stored angle and horizontal and vertical ones a fixed 0 or 90,
    ' while normal loads only disable the field without setting a value.
    Select Case gp_dircar(gp_carsel)
      Case DirezCarico.inclinato
        txt_direzione.Text = "Inclinato"
        num_inclinazione.Enabled = True
        num_inclinazione.NumValore = gp_inccar(gp_carsel)
      Case DirezCarico.normale
        txt_direzione.Text = "Normale"
        num_inclinazione.Enabled = False
      Case DirezCarico.orizzontale
        txt_direzione.Text = "Orizzontale"
        num_inclinazione.Enabled = True
        num_inclinazione.NumValore = 0
      Case DirezCarico.verticale
        txt_direzione.Text = "Verticale"
        num_inclinazione.Enabled = True
        num_inclinazione.NumValore = 90

    End Select

    ' Starting in locked mode keeps both coordinate fields read-only until the user picks an
    ' editing mode.
    rb_blocca.Checked = True
    rb_ascissa.Checked = False
    rb_ordinata.Checked = False
    rb_ascordin.Checked = False

    ' Coordinates are stored in metres but shown in centimetres; the validation handlers below
    ' also compare in centimetres.
    num_xcar.NumValore = UMis.ConvertiLunghezza(gp_xinizi(gp_carsel), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
    Err_Prov.SetError(num_xcar, "")
    num_xcar.NumReadOnly = True
    num_ycar.NumValore = UMis.ConvertiLunghezza(gp_yinizi(gp_carsel), UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
    Err_Prov.SetError(num_ycar, "")
    num_ycar.NumReadOnly = True

    b_eventoff = False

  End Sub

  Private Sub backup_crea()

    bk_xinizi(gp_carsel) = gp_xinizi(gp_carsel)
    bk_yinizi(gp_carsel) = gp_yinizi(gp_carsel)

  End Sub
  ''' <summary>
  ''' Only the selected load's coordinates are written back, so running this twice, as Annulla
  ''' followed by FormClosing does, leaves the same values.
  ''' </summary>
  Private Sub backup_ripristina()

    gp_xinizi(gp_carsel) = bk_xinizi(gp_carsel)
    gp_yinizi(gp_carsel) = bk_yinizi(gp_carsel)

  End Sub

  ''' <summary>
  ''' Each mode handler acts only when its button becomes checked, because CheckedChanged also fires
  ''' on the button being unchecked; ascissa and ordinata each free one axis, ascordin frees both.
  ''' </summary>
  Private Sub rb_blocca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_blocca.CheckedChanged

    If rb_blocca.Checked = True Then

      num_xcar.NumReadOnly = True
      num_ycar.NumReadOnly = True

    End If

  End Sub
  Private Sub rb_ascordin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascordin.CheckedChanged

    If rb_ascordin.Checked = True Then

      num_ycar.NumReadOnly = False
      num_xcar.NumReadOnly = False

    End If

  End Sub
  Private Sub rb_ascissa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ascissa.CheckedChanged

    If rb_ascissa.Checked = True Then

      num_xcar.NumReadOnly = False
      num_ycar.NumReadOnly = True

    End If

  End Sub
  Private Sub rb_ordinata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ordinata.CheckedChanged

    If rb_ordinata.Checked = True Then

      num_ycar.NumReadOnly = False
      num_xcar.NumReadOnly = True

    End If

  End Sub

  Private Sub num_xcar_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_xcar.ISNumTextChanging

    Err_Prov.SetError(num_xcar, "")

    Dim sx As Double
    Dim dx As Double
    Dim sy As Double
    Dim dy As Double

    CalcolaLimiti(sx, sy, dx, dy)

    ' The limits are scaled by 100 to match the centimetre entry: with sx=1 and dx=3, an entry of
    ' 250 is accepted and stored as 2.5, while 320 is refused with an error and gp_xinizi keeps
    ' its previous value.
    If e.ValoreNuovo >= sx * 100 And e.ValoreNuovo <= dx * 100 Then

      e.ConsentiModifica = True
      gp_xinizi(gp_carsel) = UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

      ' In abscissa-only mode the ordinate follows from the new x through TrovaySuperiore and is
      ' written into the locked y field.
      If rb_ascissa.Checked = True Then
        gp_yinizi(gp_carsel) = TrovaySuperiore(gp_xinizi(gp_carsel))
        num_ycar.NumValore = UMis.ConvertiLunghezza(gp_yinizi(gp_carsel), OmniaIS.UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_ycar, "")
        num_ycar.NumReadOnly = True

      End If
    Else

      Err_Prov.SetError(num_xcar, "Valore al di fuori dei limiti fissati")

    End If

  End Sub
  Private Sub num_ycar_ISNumTextChanging(ByVal sender As Object, ByVal e As OmniaIS.CtrNumero.ISNumTextChangingEventArgs) Handles num_ycar.ISNumTextChanging

    Err_Prov.SetError(num_ycar, "")

    Dim sx As Double
    Dim dx As Double
    Dim sy As Double
    Dim dy As Double

    CalcolaLimiti(sx, sy, dx, dy)

    ' Same range check against the y limits; in ordinate-only mode the x coordinate is then
    ' derived through TrovaxSuperiore.
    If e.ValoreNuovo >= sy * 100 And e.ValoreNuovo <= dy * 100 Then

      e.ConsentiModifica = True
      gp_yinizi(gp_carsel) = UMis.ConvertiLunghezza(e.ValoreNuovo, OmniaIS.UMis.UnitaLunghezza.cm, UMis.UnitaLunghezza.metro)

      If rb_ordinata.Checked = True Then
        gp_xinizi(gp_carsel) = TrovaxSuperiore(gp_yinizi(gp_carsel))
        num_xcar.NumValore = UMis.ConvertiLunghezza(gp_xinizi(gp_carsel), OmniaIS.UMis.UnitaLunghezza.metro, UMis.UnitaLunghezza.cm)
        Err_Prov.SetError(num_xcar, "")
        num_xcar.NumReadOnly = True

      End If
    Else

      Err_Prov.SetError(num_ycar, "Valore al di fuori dei limiti fissati")

    End If

  End Sub

  Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click


    ' Yes is the only result that makes FormClosing keep the edited coordinates.
    Me.DialogResult = Windows.Forms.DialogResult.Yes
    Me.Close()

  End Sub

  Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click

    backup_ripristina()

    Me.Close()

  End Sub

  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    If g_dp.ParGlo(0).ParBoolean(1) = True Then WGui.ScalaFontDpi(Me, 96)

  End Sub

  Private Sub ProprCarico_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Every close other than through Conferma reaches this with a result other than Yes, so the
    ' edits are discarded.
    If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes Then
      backup_ripristina()
    End If
  End Sub

End Class
