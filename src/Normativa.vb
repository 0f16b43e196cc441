''' <summary>
''' A modal window for choosing which of three design codes, dm88, ec7 or ntc08, the program uses,
''' stored in the global gp_norma. A radio button or a click on a text box writes the choice to
''' gp_norma at once and highlights that box in light blue. Conferma opens the detail dialog for the
''' current choice beside this window and closes this window only if that dialog returns OK. Annulla
''' restores the value saved when the window was built. While b_eventoff is True, every handler does
''' nothing.
''' </summary>
Public Class Normativa
    '
    Private b_eventoff As Boolean = True
    ' 
    Dim bk_norma As Norma
    '
    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        backup_crea()
        InitializeComponent()
        ' When this global option flag is set, fonts are rescaled, with 96 as the reference DPI.
        If g_dp.ParGlo(0).ParBoolean(1) = True Then OmniaIS.WGui.ScalaFontDpi(Me, 96)


        ' Checking a radio button here raises its CheckedChanged handler, but b_eventoff is still
        ' True, so the highlight colours are set directly. A value matching none of the cases
        ' leaves nothing checked.
        Select Case gp_norma
            Case Norma.dm88
                rb_decrmin.Checked = True
                tb_ec.BackColor = Color.White
                tb_dm.BackColor = Color.LightBlue
                tb_ntc.BackColor = Color.White
            Case Norma.ec7
                rb_eurocod.Checked = True
                tb_ec.BackColor = Color.LightBlue
                tb_dm.BackColor = Color.White
                tb_ntc.BackColor = Color.White
            Case Norma.ntc08
                rb_ntc2008.Checked = True
                tb_ntc.BackColor = Color.LightBlue
                tb_ec.BackColor = Color.White
                tb_dm.BackColor = Color.White
        End Select

        ' Rimuove l'evidenziazione iniziale del testo nelle caselle
        tb_ec.Select(0, 0)
        tb_dm.Select(0, 0)

        ' Handlers are enabled only after the initial state is in place, so building the form
        ' never writes to gp_norma.
        b_eventoff = False
    End Sub
    '
    '
    Private Sub backup_crea()
        ' Runs before InitializeComponent, so the snapshot is the value gp_norma had when the
        ' window opened.
        bk_norma = gp_norma
    End Sub
    '
    '
    Private Sub backup_ripristina()
        ' Undoes every change the handlers have made to gp_norma since the constructor.
        gp_norma = bk_norma
    End Sub

    '
    Private Sub rb_eurocod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_eurocod.CheckedChanged
        If b_eventoff Then Exit Sub
        ' The radio button being unchecked also raises CheckedChanged; this test ignores that
        ' event.
        If rb_eurocod.Checked = True Then
            gp_norma = Norma.ec7
            tb_ec.BackColor = Color.LightBlue
            tb_dm.BackColor = Color.White
            tb_ntc.BackColor = Color.White
        End If
    End Sub
    '
    Private Sub rb_decrmin_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_decrmin.CheckedChanged
        If b_eventoff Then Exit Sub
        If rb_decrmin.Checked = True Then
            gp_norma = Norma.dm88
            tb_ec.BackColor = Color.White
            tb_dm.BackColor = Color.LightBlue
            tb_ntc.BackColor = Color.White
        End If
    End Sub
    '
    Private Sub rb_ntc2008_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_ntc2008.CheckedChanged
        If b_eventoff Then Exit Sub
        If rb_ntc2008.Checked = True Then
            gp_norma = Norma.ntc08
            tb_ec.BackColor = Color.White
            tb_dm.BackColor = Color.White
            tb_ntc.BackColor = Color.LightBlue
        End If
    End Sub
    '
    Private Sub tb_ec_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tb_ec.MouseClick
        If b_eventoff Then Exit Sub
        tb_ec.BackColor = Color.LightBlue
        tb_dm.BackColor = Color.White
        tb_ntc.BackColor = Color.White
        ' Setting Checked raises rb_eurocod_CheckedChanged, which repeats the same colour and
        ' gp_norma assignments.
        rb_eurocod.Checked = True
        gp_norma = Norma.ec7
    End Sub
    '
    Private Sub tb_dm_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tb_dm.MouseClick
        If b_eventoff Then Exit Sub
        tb_dm.BackColor = Color.LightBlue
        tb_ec.BackColor = Color.White
        tb_ntc.BackColor = Color.White
        rb_decrmin.Checked = True
        gp_norma = Norma.dm88
    End Sub
    '
    Private Sub tb_ntc_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles tb_ntc.MouseClick
        If b_eventoff Then Exit Sub
        tb_ntc.BackColor = Color.LightBlue
        tb_dm.BackColor = Color.White
        tb_ec.BackColor = Color.White
        rb_ntc2008.Checked = True
        gp_norma = Norma.ntc08
    End Sub
    '
    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        Dim p As System.Drawing.Point

        ' Dispatches on gp_norma, which already holds the user's latest choice because the
        ' handlers update it immediately.
        Select Case gp_norma
            Case Norma.dm88
                Dim It As New NormeItaliane
                It.StartPosition = FormStartPosition.Manual
                p = Me.Location
                ' Places the dialog 10 pixels right of this window at the same height, e.g.
                ' Location.X 100 and Width 400 give X = 510.
                p.X = p.X + 10 + Me.Width
                It.Location = p
                '
                It.ShowDialog(Me)
                '
                If It.DialogResult = Windows.Forms.DialogResult.OK Then
                    ' OK closes this window as well and keeps the new gp_norma. Any other result
                    ' leaves it open for another choice.
                    Close()
                End If
                ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
                ' disposed here.
                It.Dispose()
            Case Norma.ec7
                Dim Europa As New NormeEuropee
                Europa.StartPosition = FormStartPosition.Manual
                p = Me.Location
                p.X = p.X + 10 + Me.Width
                Europa.Location = p
                '
                Europa.ShowDialog(Me)
                '
                If Europa.DialogResult = Windows.Forms.DialogResult.OK Then
                    Close()
                End If
                Europa.Dispose()
            Case Norma.ntc08
                Dim Europa As New NormeNTC2008
                Europa.StartPosition = FormStartPosition.Manual
                p = Me.Location
                p.X = p.X + 10 + Me.Width
                Europa.Location = p
                '
                Europa.ShowDialog(Me)
                '
                If Europa.DialogResult = Windows.Forms.DialogResult.OK Then
                    Close()
                End If
                Europa.Dispose()
        End Select

    End Sub
    '
    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        backup_ripristina()
        Me.Close()
    End Sub
    '
End Class
