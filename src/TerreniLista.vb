''' <summary>
''' Exposes one soil entry, addressed by its index into the global gp_ tables, as a name, a colour,
''' the gp_punret value and two lines of description text. Every member reads the tables directly at
''' that index, with no range check.
''' </summary>
<Serializable()>
Public Class TerreniLista
    Private m_ind As Integer
    Sub New(ind As Integer)
        m_ind = ind
    End Sub
    Public ReadOnly Property Indice As Integer
        Get
            Return (m_ind)
        End Get
    End Property
    Public Function Nome() As String
        Nome = gp_nomter(m_ind)
    End Function
    Public Function Colore() As Color
        Colore = gp_colore(m_ind)
    End Function
    Public Function Retino() As Integer
        Retino = gp_punret(m_ind)
    End Function
    Public Function TestoCaratteristiche1() As String

        ' Under the undrained law only the undrained shear strength is shown; otherwise cohesion
        ' and friction angle are shown. Strength and cohesion are divided by 100 for display, so a
        ' stored 250 prints as 2.5.
        If gp_legter(m_ind) = LeggeCostitutivaTerre.nondren Then
            TestoCaratteristiche1 = String.Format("Resistenza a taglio non drenata: {0} daN/cm2", _
                                         gp_rtnond(m_ind) / 100.0)
        Else
            TestoCaratteristiche1 = String.Format("Coesione: {0} daN/cm2; Angolo di attrito: {1}°", _
                                          gp_coesio(m_ind) / 100.0, gp_angatt(m_ind))
        End If
    End Function
    Public Function TestoCaratteristiche2() As String
        ' Both unit weights are divided by 10000 before formatting, so a stored 18000 prints as
        ' 1.8.
        TestoCaratteristiche2 = String.Format("Peso secco: {0} daN/cm3; Peso saturo: {1} daN/cm3", _
                                          gp_pessec(m_ind) / 10000.0, gp_pessat(m_ind) / 10000.0)
    End Function

    ''' <summary>
    ''' The name and the two texts are joined with no separator between them.
    ''' </summary>
    Overrides Function ToString() As String
        Return Nome() & TestoCaratteristiche1() & TestoCaratteristiche2()
    End Function
End Class
