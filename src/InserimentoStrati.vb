' Dialog for choosing how strati are entered: drawing, typing coordinates or importing a DXF file.
' Each radio button writes its mode into the shared Module1.gp_profil as soon as it is checked.
' The form snapshots that value on load and writes it back on cancel. It reports the choice to its
' caller through DialogResult: OK after coordinates or a DXF import succeed, Retry for drawing,
' Abort for deleting all, and No when the demo limit is hit.
Imports Ut = OmniaISBase.Utility
Imports Csi = OmniaIS

Public Class InserimentoStrati
    ''' <summary>
    ''' Value of gp_profil saved on load; Annulla writes it back so that radio clicks, which change
    ''' the global at once, are undone.
    ''' </summary>
    Dim bk_profil As Module1.InserimStrati

    Public Sub New()
        ' Nota: questa chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' aggiunta di qualsiasi altra inizializzazione.
        ' Controllo fattore scala Win10 
        If g_dp.ParGlo(0).ParBoolean(1) = True Then
            Csi.WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    Private Sub InserimentoStrati_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RB_Disegna.Enabled = True
        RB_InsCoord.Enabled = True
        RB_ImpDxf.Enabled = True
        ' impcoord has no button of its own, so it is shown as inscoord; a value outside the three
        ' cases leaves every button unchecked.
        If gp_profil = Module1.InserimStrati.impcoord Then
            gp_profil = Module1.InserimStrati.inscoord
        End If
        Select Case gp_profil
            Case Module1.InserimStrati.disegno
                RB_Disegna.Checked = True
            Case Module1.InserimStrati.inscoord
                RB_InsCoord.Checked = True
            Case Module1.InserimStrati.impdiseg
                RB_ImpDxf.Checked = True
        End Select
        ' Taken after the mapping above, so cancelling restores inscoord rather than impcoord.
        backup_crea()
    End Sub

    Private Sub backup_crea()
        bk_profil = Module1.gp_profil
    End Sub

    Private Sub backup_ripristina()
        Module1.gp_profil = bk_profil
    End Sub

    ''' <summary>
    ''' The check guards against the CheckedChanged event that the previously selected button also
    ''' raises when it is cleared.
    ''' </summary>
    Private Sub RB_InsCoord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_InsCoord.CheckedChanged
        If RB_InsCoord.Checked Then
            Module1.gp_profil = Module1.InserimStrati.inscoord
        End If
    End Sub

    Private Sub RB_Disegna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Disegna.CheckedChanged
        If RB_Disegna.Checked Then
            Module1.gp_profil = Module1.InserimStrati.disegno
        End If
    End Sub

    Private Sub RB_ImpDxf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_ImpDxf.CheckedChanged
        If RB_ImpDxf.Checked Then
            Module1.gp_profil = Module1.InserimStrati.impdiseg
        End If
    End Sub


    Private Sub Suggerimento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Suggerimento.Click
        Dim f_Sugg As New Sugg_insStrati
        f_Sugg.StartPosition = FormStartPosition.Manual
        Dim cent As Drawing.Point
        cent = Me.Location
        ' Places the hint dialog 10 pixels below the bottom edge of this form.
        cent.Y += 10 + Me.Height
        f_Sugg.Location = cent
        f_Sugg.ShowDialog(Me)
    End Sub


    Private Sub Conferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conferma.Click
        If Module1.gp_profil = Module1.InserimStrati.inscoord Then
            ' In demo mode, entry stops once gp_numstra reaches 2; the No result ends the dialog
            ' with nothing added.
            If g_dp.DemoAttiva And gp_numstra >= 2 Then 'debug demo
                MessageBox.Show("Modalità DEMO" & ControlChars.CrLf & "raggiunto il massimo numero di strati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Me.DialogResult = Windows.Forms.DialogResult.No
                Return
            End If

            Dim frmCoordinate As New CoordinateStrato
            frmCoordinate.StartPosition = FormStartPosition.Manual
            Dim cent As Drawing.Point
            cent = Me.Location
            ' Opens the coordinates form 10 pixels to the right of this form; if that form is not
            ' confirmed with OK, this dialog stays open for another choice.
            cent.X += 10 + Me.Width
            frmCoordinate.Location = cent
            frmCoordinate.ShowDialog(Me)
            If frmCoordinate.DialogResult = DialogResult.OK Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        ElseIf Module1.gp_profil = Module1.InserimStrati.disegno Then
            Me.DialogResult = Windows.Forms.DialogResult.Retry
            Me.Close()
        ElseIf Module1.gp_profil = Module1.InserimStrati.impdiseg Then
            Dim dxfLettoreGeometria As New OmniaIS.DXFLettoreGeometria
            ' If the DXF file is not opened (cancelled, or not readable: ProgApriDXF says so), the dialog stays open.
            If Not Module1.g_dp.ProgApriDXF(OpenFileDialog1, dxfLettoreGeometria, False) Then Return
            ' The origin checkbox is passed through to the import; on failure a message is shown
            ' and the dialog remains open.
            If ImportaStratiDaDxf(dxfLettoreGeometria, CB_ImpDxfOrigine.Checked, True) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                MessageBox.Show("Importazione non riuscita!", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    Private Sub EliminaTutti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaTutti.Click
        Dim resp As System.Windows.Forms.DialogResult
        resp = MessageBox.Show("Eliminando gli strati dovrà essere ripetuto" & ControlChars.CrLf & " il disegno del pendio. Continuare?", g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If resp = DialogResult.Yes Then
            ' Abort is the result that signals the delete-all request to the caller; answering No
            ' leaves the dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        ElseIf resp = DialogResult.No Then
            Return
        End If
    End Sub

    Private Sub Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annulla.Click
        ' Close without setting DialogResult returns Cancel to a caller that used ShowDialog.
        backup_ripristina()
        Me.Close()
    End Sub

End Class
