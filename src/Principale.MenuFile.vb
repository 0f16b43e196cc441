' Handles the main window's pull-down menu and toolbar clicks for a layered soil model: new, open
' and save, background colour, general data and design standard, strata, water table, soil
' properties, loads, interventions and excavations or backfills. Most editing handlers run the
' same sequence: refuse when gp_numstra shows no strata, take a snapshot with BackUpCrea, ask
' before discarding results when gp_calces says a safety factor was computed, show a dialog, then
' branch on its DialogResult. OK usually means redraw with CadDisegnaTutto, and Retry means start
' an interactive canvas function through FunzAvvia. All state is shared through the gp_ globals
' and g_dp rather than passed as arguments. Each toolbar button forwards to its menu handler, so
' the two entry points cannot drift apart.
Imports MideVan
Imports MideVan.Deleg
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ' MENU' TENDINA
    '------------------------------------------------------------------
    Private Sub CancellaGradonaturaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancellaGradonaturaToolStripMenuItem.Click

        ' The snapshot is taken before the deletion, so it holds the model as it was before the
        ' item at gp_graind is removed.
        BackUpCrea()
        CancellaGradonatura(gp_graind)

        ' Deletion changes only the data, so a full redraw is needed to remove the item from the
        ' drawing.
        CadDisegnaTutto()

    End Sub
    Private Sub ProprietàPalificataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProprietàPalificataToolStripMenuItem.Click

        Dim pos As G2dPunto
        Dim dlg As New ProprPalificata

        ' MousePosition is in screen coordinates, and a form with a Manual start position reads
        ' Location in screen coordinates too, so the dialog opens where the user clicked.
        pos = New G2dPunto(MousePosition.X, MousePosition.Y)

        dlg.StartPosition = FormStartPosition.Manual
        dlg.Location = New Point(pos.x, pos.y)
        dlg.ShowDialog(Me)

        ' This dialog reports changes with Yes, not OK; any other result leaves the drawing as it
        ' is.
        If dlg.DialogResult = Windows.Forms.DialogResult.Yes Then
            CadDisegnaTutto()
        End If
    End Sub
    Private Sub CancellaPalificataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancellaPalificataToolStripMenuItem.Click

        ' Same snapshot-then-delete order as the other delete handlers, here for the item at
        ' gp_palind.
        BackUpCrea()
        CancellaPalificata(gp_palind)

        CadDisegnaTutto()

    End Sub
    Private Sub ProprietàRinterroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProprietàRinterroToolStripMenuItem.Click
        Dim pos As G2dPunto
        Dim dlg As New ProprRinterro

        pos = New G2dPunto(MousePosition.X, MousePosition.Y)

        dlg.StartPosition = FormStartPosition.Manual
        dlg.Location = New Point(pos.x, pos.y)
        dlg.ShowDialog(Me)

        If dlg.DialogResult = Windows.Forms.DialogResult.Yes Then
            ' The redraw happens before the check, so the backfill is already shown in its new
            ' position when the message appears.
            CadDisegnaTutto()

            ' ControllaRinterro decides whether the backfill at gp_rinind can be used. A False
            ' result does not undo the edit. It only warns that the calculation will skip this
            ' backfill.
            If Not ModuloCalcoli.ControllaRinterro(gp_rinind) Then
                ' Chr(13) & Chr(10) is a CR LF pair and splits the message onto two lines.
                MessageBox.Show("Posizione del rinterro " & gp_rinnom(gp_rinind) & " non valida." & Chr(13) & Chr(10) & _
                                "Non verrà considerato in fase di calcolo.", _
                                g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Posizione del rinterro " & gp_rinnom(gp_rinind) & " valida." & Chr(13) & Chr(10) & _
                                "Verrà considerato in fase di calcolo.", _
                                g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    Private Sub CancellaRinterroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancellaRinterroToolStripMenuItem.Click
        ' Snapshot first, so the backfill at gp_rinind can be recovered from the backup after
        ' deletion.
        BackUpCrea()
        CancellaRinterro(gp_rinind)

        CadDisegnaTutto()
    End Sub
    Private Sub ProprietàFaldaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProprietàFaldaToolStripMenuItem.Click

        Dim Falda As New NortaDex.Falda

        ' Shown with no owner and with no backup taken first. Only an OK result is acted on here,
        ' while InserimentoFalda also handles Retry.
        Falda.ShowDialog()

        If Falda.DialogResult = Windows.Forms.DialogResult.OK Then
            CadDisegnaTutto()
        End If

    End Sub
    Private Sub NuovoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuovoToolStripMenuItem.Click

        Dim result As DialogResult

        ' Yes saves, No discards, and Cancel leaves everything untouched.
        result = System.Windows.Forms.MessageBox.Show("Salvare le mofiche a " & g_dp.NomeFile & "?", g_dp.TitoloProg, _
                                                      MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, _
                                                      MessageBoxDefaultButton.Button1)

        ' MsgBoxResult and DialogResult use the same numeric values for Cancel, Yes and No, so
        ' comparing across the two enums works as intended.
        If result = MsgBoxResult.Cancel Then Exit Sub

        If result = Windows.Forms.DialogResult.Yes Then

            ' A name equal to NomeNuovoFile means the data was never saved under a real name, so
            ' Save As is needed to get a path.
            If g_dp.NomeFile = g_dp.NomeNuovoFile Then

                SalvaConNomeToolStripMenuItem_Click(sender, e)
                ' If the name is still unchanged after Save As, the user cancelled the save
                ' dialog. Stopping here keeps the unsaved model instead of overwriting it with new
                ' data.
                If g_dp.NomeFile = g_dp.NomeNuovoFile Then Exit Sub

            Else

                FileSalva(g_dp.NomeFile)
                ' The flag is cleared only on this branch. After Save As, any change to it is left
                ' to g_dp.
                g_dp.DatiModificati = False

            End If

        End If

        ' The model is replaced first and the backups are discarded afterwards, so no snapshot
        ' from the previous project is left behind.
        GeneraDatiEsempio()
        backUpEliminaTutti()

        CadDisegnaTutto()

        ' The status text is reset directly and gp_norma is not read, unlike the Select blocks in
        ' ApriToolStripMenuItem_Click and NormativaToolStripMenuItem_Click.
        cb_metodi.Visible = False
        sb_pan1.Text = "Nessuna normativa selezionata"

        Me.Text = g_dp.IntestazioneProgramma()

    End Sub
    Private Sub Nuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nuovo.Click
        ' The toolbar button passes its own sender through. The menu handler never reads sender,
        ' so the result is the same as a menu click.
        NuovoToolStripMenuItem_Click(sender, e)
    End Sub
    Private Sub ApriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriToolStripMenuItem.Click
        'Apre file giaccio
        'Dati modificati vero per inizializzare minicad
        g_dp.DatiModificati = True

        ' FileApri and FileSalva are wrapped as SubStr delegates so g_dp can call back into this
        ' form to read or write the file. Everything below runs only when the call returns True.
        Dim ris As Boolean = g_dp.ProgApriFile(Me.OpenFileDialog1, SaveFileDialog1, _
                                               New SubStr(AddressOf FileApri), New SubStr(AddressOf FileSalva), _
                                               True, True)

        If ris Then

            Me.Text = g_dp.IntestazioneProgramma()
            ' Snapshots from before the open would belong to another model, so they are discarded
            ' once the new file is loaded.
            backUpEliminaTutti()

            ' Drawing is suspended while the scale is recomputed, so the canvas does not repaint
            ' at intermediate scales. The single full redraw follows.
            m_minicad.CadSospendiDisegno = True
            CadImpostaScala()
            m_minicad.CadSospendiDisegno = False

            CadDisegnaTutto(True)

            ' A freshly opened model counts as having no computed results, so later edits will not
            ' ask for confirmation before clearing them.
            gp_calces = False

            cb_metodi.Visible = False
            ' The same captions appear in NormativaToolStripMenuItem_Click. Keep both Select
            ' blocks in step when a standard is added.
            Select Case gp_norma
                Case Norma.dm88
                    sb_pan1.Text = "Normativa selezionata: D.M. 1988 + D.M. 1996"
                Case Norma.ec7
                    sb_pan1.Text = "Normativa selezionata: Eurocodice 7 + Ordinanza 3274"
                Case Norma.ntc08
                    sb_pan1.Text = "Normativa selezionata: Nuove Norme Tecniche 2008"
                Case Else
                    sb_pan1.Text = "Nessuna normativa selezionata"
            End Select


        End If

    End Sub
    Private Sub Apri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apri.Click
        ApriToolStripMenuItem_Click(sender, e)
    End Sub
    Private Sub SalvaConNomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaConNomeToolStripMenuItem.Click

        ' The title bar is refreshed only when the save succeeded, because only then may the file
        ' name have changed.
        Dim r As Boolean = g_dp.ProgSalvaFileConNome(SaveFileDialog1, New SubStr(AddressOf FileSalva), True)

        If r Then
            Me.Text = g_dp.IntestazioneProgramma()
        End If

    End Sub
    Private Sub SalvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaToolStripMenuItem.Click

        ' The return value is ignored and the title is not refreshed, so any change to the file
        ' name here shows in the title only after another action refreshes it.
        g_dp.ProgSalvaFile(SaveFileDialog1, New SubStr(AddressOf FileSalva), True)

    End Sub
    Private Sub Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Salva.Click

        ' Same call as SalvaToolStripMenuItem_Click. Change both together.
        g_dp.ProgSalvaFile(SaveFileDialog1, New SubStr(AddressOf FileSalva), True)

    End Sub
    Private Sub ColoreSfondoToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColoreSfondoToolStripMenuItem.Click

        ' The colour is applied only when the user confirms. Cancel keeps the current BackColor.
        If (dlg_colore.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Me.BackColor = dlg_colore.Color
        End If

    End Sub
    Private Sub ChiudiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChiudiToolStripMenuItem.Click

        Me.Close()

    End Sub

    ' BOTTONI SOTTO MENU'
    '------------------------------------------------------------------
    Private Sub GeneraliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeneraliToolStripMenuItem.Click

        ' Modal, with its result ignored, so nothing is redrawn afterwards.
        Dim dati As New DatiGenerali

        dati.ShowDialog(Me)

    End Sub
    Private Sub DatiGenerali_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatiGenerali.Click

        Call GeneraliToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub NormativaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormativaToolStripMenuItem.Click

        'Inserimento nell'applicazione delle diverse normative
        Dim dlg As New Normativa

        dlg.StartPosition = FormStartPosition.Manual
        ' Placed at a fixed screen position, not at the cursor as the property dialogs are.
        dlg.Location = New Point(100, 100)
        dlg.ShowDialog(Me)

        ' The status text is rebuilt from gp_norma whatever the dialog result, so cancelling
        ' simply shows the unchanged standard again.
        Select Case gp_norma
            Case Norma.dm88
                sb_pan1.Text = "Normativa selezionata: D.M. 1988 + D.M. 1996"
            Case Norma.ec7
                sb_pan1.Text = "Normativa selezionata: Eurocodice 7 + Ordinanza 3274"
            Case Norma.ntc08
                sb_pan1.Text = "Normativa selezionata: Nuove Norme Tecniche 2008"
            Case Else
                sb_pan1.Text = "Nessuna normativa selezionata"
        End Select


    End Sub
    Private Sub Normativa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Normativa.Click

        Call NormativaToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub InserimentoStratiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserimentoStratiToolStripMenuItem.Click

        Dim strati As InserimentoStrati
        Dim result As DialogResult

        ' The snapshot is taken before the confirmation, so one is created even when the user
        ' answers No.
        BackUpCrea()

        If gp_calces Then
            result = MessageBox.Show("Modificando gli strati dovrà essere ripetuto il calcolo" & Chr(13) & Chr(10) & _
                                     "del fattore di sicurezza. Continuare?", _
                                     g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            ' Yes clears gp_calces and the results, then redraws so old results disappear.
            ' Dismissing the box returns No, since YesNo has no Cancel.
            If result = MsgBoxResult.Yes Then
                gp_calces = False
                CancellaRisultati(True)
                CadDisegnaTutto()
            ElseIf result = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        strati = New InserimentoStrati

        strati.StartPosition = FormStartPosition.Manual
        strati.Location = New Point(100, 100)

        strati.ShowDialog(Me)

        ' The dialog result selects the input mode. OK means the strata were entered in the
        ' dialog, Retry means draw them on the canvas, and Abort means restore the slope.
        If strati.DialogResult = Windows.Forms.DialogResult.OK Then

            ' Both coordinate modes need only a rescale and redraw, because the coordinates are
            ' already in the data.
            If (gp_profil = InserimStrati.impcoord Or _
                gp_profil = InserimStrati.inscoord) Then

                m_minicad.CadSospendiDisegno = True
                CadImpostaScala()
                m_minicad.CadSospendiDisegno = False

                CadDisegnaTutto()

            ElseIf gp_profil = InserimStrati.impdiseg Then
                'Impostata attivazione tasto demo
                If g_dp.DemoAttiva Then
                    ' In the demo build, this clears the first entry of gp_caratt, the same flag
                    ' that EliminaCarichiToolStripMenuItem_Click checks to decide whether any load
                    ' exists.
                    gp_caratt(0) = False
                End If

                m_minicad.CadSospendiDisegno = True
                CadImpostaScala()
                m_minicad.CadSospendiDisegno = False

                CadDisegnaTutto()

            End If

        ElseIf strati.DialogResult = Windows.Forms.DialogResult.Retry Then
            If g_dp.DemoAttiva Then
                ' Counts are checked before drawing starts. With gp_numstra = 2 the drawing is
                ' refused, while with gp_numstra = 1 the user may draw a second stratum, giving
                ' the demo limit of two.
                If gp_numstra > 1 Then
                    MessageBox.Show("In versione demo non è possibile inserire" & Chr(13) & Chr(10) & _
                                    "più di due strati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If


            ' Starts an interactive drawing function on the canvas. The stratum is created later
            ' by canvas input, not in this handler.
            FunzAvvia(NumeroFunzione.DisegnaStratoPolilinea)
        ElseIf strati.DialogResult = Windows.Forms.DialogResult.Abort Then

            ' Abort restores the slope through RipristinaPendio, and the redraw shows the restored
            ' geometry.
            RipristinaPendio()

            CadDisegnaTutto()

        End If

    End Sub
    Private Sub InserimentoStrati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserimentoStrati.Click

        Call InserimentoStratiToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub InserimentoFaldaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserimentoFaldaToolStripMenuItem.Click
        'Verificare di avere inserito gli strati

        If gp_numstra <= 0 Then
            ' The water table is defined relative to the strata, so the handler stops before
            ' taking a backup when none exist.
            MessageBox.Show("Non sono stati inseriti strati! Scegliere la modalità" & _
                            Chr(13) & Chr(10) & "di inserimento tramite Inserimento strati", _
                            g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If


        BackUpCrea()

        Dim frmFalda As New NortaDex.Falda

        frmFalda.ShowDialog()

        If frmFalda.DialogResult = Windows.Forms.DialogResult.OK Then
            CadDisegnaTutto()
        ElseIf frmFalda.DialogResult = Windows.Forms.DialogResult.Retry Then
            ' Retry hands over to interactive drawing of the water table as a polyline on the
            ' canvas.
            FunzAvvia(NumeroFunzione.DisegnaFaldaPolilinea)
        End If

    End Sub
    Private Sub Falda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Falda.Click

        Call InserimentoFaldaToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub CoordinateStratiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoordinateStratiToolStripMenuItem.Click

        If gp_numstra <= 0 Then
            MessageBox.Show("Non sono stati inseriti strati! Scegliere la modalità" & _
                               Chr(13) & Chr(10) & "di inserimento tramite Inserimento strati", _
                                   g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim result As DialogResult
        Dim strati As CoordinateStrati

        ' The checks run before the snapshot, so no backup is taken when the command is refused
        ' for missing strata.
        BackUpCrea()

        If gp_calces Then
            result = MessageBox.Show("Modificando gli strati dovrà essere ripetuto il calcolo" & Chr(13) & Chr(10) & _
                                     "del fattore di sicurezza. Continuare?", _
                                     g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If result = MsgBoxResult.Yes Then
                gp_calces = False
                CancellaRisultati(True)
            ElseIf result = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        strati = New CoordinateStrati

        strati.ShowDialog(Me)

        ' Redraws whatever the dialog result, because the dialog may have edited coordinates
        ' before being closed.
        CadDisegnaTutto()


    End Sub
    Private Sub CoordinateStrati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoordinateStrati.Click

        Call CoordinateStratiToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub CoordinateFaldaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoordinateFaldaToolStripMenuItem.Click

        If gp_numstra <= 0 Then
            MessageBox.Show("Non sono stati inseriti strati! Scegliere la modalità" & _
                           Chr(13) & Chr(10) & "di inserimento tramite Inserimento strati", _
                               g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim result As DialogResult
        Dim coord As CoordinateFalda

        BackUpCrea()

        If gp_calces Then

            result = MessageBox.Show("Modificando la falda dovrà essere ripetuto il calcolo" & Chr(13) & Chr(10) & _
                                     "del fattore di sicurezza. Continuare?", _
                                     g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If result = MsgBoxResult.Yes Then
                gp_calces = False
                ' Same discard-results pattern as the strata handlers. Unlike InserimentoStrati,
                ' no redraw happens here. The redraw after the dialog covers it.
                CancellaRisultati(True)
            ElseIf result = MsgBoxResult.No Then
                Exit Sub
            End If

        End If

        coord = New CoordinateFalda

        coord.ShowDialog(Me)

        CadDisegnaTutto()

    End Sub
    Private Sub CoordinateFalda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoordinateFalda.Click

        Call CoordinateFaldaToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub ProprietàTerreniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProprietàTerreniToolStripMenuItem.Click

        Dim terreni As New ProprietàTerr

        terreni.ShowDialog(Me)

        ' Only OK triggers a redraw. Other results assume the properties were left unchanged.
        If terreni.DialogResult = Windows.Forms.DialogResult.OK Then
            CadDisegnaTutto()
        End If


    End Sub
    Private Sub ProprietàTerreni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProprietàTerreni.Click

        Call ProprietàTerreniToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub AssegnaProprietàToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssegnaProprietàToolStripMenuItem.Click

        If gp_numstra <= 0 Then
            MessageBox.Show("Impossibile attivare questa funzione" & Chr(13) & Chr(10) & _
                            "poichè non sono stati inseriti strati!", _
                            g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub

        End If


        ' The form is shown modeless and owned by the main window, so it stays on top of it and
        ' minimizes with it while the user works on the canvas.
        Dim assegna As New AssegnaTerreno

        Me.AddOwnedForm(assegna)

        assegna.Show()

    End Sub
    Private Sub AssegnaProprietà_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssegnaProprietà.Click

        Call AssegnaProprietàToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub CarichiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CarichiToolStripMenuItem.Click

        Dim frmCarichi As Carichi
        If gp_numstra <= 0 Then
            MessageBox.Show("Impossibile inserire carichi perchè" & Chr(13) & Chr(10) & _
                            "non è stata definita la stratigrafia.", _
                            g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The demo check comes after the strata check, so a demo user without strata sees the
        ' strata message first.
        If g_dp.DemoAttiva Then
            MessageBox.Show("Inserimento dei carichi non possibile" & Chr(13) & Chr(10) & _
                            "in questa versione DEMO.", g_dp.TitoloProg, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        frmCarichi = New Carichi

        ' The dialog receives a reference to this form before it opens, because it is shown
        ' without an owner argument.
        frmCarichi.m_prc = Me
        frmCarichi.ShowDialog()

        If frmCarichi.DialogResult = Windows.Forms.DialogResult.Retry Then
            ' Interactive drawing starts only when gp_inserx holds 1 for the selected load
            ' gp_carsel. For any other value, Retry does nothing.
            If gp_inserx(gp_carsel) = 1 Then
                FunzAvvia(NumeroFunzione.DisegnaCarico)
            End If
        ElseIf frmCarichi.DialogResult = Windows.Forms.DialogResult.OK Then
            CadDisegnaTutto()
        End If


    End Sub
    Private Sub Carichi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Carichi.Click

        Call CarichiToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub EliminaCarichiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaCarichiToolStripMenuItem.Click
        ' A count of 1 with the first gp_caratt entry off means no load. For example, gp_numcar =
        ' 1 with gp_caratt(0) = False shows the message, while gp_caratt(0) = True lets deletion
        ' proceed. And evaluates both sides, so gp_caratt must hold index 0.
        If gp_numcar = 1 And Not gp_caratt(0) Then
            MessageBox.Show("Non sono stati definiti carichi.", _
                            g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If gp_calces Then
            Dim rdb As DialogResult = MessageBox.Show("Eliminando un carico dovrà essere ripetuto il calcolo" & Chr(13) & Chr(10) & _
                                                      "del fattore di sicurezza. Continuare?", _
                                     g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If rdb = Windows.Forms.DialogResult.Yes Then
                ' Results are cleared and redrawn before the canvas function starts, so the user
                ' picks the load to delete on a drawing with no stale results. gp_calces is not
                ' changed on this path.
                CancellaRisultati(True)
                CadDisegnaTutto()
                FunzAvvia(NumeroFunzione.CancellaCarico)
            ElseIf rdb = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            ' With no computed results there is nothing to invalidate, so the deletion function
            ' starts at once.
            FunzAvvia(NumeroFunzione.CancellaCarico)
        End If

    End Sub
    Private Sub EliminaCarichi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaCarichi.Click

        Call EliminaCarichiToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub InterventiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InterventiToolStripMenuItem.Click

        If gp_numstra <= 0 Then
            MessageBox.Show("Impossibile inserire interventi perchè" & Chr(13) & Chr(10) & _
                            "non è stata definita la stratigrafia.", _
                            g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' of_int is declared WithEvents, as its Handles clause shows, so storing the new form here
        ' is what connects it to of_int_FormClosed.
        of_int = New Interventi
        Me.AddOwnedForm(of_int)
        of_int.Show()
    End Sub
    Private Sub Interventi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Interventi.Click

        Call InterventiToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub of_int_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles of_int.FormClosed

        ' Ownership is released and the field cleared so the closed form is no longer referenced
        ' or wired to this handler.
        Me.RemoveOwnedForm(of_int)
        of_int = Nothing

        ' Redraws only if some intervention exists. For example, gp_npal = 1 with the other counts
        ' at 0 redraws, while all five at 0 skip the redraw.
        If (gp_nmur > 0 Or gp_ntir > 0 Or gp_nter > 0 Or gp_ngra > 0 Or gp_npal > 0) Then
            CadDisegnaTutto()
        End If

    End Sub
    Private Sub EliminaInterventiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaInterventiToolStripMenuItem.Click
        ' The same five counters as in of_int_FormClosed. All must be zero to report that nothing
        ' can be deleted.
        If gp_ntir = 0 And gp_nmur = 0 And gp_ngra = 0 And gp_nter = 0 And gp_npal = 0 Then
            MessageBox.Show("Non sono stati inseriti interventi.", _
                        g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If gp_calces Then
            Dim rdb As DialogResult = MessageBox.Show("Eliminando un intervento dovrà essere ripetuto il calcolo" & Chr(13) & Chr(10) & _
                                                      "del fattore di sicurezza. Continuare?", _
                                     g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If rdb = Windows.Forms.DialogResult.Yes Then
                CancellaRisultati(True)
                CadDisegnaTutto()
                ' Results are cleared and redrawn first, then the canvas function lets the user
                ' choose which intervention to delete.
                FunzAvvia(NumeroFunzione.CancellaIntervento)
            ElseIf rdb = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            FunzAvvia(NumeroFunzione.CancellaIntervento)
        End If


    End Sub
    Private Sub EliminaInterventi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaInterventi.Click

        Call EliminaInterventiToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub ScaviRinterriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScaviRinterriToolStripMenuItem.Click

        If gp_numstra <= 0 Then
            MessageBox.Show("Impossibile inserire scavi/rinterri perchè" & Chr(13) & Chr(10) & _
                            "non è stata definita la stratigrafia.", _
                            g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Same owned, modeless pattern as Interventi. Storing the form in the WithEvents field
        ' of_rin links its closing to of_rin_FormClosed.
        of_rin = New ScaviRinterri
        Me.AddOwnedForm(of_rin)
        of_rin.Show()

    End Sub
    Private Sub ScaviRinterri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScaviRinterri.Click

        Call ScaviRinterriToolStripMenuItem_Click(sender, e)

    End Sub
    Private Sub of_rin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles of_rin.FormClosed

        Me.RemoveOwnedForm(of_rin)
        of_rin = Nothing

        ' Redraws only when at least one backfill exists. With gp_nrin = 0 the drawing is left as
        ' it is.
        If gp_nrin > 0 Then
            CadDisegnaTutto()
        End If

    End Sub
    Private Sub EliminaScaviRinterriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaScaviRinterriToolStripMenuItem.Click

        ' Deletion runs as a canvas function, so with no backfill the handler stops before
        ' starting it.
        If gp_nrin = 0 Then
            MessageBox.Show("Non sono stati inseriti rinterri.", _
                            g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If gp_calces Then
            Dim rdb As DialogResult = MessageBox.Show("Eliminando un rinterro dovrà essere ripetuto il calcolo" & Chr(13) & Chr(10) & _
                                                      "del fattore di sicurezza. Continuare?", _
                                     g_dp.TitoloProg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If rdb = Windows.Forms.DialogResult.Yes Then
                CancellaRisultati(True)
                CadDisegnaTutto()
                ' Same order as the other delete handlers: discard results, redraw, then start the
                ' interactive deletion.
                FunzAvvia(NumeroFunzione.CancellaRinterro)
            ElseIf rdb = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            FunzAvvia(NumeroFunzione.CancellaRinterro)
        End If

    End Sub
    Private Sub EliminaScaRin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaScaRin.Click

        Call EliminaScaviRinterriToolStripMenuItem_Click(sender, e)

    End Sub

End Class
