''' <summary>
''' Runs the selected slope-stability methods one after another in a progress form and logs each run
''' to c_listamsg. On load it resets gp_rotbul and gp_intcalc and sizes the form to gp_nfs. It then
''' packs a label and progress bar for each enabled method into a two-column grid of slots, in a
''' fixed order, and parks disabled ones off-screen. Load starts Timer1, whose single tick runs
''' Calcola; Calcola checks gp_intcalc before every method so that Interrompi can stop the sequence.
''' Esci is enabled only once Calcola completes, and FormClosed turns gp_intcalc into the dialog's
''' final result.
''' </summary>
Public Class Elabora

    Private Sub Elabora_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        gp_rotbul = False
        gp_intcalc = False
        Interrompi.Enabled = True
        ' Height grows one row per pair of gp_nfs values, matching the two-per-row slot grid
        ' below: 1 or 2 gives a 55 px group box, 3 or 4 gives 90, 5 or 6 gives 125 and 7 gives
        ' 160. Any other value keeps the designer sizes.
        If gp_nfs = 1 Or gp_nfs = 2 Then
            Size = New Size(592, 365)
            gb_calcoli.Size = New Size(522, 55)
        End If
        If gp_nfs = 3 Or gp_nfs = 4 Then
            Size = New Size(592, 405)
            gb_calcoli.Size = New Size(522, 90)
        End If
        If gp_nfs = 5 Or gp_nfs = 6 Then
            Size = New Size(592, 435)
            gb_calcoli.Size = New Size(522, 125)
        End If
        If gp_nfs = 7 Then
            Size = New Size(592, 470)
            gb_calcoli.Size = New Size(522, 160)
        End If
        ' Esci stays disabled until the last lines of Calcola, which are reached only when no
        ' interruption occurred.
        Esci.Enabled = False
        ' Each flag marks one occupied slot. Odd slots put labels at x 8 and even slots at x 270,
        ' on rows at y 26, 60 and 94. Each progress bar sits 120 px to the right of its label and
        ' 3 px higher.
        Dim linea1 As Boolean = False
        Dim linea2 As Boolean = False
        Dim linea3 As Boolean = False
        Dim linea4 As Boolean = False
        Dim linea5 As Boolean = False
        Dim linea6 As Boolean = False
        If gp_fellen = True Then
            ' linea1 is always False at this point, so an enabled Fellenius always takes the first
            ' slot.
            If linea1 = False Then
                lb_fellenius.Location = New Point(8, 26)
                pb_fellenius.Location = New Point(128, 23)
                linea1 = True
            End If
        Else
            ' Disabled methods are moved to (1000, 1000), outside the visible area, rather than
            ' hidden, so the later Calcola code can still set their bars without effect on screen.
            lb_fellenius.Location = New Point(1000, 1000)
            pb_fellenius.Location = New Point(1000, 1000)
        End If
        If gp_bishop = True Then
            If linea1 = False Then
                lb_bishop.Location = New Point(8, 26)
                pb_bishop.Location = New Point(128, 23)
                linea1 = True
            ElseIf linea2 = False Then
                lb_bishop.Location = New Point(270, 26)
                pb_bishop.Location = New Point(390, 23)
                linea2 = True
            End If
        Else
            lb_bishop.Location = New Point(1000, 1000)
            pb_bishop.Location = New Point(1000, 1000)
        End If
        ' The k-th method in the order can need at most slot k, which is why each later method has
        ' one more ElseIf branch than the one before it.
        If gp_janbus = True Then
            If linea1 = False Then
                lb_janbus.Location = New Point(8, 26)
                pb_janbus.Location = New Point(128, 23)
                linea1 = True
            ElseIf linea2 = False Then
                lb_janbus.Location = New Point(270, 26)
                pb_janbus.Location = New Point(390, 23)
                linea2 = True
            ElseIf linea3 = False Then
                lb_janbus.Location = New Point(8, 60)
                pb_janbus.Location = New Point(128, 57)
                linea3 = True
            End If
        Else
            lb_janbus.Location = New Point(1000, 1000)
            pb_janbus.Location = New Point(1000, 1000)
        End If
        If gp_janbuc = True Then
            If linea1 = False Then
                lb_janbuc.Location = New Point(8, 26)
                pb_janbuc.Location = New Point(128, 23)
                linea1 = True
            ElseIf linea2 = False Then
                lb_janbuc.Location = New Point(270, 26)
                pb_janbuc.Location = New Point(390, 23)
                linea2 = True
            ElseIf linea3 = False Then
                lb_janbuc.Location = New Point(8, 60)
                pb_janbuc.Location = New Point(128, 57)
                linea3 = True
            ElseIf linea4 = False Then
                lb_janbuc.Location = New Point(270, 60)
                pb_janbuc.Location = New Point(390, 57)
                linea4 = True
            End If
        Else
            lb_janbuc.Location = New Point(1000, 1000)
            pb_janbuc.Location = New Point(1000, 1000)
        End If
        If gp_morpri = True Then
            If linea1 = False Then
                lb_gle.Location = New Point(8, 26)
                pb_gle.Location = New Point(128, 23)
                linea1 = True
            ElseIf linea2 = False Then
                lb_gle.Location = New Point(270, 26)
                pb_gle.Location = New Point(390, 23)
                linea2 = True
            ElseIf linea3 = False Then
                lb_gle.Location = New Point(8, 60)
                pb_gle.Location = New Point(128, 57)
                linea3 = True
            ElseIf linea4 = False Then
                lb_gle.Location = New Point(270, 60)
                pb_gle.Location = New Point(390, 57)
                linea4 = True
            ElseIf linea5 = False Then
                lb_gle.Location = New Point(8, 94)
                pb_gle.Location = New Point(128, 91)
                linea5 = True
            End If
        Else
            lb_gle.Location = New Point(1000, 1000)
            pb_gle.Location = New Point(1000, 1000)
        End If
        If gp_spence = True Then
            If linea1 = False Then
                lb_spencer.Location = New Point(8, 26)
                pb_spencer.Location = New Point(128, 23)
                linea1 = True
            ElseIf linea2 = False Then
                lb_spencer.Location = New Point(270, 26)
                pb_spencer.Location = New Point(390, 23)
                linea2 = True
            ElseIf linea3 = False Then
                lb_spencer.Location = New Point(8, 60)
                pb_spencer.Location = New Point(128, 57)
                linea3 = True
            ElseIf linea4 = False Then
                lb_spencer.Location = New Point(270, 60)
                pb_spencer.Location = New Point(390, 57)
                linea4 = True
            ElseIf linea5 = False Then
                lb_spencer.Location = New Point(8, 94)
                pb_spencer.Location = New Point(128, 91)
                linea5 = True
            ElseIf linea6 = False Then
                lb_spencer.Location = New Point(270, 94)
                pb_spencer.Location = New Point(390, 91)
                linea6 = True
            End If
        Else
            lb_spencer.Location = New Point(1000, 1000)
            pb_spencer.Location = New Point(1000, 1000)
        End If
        If gp_sarma = True Then
            If linea1 = False Then
                lb_sarma.Location = New Point(8, 26)
                pb_sarma.Location = New Point(128, 23)
                linea1 = True
            ElseIf linea2 = False Then
                lb_sarma.Location = New Point(270, 26)
                pb_sarma.Location = New Point(390, 23)
                linea2 = True
            ElseIf linea3 = False Then
                lb_sarma.Location = New Point(8, 60)
                pb_sarma.Location = New Point(128, 57)
                linea3 = True
            ElseIf linea4 = False Then
                lb_sarma.Location = New Point(270, 60)
                pb_sarma.Location = New Point(390, 57)
                linea4 = True
            ElseIf linea5 = False Then
                lb_sarma.Location = New Point(8, 94)
                pb_sarma.Location = New Point(128, 91)
                linea5 = True
            ElseIf linea6 = False Then
                lb_sarma.Location = New Point(270, 94)
                pb_sarma.Location = New Point(390, 91)
                linea6 = True
            Else
                lb_sarma.Location = New Point(8, 128)
                pb_sarma.Location = New Point(128, 125)
                linea6 = True
            End If
        Else
            lb_sarma.Location = New Point(1000, 1000)
            pb_sarma.Location = New Point(1000, 1000)
        End If
        ' Starting the timer instead of calculating here lets Load return so the form is shown
        ' before the long work begins.
        Timer1.Start()
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping first makes the tick fire once, so the calculation is not started again.
        Timer1.Stop()
        ' The form's Invoke is handed a delegate to Calcola, so the whole calculation runs on the
        ' form's UI thread.
        Dim d_calcia As New OmniaIS.Deleg.SubVoid(AddressOf Calcola)
        Me.Invoke(d_calcia)
    End Sub
    ''' <summary>
    ''' Methods are run strictly in the same order used for the slot layout. Each block sets its
    ''' progress bar's range, logs a header, calls the method's routine with that bar and perdita,
    ''' then logs the eliminated-surface count.
    ''' </summary>
    Private Sub Calcola()
        'Calcola
        Cursor = Cursors.WaitCursor
        c_listamsg.Items.Add("*************************************** INIZIO CALCOLO ****************************************")
        ' One variable is shared by every method; each routine receives it with its bar, and its
        ' value is logged right after that routine's call.
        Dim perdita As Integer
        'Fellenius
        If gp_fellen Then
            ' Once gp_intcalc is set by Interrompi, Exit Sub skips every remaining method together
            ' with the closing log line, cursor reset and button changes at the end.
            If gp_intcalc Then Exit Sub
            pb_fellenius.Minimum = 0
            ' The bar's range is the number of centres for circular surfaces and the number of
            ' surfaces for generic ones. Any other gp_suprot value leaves Maximum unchanged from
            ' before.
            If gp_suprot = SuperficiRottura.circolare Then
                pb_fellenius.Maximum = gp_ncentri
            ElseIf gp_suprot = SuperficiRottura.generica Then
                pb_fellenius.Maximum = gp_nsuper
            End If
            ' Value is reset to 0 after Maximum is set, so each run starts from an empty bar.
            pb_fellenius.Value = 0
            c_listamsg.Items.Add("******** CALCOLO IL FATTORE DI SICUREZZA CON FELLENIUS ***************************")
            CalcolaFellenius(pb_fellenius, perdita)
            c_listamsg.Items.Add("Numero di superfici eliminate: " & perdita)
            c_listamsg.Items.Add("******** CALCOLO ESEGUITO *****************************************************************")
            c_listamsg.Items.Add("")
        End If
        'Bishop
        If gp_bishop Then
            If gp_intcalc Then Exit Sub
            pb_bishop.Minimum = 0
            If gp_suprot = SuperficiRottura.circolare Then
                pb_bishop.Maximum = gp_ncentri
            ElseIf gp_suprot = SuperficiRottura.generica Then
                pb_bishop.Maximum = gp_nsuper
            End If
            pb_bishop.Value = 0
            c_listamsg.Items.Add("******** CALCOLO IL FATTORE DI SICUREZZA CON BISHOP *******************************")
            CalcolaBishop(pb_bishop, perdita)
            c_listamsg.Items.Add("Numero di superfici eliminate: " & perdita)
            c_listamsg.Items.Add("******** CALCOLO ESEGUITO *****************************************************************")
            c_listamsg.Items.Add("")
        End If
        'Janbu Semplificato
        If gp_janbus = True Then
            If gp_intcalc Then Exit Sub
            pb_janbus.Minimum = 0
            If gp_suprot = SuperficiRottura.circolare Then
                pb_janbus.Maximum = gp_ncentri
            ElseIf gp_suprot = SuperficiRottura.generica Then
                pb_janbus.Maximum = gp_nsuper
            End If
            pb_janbus.Value = 0
            c_listamsg.Items.Add("******** CALCOLO IL FATTORE DI SICUREZZA CON JANBU SEMPLIFICATO ***************")
            CalcolaJanbuSempl(pb_janbus, perdita)
            c_listamsg.Items.Add("Numero di superfici eliminate: " & perdita)
            c_listamsg.Items.Add("******** CALCOLO ESEGUITO *****************************************************************")
            c_listamsg.Items.Add("")
        End If
        'Janbu Completo
        If gp_janbuc = True Then
            If gp_intcalc Then Exit Sub
            pb_janbuc.Minimum = 0
            If gp_suprot = SuperficiRottura.circolare Then
                pb_janbuc.Maximum = gp_ncentri
            ElseIf gp_suprot = SuperficiRottura.generica Then
                pb_janbuc.Maximum = gp_nsuper
            End If
            pb_janbuc.Value = 0
            c_listamsg.Items.Add("******** CALCOLO IL FATTORE DI SICUREZZA CON JANBU COMPLETO *******************")
            CalcolaJanbuCompl(pb_janbuc, perdita)
            c_listamsg.Items.Add("Numero di superfici eliminate: " & perdita)
            ' Warns when more than a fifth of the surfaces were eliminated; the division is
            ' floating point. For example, gp_nsuptot = 100 warns at perdita 21 but not at 20, and
            ' gp_nsuptot = 7 warns from perdita 2 because the limit is 1.4. The gp_nsuptot > 1
            ' term suppresses the warning for a single surface.
            If gp_suprot = SuperficiRottura.circolare And perdita > gp_nsuptot / 5 And gp_nsuptot > 1 Then
                c_listamsg.Items.Add("Il metodo di Janbu completo potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            ' For generic surfaces the same one-fifth test uses gp_nsuper, the same count that set
            ' the progress bar range. In the circular case the range came from gp_ncentri while
            ' the test uses gp_nsuptot.
            If gp_suprot = SuperficiRottura.generica And perdita > gp_nsuper / 5 And gp_nsuper > 1 Then
                c_listamsg.Items.Add("Il metodo di Janbu completo potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            c_listamsg.Items.Add("******** CALCOLO ESEGUITO *****************************************************************")
            c_listamsg.Items.Add("")
        End If
        'Gle/Morgestern-Price
        If gp_morpri = True Then
            If gp_intcalc Then Exit Sub
            pb_gle.Minimum = 0
            If gp_suprot = SuperficiRottura.circolare Then
                pb_gle.Maximum = gp_ncentri
            ElseIf gp_suprot = SuperficiRottura.generica Then
                pb_gle.Maximum = gp_nsuper
            End If
            pb_gle.Value = 0
            c_listamsg.Items.Add("******** CALCOLO IL FATTORE DI SICUREZZA CON GLE/Morgestern-Price ****************")
            CalcolaMorPrice(pb_gle, perdita)
            c_listamsg.Items.Add("Numero di superfici eliminate: " & perdita)
            ' Same one-fifth elimination warning as for complete Janbu; Fellenius, Bishop and
            ' simplified Janbu blocks log only the count, with no such check.
            If gp_suprot = SuperficiRottura.circolare And perdita > gp_nsuptot / 5 And gp_nsuptot > 1 Then
                c_listamsg.Items.Add("Il metodo di GLE/Morgestern-Price potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            If gp_suprot = SuperficiRottura.generica And perdita > gp_nsuper / 5 And gp_nsuper > 1 Then
                c_listamsg.Items.Add("Il metodo di GLE/Morgestern-Price potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            c_listamsg.Items.Add("******** CALCOLO ESEGUITO *****************************************************************")
            c_listamsg.Items.Add("")
        End If
        'Spencer
        If gp_spence = True Then
            If gp_intcalc Then Exit Sub
            pb_spencer.Minimum = 0
            If gp_suprot = SuperficiRottura.circolare Then
                pb_spencer.Maximum = gp_ncentri
            ElseIf gp_suprot = SuperficiRottura.generica Then
                pb_spencer.Maximum = gp_nsuper
            End If
            pb_spencer.Value = 0
            c_listamsg.Items.Add("******** CALCOLO IL FATTORE DI SICUREZZA CON SPENCER *****************************")
            CalcolaSpencer(pb_spencer, perdita)
            c_listamsg.Items.Add("Numero di superfici eliminate: " & perdita)
            If gp_suprot = SuperficiRottura.circolare And perdita > gp_nsuptot / 5 And gp_nsuptot > 1 Then
                c_listamsg.Items.Add("Il metodo di Spencer potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            If gp_suprot = SuperficiRottura.generica And perdita > gp_nsuper / 5 And gp_nsuper > 1 Then
                c_listamsg.Items.Add("Il metodo di Spencer potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            c_listamsg.Items.Add("******** CALCOLO ESEGUITO *****************************************************************")
            c_listamsg.Items.Add("")
        End If
        'Sarma
        If gp_sarma = True Then
            If gp_intcalc Then Exit Sub
            pb_sarma.Minimum = 0
            If gp_suprot = SuperficiRottura.circolare Then
                pb_sarma.Maximum = gp_ncentri
            ElseIf gp_suprot = SuperficiRottura.generica Then
                pb_sarma.Maximum = gp_nsuper
            End If
            pb_sarma.Value = 0
            c_listamsg.Items.Add("******** CALCOLO IL FATTORE DI SICUREZZA CON SARMA ********************************")
            CalcolaSarma(pb_sarma, perdita)
            ' gp_attcar, gp_attint and gp_attsis are read only after CalcolaSarma returns. Each
            ' one adds a note that loads, interventions or seismic action could not be taken into
            ' account. These notes come before the eliminated-surface count, unlike in the other
            ' blocks.
            If gp_attcar = True Then
                c_listamsg.Items.Add("Nel calcolo non è stato possibile tenere conto dei carichi.")
            End If
            If gp_attint = True Then
                c_listamsg.Items.Add("Nel calcolo non è stato possibile tenere conto degli interventi.")
            End If
            If gp_attsis = True Then
                c_listamsg.Items.Add("Nel calcolo non è stato possibile tenere conto del sisma.")
            End If
            c_listamsg.Items.Add("Numero di superfici eliminate: " & perdita)
            ' Same one-fifth elimination warning, applied to Sarma's eliminated-surface count.
            If gp_suprot = SuperficiRottura.circolare And perdita > gp_nsuptot / 5 And gp_nsuptot > 1 Then
                c_listamsg.Items.Add("Il metodo di Sarma potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            If gp_suprot = SuperficiRottura.generica And perdita > gp_nsuper / 5 And gp_nsuper > 1 Then
                c_listamsg.Items.Add("Il metodo di Sarma potrebbe avere eliminato delle superfici utili per altri metodi.")
            End If
            c_listamsg.Items.Add("******** CALCOLO ESEGUITO *****************************************************************")
            c_listamsg.Items.Add("")
        End If
        'Termine calcolo
        c_listamsg.Items.Add("************************************ CALCOLO TERMINATO ************************************")
        'Fine Calcola
        Cursor = Cursors.Default
        ' Only now can the user leave with OK; Interrompi is disabled because there is nothing
        ' left to stop.
        Esci.Enabled = True
        Interrompi.Enabled = False
    End Sub


    ''' <summary>
    ''' Closing by any route, including the window's close box, reports OK after a full run and No
    ''' after an interruption. This keeps the result tied to gp_intcalc rather than to which button
    ''' was used.
    ''' </summary>
    Private Sub Elabora_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If gp_intcalc = False Then
            DialogResult = Windows.Forms.DialogResult.OK
        Else
            DialogResult = Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        ' Setting DialogResult on a modally shown form closes it, after which FormClosed sets OK
        ' again because gp_intcalc is False.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Interrompi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Interrompi.Click
        ' The flag is global, so it is what the checks in Calcola see before starting each further
        ' method.
        gp_intcalc = True
        DialogResult = Windows.Forms.DialogResult.No
        ' FormClosed then runs and sets DialogResult to No again, since gp_intcalc is now True.
        Close()
        Exit Sub
    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            ' Done only when the global setting g_dp.ParGlo(0).ParBoolean(1) is True.
            ' OmniaIS.WGui.ScalaFontDpi is called with the form and 96, after InitializeComponent
            ' has created the controls it acts on.
            OmniaIS.WGui.ScalaFontDpi(Me, 96)
        End If

    End Sub
End Class
