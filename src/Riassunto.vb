' Shows a summary dialog with the minimum and maximum safety factors of a slope stability analysis
' for the chosen slice method. On load it copies that method's global results (factor, surface
' index and, for circular surfaces, centre index) into locals. It then lays out the form for the
' active failure-surface type. The circular layout adds the centre and radius to each surface; the
' generic layout shows only the surface number. All values come from globals that must be filled
' in before the form is shown.
Imports Galvodor.Geotecnica
Imports Galvodor.Norme
Imports OmniaIS
Public Class Riassunto

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        '----- Adatta dimensione testo a display DPI 
        Dim dp As Galvodor.Norme.DatiPersistenti = g_dp
        With dp
            ' Font scaling to the display DPI runs only when this persisted global option is true;
            ' 96 is the base value passed to ScalaFontDpi.
            If .ParGlo(0).ParBoolean(1) Then
                ScalaFontDpi(CType(Me, System.Windows.Forms.Form), 96)
            End If
        End With
        '-----
    End Sub

    Private Sub Riassunto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These stay at the Integer default of 0 whenever the method below does not assign them.
        ' Fellenius, both Janbu variants and Sarma set them only for circular surfaces.
        Dim cenmin, cenmax As Integer

        Dim fsmax, fsmin As Double
        Dim supcmin, supcmax As Integer

        ' If gp_metodo matches none of these branches, every local stays 0 and the labels show a
        ' factor of 0.000 and surface 1.
        If gp_metodo = MetodiStrisce.fellenius Then
            lb_metodo.Text = "FELLENIUS"
            fsmin = gp_fsfell_min
            fsmax = gp_fsfell_max
            supcmin = gp_supfel_min
            If gp_suprot = SuperficiRottura.circolare Then
                cenmin = gp_cenfel_min
                cenmax = gp_cenfel_max
            End If
            supcmax = gp_supfel_max
        ElseIf gp_metodo = MetodiStrisce.bishop Then
            lb_metodo.Text = "BISHOP SEMPLIFICATO"
            fsmin = gp_fsbish_min
            fsmax = gp_fsbish_max
            supcmin = gp_supbis_min
            cenmin = gp_cenbis_min
            supcmax = gp_supbis_max
            cenmax = gp_cenbis_max
        ElseIf gp_metodo = MetodiStrisce.janbusem Then
            lb_metodo.Text = "JANBU SEMPLIFICATO"
            fsmin = gp_fsjanb_s_min
            fsmax = gp_fsjanb_s_max
            supcmin = gp_supjan_s_min
            If gp_suprot = SuperficiRottura.circolare Then
                cenmin = gp_cenjan_s_min
                cenmax = gp_cenjan_s_max
            End If
            supcmax = gp_supjan_s_max
        ElseIf gp_metodo = MetodiStrisce.janbucom Then
            lb_metodo.Text = "JANBU COMPLETO"
            fsmin = gp_fsjanb_c_min
            fsmax = gp_fsjanb_c_max
            supcmin = gp_supjan_c_min
            If gp_suprot = SuperficiRottura.circolare Then
                cenmin = gp_cenjan_c_min
                cenmax = gp_cenjan_c_max
            End If
            supcmax = gp_supjan_c_max
        ElseIf gp_metodo = MetodiStrisce.morgprice Then
            lb_metodo.Text = "MORGESTERN e PRICE"
            fsmin = gp_fsmopr_min
            fsmax = gp_fsmopr_max
            supcmin = gp_supmpr_min
            cenmin = gp_cenmpr_min
            supcmax = gp_supmpr_max
            cenmax = gp_cenmpr_max
        ElseIf gp_metodo = MetodiStrisce.spencer Then
            lb_metodo.Text = "SPENCER"
            fsmin = gp_fsspen_min
            fsmax = gp_fsspen_max
            supcmin = gp_supspe_min
            cenmin = gp_censpe_min
            supcmax = gp_supspe_max
            cenmax = gp_censpe_max
        ElseIf gp_metodo = MetodiStrisce.sarma Then
            lb_metodo.Text = "SARMA"
            fsmin = gp_fssarm_min
            fsmax = gp_fssarm_max
            supcmin = gp_supsar_min
            If gp_suprot = SuperficiRottura.circolare Then
                cenmin = gp_censar_min
                cenmax = gp_censar_max
            End If
            supcmax = gp_supsar_max
        End If

        ' Only the circular and generic surface types are handled. Any other value leaves the
        ' designer layout and texts as they were, and only lb_metodo has been set.
        If gp_suprot = SuperficiRottura.circolare Then
            Me.Size = New Size(396, 372)
            GroupBox1.Size = New Size(335, 105)
            GroupBox2.Size = New Size(335, 142)
            lb_metodo.Size = New Size(321, 24)
            Label7.Size = New Size(321, 24)
            lb_supmin.Location = New Point(122, 42)
            lb_supmax.Location = New Point(122, 110)
            lb_supmin.Size = New Size(200, 24)
            lb_supmax.Size = New Size(200, 24)
            Esci.Location = New Point(156, 300)
            lb_centri.Location = New Point(9, 75)
            lb_ncentri.Location = New Point(117, 75)
            lb_superfici.Location = New Point(159, 75)
            lb_numsup.Location = New Point(285, 75)

            ' Circular mode counts surfaces with gp_nsuptot, while the generic branch uses
            ' gp_nsuper.
            lb_ncentri.Text = gp_ncentri.ToString
            lb_numsup.Text = gp_nsuptot.ToString

            Label4.Size = New Size(70, 24)
            Label4.Text = "Superficie:"
            ' N3 gives three decimals, so 1.23456 shows as 1.235, with the culture's decimal
            ' separator.
            lb_fsmin.Text = String.Format("{0:N3}", fsmin)
            ' The surface and centre indices are zero-based and shown one-based. For example,
            ' supcmin = 4 and cenmin = 2 display "5, Centro: 3". The radius comes from gp_ragsup
            ' indexed by (surface, centre), so both indices must lie within that array.
            lb_supmin.Text = String.Format("{0}, Centro: {1}, R.: {2:N1} m", supcmin + 1, cenmin + 1, gp_ragsup(supcmin, cenmin))

            Label2.Size = New Size(70, 24)
            Label2.Text = "Superficie:"
            lb_fsmax.Text = String.Format("{0:N3}", fsmax)
            lb_supmax.Text = String.Format("{0}, Centro: {1}, R.: {2:N1} m", supcmax + 1, cenmax + 1, gp_ragsup(supcmax, cenmax))
        Else
            If gp_suprot = SuperficiRottura.generica Then
                Me.Size = New Size(330, 372)
                GroupBox1.Size = New Size(270, 105)
                GroupBox2.Size = New Size(270, 142)
                lb_metodo.Size = New Size(255, 24)
                Label7.Size = New Size(255, 24)
                lb_supmin.Size = New Size(100, 24)
                lb_supmax.Size = New Size(100, 24)
                lb_supmin.Location = New Point(140, 42)
                lb_supmax.Location = New Point(140, 110)
                Esci.Location = New Point(120, 300)
                ' The centre labels are moved far outside the form instead of being hidden, which
                ' takes them out of view in the generic layout.
                lb_centri.Location = New Point(10000, 10000)
                lb_ncentri.Location = New Point(10000, 10000)
                lb_superfici.Location = New Point(60, 75)
                lb_numsup.Location = New Point(190, 75)

                lb_numsup.Text = gp_nsuper.ToString

                Label4.Size = New Size(90, 24)
                Label4.Text = "Superficie n°:"
                lb_fsmin.Text = String.Format("{0:N3}", fsmin)
                ' Generic surfaces have no centre, so only the one-based surface number is shown.
                lb_supmin.Text = (supcmin + 1).ToString

                Label2.Size = New Size(90, 24)
                Label2.Text = "Superficie n°:"
                lb_fsmax.Text = String.Format("{0:N3}", fsmax)
                lb_supmax.Text = (supcmax + 1).ToString
            End If
        End If
    End Sub

   
    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        ' Closing is the only action; the dialog changes none of the global results.
        Me.Close()
    End Sub
End Class
