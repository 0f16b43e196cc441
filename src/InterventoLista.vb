' Wraps one intervention kind and an index into that kind's global tables so that a list can show
' the entry's name, category, colour and count. Each method picks the table or counting function
' for the kind and reads it at the stored index. A kind outside the five handled cases falls
' through to a default value. The text methods join the name with the count, so both need the
' tables filled for that index.
Imports System.Drawing

<Serializable()>
Public Class InterventoLista
    Private m_tipo As InsIntervento
    Private m_ind As Integer
    Sub New(tipo As InsIntervento, ind As Integer)
        m_tipo = tipo
        m_ind = ind
    End Sub
    Public ReadOnly Property Tipo As InsIntervento
        Get
            Return m_tipo
        End Get
    End Property
    Public ReadOnly Property Indice As Integer
        Get
            Return (m_ind)
        End Get
    End Property
    ''' <summary>
    ''' Assigning to the function name sets the value returned when no case matches, so an unhandled
    ''' kind yields "INDETERMINATO". The index is not range-checked, so it must be valid for the
    ''' chosen table.
    ''' </summary>
    Public Function Nome() As String
        Nome = "INDETERMINATO"
        Select Case m_tipo
            Case InsIntervento.muro
                Return gp_murnom(m_ind)
            Case InsIntervento.gradonatura
                Return gp_granom(m_ind)
            Case InsIntervento.tirante
                Return gp_tirnom(m_ind)
            Case InsIntervento.terrarinf
                Return gp_ternom(m_ind)
            Case InsIntervento.palificata
                Return gp_palnom(m_ind)
        End Select
    End Function
    Public Function NomeCategoria() As String
        NomeCategoria = "INDETERMINATO"
        Select Case m_tipo
            Case InsIntervento.muro
                Return "Muro"
            Case InsIntervento.gradonatura
                Return "Gradonatura m"
            Case InsIntervento.tirante
                Return "Tirante"
            Case InsIntervento.terrarinf
                Return "Terra rinforzata"
            Case InsIntervento.palificata
                Return "Palificata"
        End Select
    End Function
    Public Function Colore() As Color
        ' Nothing gives the default Color structure, which is returned for an unhandled kind.
        Colore = Nothing
        Select Case m_tipo
            Case InsIntervento.muro
                Return gp_murcol(m_ind)
            Case InsIntervento.gradonatura
                Return gp_gracol(m_ind)
            Case InsIntervento.tirante
                Return gp_tircol(m_ind)
            Case InsIntervento.terrarinf
                Return gp_tercol(m_ind)
            Case InsIntervento.palificata
                Return gp_palcol(m_ind)
        End Select
    End Function
    Public Function NumeroInterventi() As Integer
        ' Nothing converts to 0 for an Integer, so an unhandled kind reports zero interventions.
        NumeroInterventi = Nothing
        Select Case m_tipo
            Case InsIntervento.muro
                Return ContaMuriDiUnTipo(m_ind)
            Case InsIntervento.palificata
                Return ContaPalificateDiUnTipo(m_ind)
            Case InsIntervento.gradonatura
                Return ContaGradonatureDiUnTipo(m_ind)
            Case InsIntervento.tirante
                Return ContaTirantiDiUnTipo(m_ind)
            Case InsIntervento.terrarinf
                Return ContaTerreDiUnTipo(m_ind)
        End Select
    End Function
    Public Function TestoNumeroInterventi() As String
        Return String.Format("N. di {0} inseriti: {1}", Nome, NumeroInterventi)
    End Function

    ''' <summary>
    ''' With the name "A" and a count of 3, this yields "A - 3 inseriti".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Nome() & String.Format(" - {0} inseriti", NumeroInterventi)
    End Function

End Class
