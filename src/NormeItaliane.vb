''' <summary>
''' Dialog that edits a set of global coefficients and seismic options in place, writing each
''' accepted change straight to the gp_ globals as the user types or clicks. On load it copies those
''' globals into the bk_ fields, then fills the controls from them while b_eventoff mutes the
''' text-change handlers. The radio handlers keep enabled and checked states consistent: the
''' direction buttons depend on the seismic choice, and the alto/basso pair applies only when
''' vertical is chosen. Confirming keeps the live edits, and any other close copies the saved values
''' back.
''' </summary>
Public Class NormeItaliane
   ''' <summary>
   ''' When True, the four coefficient TextChanged handlers return at once; it is True only while
   ''' Load fills the boxes, and no other handler checks it.
   ''' </summary>
   Private b_eventoff As Boolean
   ''' <summary>
   ''' Copy of the globals made by backup_crea and written back by backup_ripristina; each bk_ field
   ''' mirrors the gp_ field with the same suffix.
   ''' </summary>
   Private bk_s As GradoSism
   Private bk_sisisma As Boolean
   Private bk_coestg, bk_coetir, bk_coetri, bk_coepal As Double
   Private bk_sisma_vert, bk_sisma_bass As Boolean

   Private Sub NormeItaliane_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      ' The copy must be taken before any control is set, because the radio and combo handlers are
      ' not muted and write to the globals as soon as their controls change.
      backup_crea()
      b_eventoff = True
      ' N2 gives two decimals in the current culture, so 1.5 shows as "1.50", and the handlers'
      ' Double.Parse reads the same culture back.
      txt_coefstagl.Text = String.Format("{0:N2}", gp_coestg)
      Err_prov.SetError(txt_coefstagl, "")
      txt_coeftirante.Text = String.Format("{0:N2}", gp_coetir)
      Err_prov.SetError(txt_coeftirante, "")
      txt_coefterrinf.Text = String.Format("{0:N2}", gp_coetri)
      Err_prov.SetError(txt_coefterrinf, "")
      txt_coefpallat.Text = String.Format("{0:N2}", gp_coepal)
      Err_prov.SetError(txt_coefpallat, "")

      With cb_s
         .BeginUpdate()
         .Items.Add("6")
         .Items.Add("9")
         .Items.Add("12")
         ' gp_s is used directly as the index into the three items, so it must be 0 to 2; setting
         ' it raises SelectedIndexChanged, which writes the same value back to gp_s.
         .SelectedIndex = gp_s
         .EndUpdate()
      End With
      If gp_sisisma = True Then
         rb_sisma.Checked = True
         rb_nosisma.Checked = False
         cb_s.Enabled = True
         lb_s.Enabled = True
         rb_orizzontale.Enabled = True
         rb_verticale.Enabled = True
         ' The alto/basso pair is enabled only for vertical, and its checked state mirrors
         ' gp_sisma_bass.
         If gp_sisma_vert = False Then
            rb_orizzontale.Checked = True
            rb_verticale.Checked = False
            rb_alto.Enabled = False
            rb_basso.Enabled = False
         ElseIf gp_sisma_vert = True Then
            rb_orizzontale.Checked = False
            rb_verticale.Checked = True
            rb_alto.Enabled = True
            rb_basso.Enabled = True
            If gp_sisma_bass = True Then
               rb_basso.Checked = True
               rb_alto.Checked = False
            ElseIf gp_sisma_bass = False Then
               rb_basso.Checked = False
               rb_alto.Checked = True
            End If
         End If
      Else
         rb_sisma.Checked = False
         rb_nosisma.Checked = True
         cb_s.Enabled = False
         lb_s.Enabled = False
         rb_orizzontale.Enabled = False
         rb_verticale.Enabled = False
         rb_alto.Enabled = False
         rb_basso.Enabled = False
      End If

      ' From here on every edit in the four boxes is validated and stored in the globals.
      b_eventoff = False
   End Sub
   Private Sub backup_crea()
      bk_coestg = gp_coestg
      bk_coetir = gp_coetir
      bk_coetri = gp_coetri
      bk_coepal = gp_coepal
      bk_s = gp_s
      bk_sisisma = gp_sisisma
      bk_sisma_vert = gp_sisma_vert
      bk_sisma_bass = gp_sisma_bass
   End Sub
   Private Sub backup_ripristina()
      gp_coestg = bk_coestg
      gp_coetir = bk_coetir
      gp_coetri = bk_coetri
      gp_coepal = bk_coepal
      gp_s = bk_s
      gp_sisisma = bk_sisisma
      gp_sisma_vert = bk_sisma_vert
      gp_sisma_bass = bk_sisma_bass
   End Sub
   Private Sub txt_coeftirante_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_coeftirante.TextChanged
      ' The error mark is cleared first so it reflects only the current text. A parse failure, for
      ' example an empty box or letters, shows the exception message. A value below 1, such as
      ' 0.8, is marked "Valore non corretto". In both cases gp_coetir is not changed and keeps the
      ' last accepted value.
      If b_eventoff Then Exit Sub
      Dim ris As Double
      Err_prov.SetError(txt_coeftirante, "")
      Try
         ris = Double.Parse(txt_coeftirante.Text)
      Catch ex As Exception
         Err_prov.SetError(txt_coeftirante, "Testo non adatto perchè:" & ex.Message)
         Exit Sub
      End Try
      If ris < 1 Then
         Err_prov.SetError(txt_coeftirante, "Valore non corretto")
      Else
         gp_coetir = ris
      End If
   End Sub
   Private Sub txt_coefterrinf_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_coefterrinf.TextChanged
      ' Same validation as the tie-rod handler, storing into gp_coetri.
      If b_eventoff Then Exit Sub
      Dim ris As Double
      Err_prov.SetError(txt_coefterrinf, "")
      Try
         ris = Double.Parse(txt_coefterrinf.Text)
      Catch ex As Exception
         Err_prov.SetError(txt_coefterrinf, "Testo non adatto perchè:" & ex.Message)
         Exit Sub
      End Try
      If ris < 1 Then
         Err_prov.SetError(txt_coefterrinf, "Valore non corretto")
      Else
         gp_coetri = ris
      End If
   End Sub
   Private Sub txt_coefpallat_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_coefpallat.TextChanged
      ' Same validation as the tie-rod handler, storing into gp_coepal.
      If b_eventoff Then Exit Sub
      Dim ris As Double
      Err_prov.SetError(txt_coefpallat, "")
      Try
         ris = Double.Parse(txt_coefpallat.Text)
      Catch ex As Exception
         Err_prov.SetError(txt_coefpallat, "Testo non adatto perchè:" & ex.Message)
         Exit Sub
      End Try
      If ris < 1 Then
         Err_prov.SetError(txt_coefpallat, "Valore non corretto")
      Else
         gp_coepal = ris
      End If
   End Sub

   Private Sub txt_coefstagl_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_coefstagl.TextChanged
      ' Same validation as the tie-rod handler, storing into gp_coestg.
      If b_eventoff Then Exit Sub
      Dim ris As Double
      Err_prov.SetError(txt_coefstagl, "")
      Try
         ris = Double.Parse(txt_coefstagl.Text)
      Catch ex As Exception
         Err_prov.SetError(txt_coefstagl, "Testo non adatto perchè:" & ex.Message)
         Exit Sub
      End Try
      If ris < 1 Then
         Err_prov.SetError(txt_coefstagl, "Valore non corretto")
      Else
         gp_coestg = ris
      End If
   End Sub

   Private Sub rb_sisma_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_sisma.CheckedChanged
      ' Runs on every change of rb_sisma's checked state. It rebuilds the direction and alto/basso
      ' controls from the current globals instead of resetting them, so an earlier choice
      ' reappears when seismic is selected again.
      gp_sisisma = True
      cb_s.Enabled = True
      lb_s.Enabled = True
      rb_orizzontale.Enabled = True
      rb_verticale.Enabled = True
      If gp_sisma_vert = False Then
         rb_orizzontale.Checked = True
         rb_verticale.Checked = False
         rb_alto.Enabled = False
         rb_basso.Enabled = False
      ElseIf gp_sisma_vert = True Then
         rb_orizzontale.Checked = False
         rb_verticale.Checked = True
         rb_alto.Enabled = True
         rb_basso.Enabled = True
         If gp_sisma_bass = True Then
            rb_basso.Checked = True
            rb_alto.Checked = False
         ElseIf gp_sisma_bass = False Then
            rb_basso.Checked = False
            rb_alto.Checked = True
         End If
      End If
   End Sub

   Private Sub rb_nosisma_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_nosisma.CheckedChanged
      ' Disables every dependent control but leaves gp_s, gp_sisma_vert and gp_sisma_bass
      ' unchanged, so they return when seismic is re-enabled.
      gp_sisisma = False
      cb_s.Enabled = False
      lb_s.Enabled = False
      rb_orizzontale.Enabled = False
      rb_verticale.Enabled = False
      rb_alto.Enabled = False
      rb_basso.Enabled = False
   End Sub

   Private Sub cb_s_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_s.SelectedIndexChanged
      ' Stores the raw index, 0 to 2, of the chosen item.
      gp_s = cb_s.SelectedIndex
   End Sub

   Private Sub rb_orizzontale_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_orizzontale.CheckedChanged
      ' The two direction buttons are kept exclusive by hand. Only the button becoming checked
      ' acts, so the uncheck it causes in the other one does nothing.
      If rb_orizzontale.Checked = True Then
         gp_sisma_vert = False
         rb_verticale.Checked = False
         rb_alto.Enabled = False
         rb_basso.Enabled = False
      End If
   End Sub

   Private Sub rb_verticale_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_verticale.CheckedChanged
      If rb_verticale.Checked = True Then
         rb_orizzontale.Checked = False
         gp_sisma_vert = True
         rb_alto.Enabled = True
         rb_basso.Enabled = True
         If gp_sisma_bass = True Then
            rb_basso.Checked = True
            rb_alto.Checked = False
         ElseIf gp_sisma_bass = False Then
            rb_basso.Checked = False
            rb_alto.Checked = True
         End If
      End If
   End Sub

   Private Sub rb_alto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_alto.CheckedChanged
      ' Alto maps to gp_sisma_bass False and basso to True; each side unchecks the other only when
      ' it becomes checked.
      If rb_alto.Checked = True Then
         rb_basso.Checked = False
         gp_sisma_bass = False
      End If
   End Sub

   Private Sub rb_basso_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_basso.CheckedChanged
      If rb_basso.Checked = True Then
         gp_sisma_bass = True
         rb_alto.Checked = False
      End If
   End Sub
   Private Sub Conferma_Click(sender As System.Object, e As System.EventArgs) Handles Conferma.Click
      ' Setting OK before Close makes FormClosing skip the restore, so the live edits persist.
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
   End Sub
   Private Sub Annulla_Click(sender As System.Object, e As System.EventArgs) Handles Annulla.Click
      backup_ripristina()
      Me.Close()
   End Sub
   Private Sub NormeItaliane_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      ' Any close other than Conferma, including the window's close box, writes back the values
      ' copied in Load.
      If Me.DialogResult <> Windows.Forms.DialogResult.OK Then backup_ripristina()
   End Sub
   Public Sub New()
      InitializeComponent()
      ' InitializeComponent must run before the optional font scaling so the controls already
      ' exist.
      If g_dp.ParGlo(0).ParBoolean(1) Then OmniaIS.WGui.ScalaFontDpi(Me, 96)

   End Sub
End Class
