' Builds a chart whose layout depends on the global gp_nfs. On load, the form, panel, drawing
' control mnc_fs, group box and exit button are sized for a value from 2 to 9. An origin vector
' and two limits are chosen, DisegnaGrafico draws into mnc_fs, and the view is then fitted. The
' buttons act on that same control: copy to the clipboard, save as JPEG, open print preview
' through g_dp, or close the form.
Imports OmniaIS

Public Class ConfrontaFs

    Public Sub New()
        InitializeComponent()
        ' Font scaling follows InitializeComponent so that the controls it adjusts already exist.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    Private Sub ConfrontaFs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' disegnamo il grafico in base alle dim. del form
        Dim al_max As Double
        Dim a_max As Double
        Dim ao As G2dVettore

        ' From 3 onward, each extra unit widens the panel, the control and the origin x by 80. The
        ' form is always 85 wider and the group box 20 wider than the panel. For example, gp_nfs =
        ' 5 gives panel 435, form 530, group box 455 and origin (435, 0). Only 2 to 9 are handled;
        ' for any other value ao stays Nothing and both limits stay 0 when passed to
        ' DisegnaGrafico.
        If gp_nfs = 2 Then
            Me.Size = New Size(320, 500)
            Panel1.Size = New Size(235, 350)
            mnc_fs.Size = New Size(235, 350)
            gb_fs.Size = New Size(255, 384)
            Esci.Location = New Point(118, 420)

            ao = New G2dVettore(235, 0)
            al_max = 60
            a_max = 30
        ElseIf gp_nfs = 3 Then
            Me.Size = New Size(360, 500)
            Panel1.Size = New Size(275, 350)
            mnc_fs.Size = New Size(275, 350)
            gb_fs.Size = New Size(295, 384)
            Esci.Location = New Point(148, 420)

            ao = New G2dVettore(275, 0)
            al_max = 50
            a_max = 30
        ElseIf gp_nfs = 4 Then
            Me.Size = New Size(450, 500)
            Panel1.Size = New Size(355, 350)
            mnc_fs.Size = New Size(355, 350)
            gb_fs.Size = New Size(375, 384)
            Esci.Location = New Point(178, 420)

            ao = New G2dVettore(355, 0)
            al_max = 50
            a_max = 30
        ElseIf gp_nfs = 5 Then
            Me.Size = New Size(530, 500)
            Panel1.Size = New Size(435, 350)
            mnc_fs.Size = New Size(435, 350)
            gb_fs.Size = New Size(455, 384)
            Esci.Location = New Point(218, 420)

            ao = New G2dVettore(435, 0)
            al_max = 50
            a_max = 30
        ElseIf gp_nfs = 6 Then
            Me.Size = New Size(610, 500)
            Panel1.Size = New Size(515, 350)
            mnc_fs.Size = New Size(515, 350)
            gb_fs.Size = New Size(535, 384)
            Esci.Location = New Point(258, 420)

            ao = New G2dVettore(515, 0)
            al_max = 50
            a_max = 30
        ElseIf gp_nfs = 7 Then
            Me.Size = New Size(690, 500)
            Panel1.Size = New Size(595, 350)
            mnc_fs.Size = New Size(595, 350)
            gb_fs.Size = New Size(615, 384)
            Esci.Location = New Point(298, 420)

            ao = New G2dVettore(595, 0)
            al_max = 50
            a_max = 30
        ElseIf gp_nfs = 8 Then
            Me.Size = New Size(770, 500)
            Panel1.Size = New Size(675, 350)
            mnc_fs.Size = New Size(675, 350)
            gb_fs.Size = New Size(695, 384)
            Esci.Location = New Point(338, 420)

            ' The limits shrink for the widest layouts: 50 and 30 for 3 to 7, 35 and 20 here, and
            ' 32 and 20 for 9.
            ao = New G2dVettore(675, 0)
            al_max = 35
            a_max = 20
        ElseIf gp_nfs = 9 Then
            Me.Size = New Size(850, 500)
            Panel1.Size = New Size(755, 350)
            mnc_fs.Size = New Size(755, 350)
            gb_fs.Size = New Size(775, 384)
            Esci.Location = New Point(378, 420)

            ao = New G2dVettore(755, 0)
            al_max = 32
            a_max = 20
        End If
        DisegnaGrafico(mnc_fs, ao, al_max, a_max)
        ' Fitting the view runs after drawing, so it covers the finished content.
        mnc_fs.CadVistaOttimizza()
    End Sub

    Private Sub Copia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copia.Click
        mnc_fs.CadAppuntiCopiaTutto()
    End Sub

    Private Sub SalvaImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaImg.Click
        SaveFileDialog1.Filter = "file JPG (*.jpg)|*.jpg|Tutti i file (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.DefaultExt = "jpg"
        ' FilterIndex is 1-based, so the JPG filter is preselected, and the file name starts as
        ' the bare pattern.
        SaveFileDialog1.FileName = "*.jpg"

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The bitmap is requested with 1200 as its argument and is disposed by Using after
            ' saving. The file is written as JPEG whatever extension the user picks.
            Using bmp As Bitmap = mnc_fs.CadImmagineBitmap(1200)
                bmp.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        End If
    End Sub

    Private Sub Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stampa.Click
        ' Print preview is handled by the global g_dp, which receives this form and the chart
        ' control.
        g_dp.ApriAnteprimaStampa(Me, mnc_fs)
    End Sub

    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        Me.Close()
    End Sub
End Class
