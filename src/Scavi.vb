#Region " Imports "
Imports [IS] = OmniaISBase.GestioneInfo
#End Region
Public Class Scavi
    '
    ' inizializzazione form
    '
    Private b_eventoff As Boolean

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If g_dp.ParGlo(0).ParBoolean(1) = True Then
            ' AutoScaleMode is None, so this call is the only font scaling the form gets.
            OmniaIS.WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub
    ''' <summary>
    ''' Upper bound 10 allows indices 0 through 10.
    ''' </summary>
    Dim bk_scanom(10) As String '11
    Dim bk_scanum As Integer
    Dim bk_scaimo(10) As Double '11
    Dim bk_scaiva(10) As Double '11
    Dim bk_scaiba(10) As Double '11
    Dim bk_scabas(10) As Double '11
    Dim bk_scaalt(10) As Double '11
    Dim bk_scacol(10) As Drawing.Color '11

End Class
