Public Class SuggerimentiSt

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If g_dp.ParGlo(0).ParBoolean(1) Then

            ' AutoScaleMode is None, so only this call rescales fonts.
            OmniaIS.WGui.ScalaFontDpi(Me, 96)

        End If

    End Sub

End Class
