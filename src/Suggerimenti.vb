''' <summary>
''' Fills two text boxes and three labels with preset values, chosen by the globals gp_gq, gp_appro
''' and gp_combi, when the form loads. The constructor first builds the controls and may rescale
''' their fonts.
''' </summary>
Public Class Suggerimenti


    ''' <summary>
    ''' Values are fixed two-decimal text. If gp_gq is neither 0 nor 1, or gp_appro matches no case,
    ''' the controls keep their designer text.
    ''' </summary>
    Private Sub Suggerimenti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If gp_gq = 0 Then

            If gp_appro = ApprocciEC7.approccio1 Then

                ' Only approccio1 reads gp_combi. Any value other than 1 or 2 leaves txt_f, txt_s
                ' and lb_approccio unchanged, but lb_f and lb_s are still set below.
                If gp_combi = 1 Then
                    txt_f.Text = "1.00"
                    txt_s.Text = "1.35"
                    lb_approccio.Text = "APPROC. 1 - COMBINAZ. 1"
                ElseIf gp_combi = 2 Then
                    txt_f.Text = "1.00"
                    txt_s.Text = "1.00"
                    lb_approccio.Text = "APPROC. 1 - COMBINAZ. 2"
                End If

            ElseIf gp_appro = ApprocciEC7.approccio2 Then
                txt_f.Text = "1.00"
                txt_s.Text = "1.35"
                lb_approccio.Text = "APPROCCIO 2"

            ElseIf gp_appro = ApprocciEC7.approccio3 Then
                txt_f.Text = "1.00"
                txt_s.Text = "1.00"
                lb_approccio.Text = "APPROCCIO 3"
            End If
            ' These two labels depend only on gp_gq.
            lb_f.Text = "GF"
            lb_s.Text = "GS"

        ElseIf gp_gq = 1 Then

            If gp_appro = ApprocciEC7.approccio1 Then

                If gp_combi = 1 Then
                    ' With gp_gq = 1, every branch sets txt_f to 0.00 and only txt_s varies, e.g.
                    ' approccio3 gives 1.30.
                    txt_f.Text = "0.00"
                    txt_s.Text = "1.50"
                    lb_approccio.Text = "APPROC. 1 - COMBINAZ. 1"
                ElseIf gp_combi = 2 Then
                    txt_f.Text = "0.00"
                    txt_s.Text = "1.30"
                    lb_approccio.Text = "APPROC. 1 - COMBINAZ. 2"
                End If

            ElseIf gp_appro = ApprocciEC7.approccio2 Then
                txt_f.Text = "0.00"
                txt_s.Text = "1.50"
                lb_approccio.Text = "APPROCCIO 2"

            ElseIf gp_appro = ApprocciEC7.approccio3 Then
                txt_f.Text = "0.00"
                txt_s.Text = "1.30"
                lb_approccio.Text = "APPROCCIO 3"
            End If
            lb_f.Text = "QF"
            lb_s.Text = "QS"

        End If

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If g_dp.ParGlo(0).ParBoolean(1) Then

            ' Runs after InitializeComponent so the controls to rescale already exist.
            OmniaIS.WGui.ScalaFontDpi(Me, 96)

        End If

    End Sub

End Class
