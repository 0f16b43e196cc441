' Pairs a numeric kind with an index into global tables. Only kind 0 reads gp_rinnom, gp_rincol
' and ContaRinterriDiUnTipo at the stored index. Any other kind gets the default set at the start
' of each method.
Imports System.Drawing

<Serializable()>
Public Class ScaRinLista
    Private m_tipo As Integer
    Private m_ind As Integer
    Sub New(tipo As Integer, ind As Integer)
        m_tipo = tipo
        m_ind = ind
    End Sub
    Public ReadOnly Property Tipo As Integer
        Get
            Return m_tipo
        End Get
    End Property
    Public ReadOnly Property Indice As Integer
        Get
            Return (m_ind)
        End Get
    End Property
    Public Function Nome() As String
        Nome = "INDETERMINATO"
        If m_tipo = 0 Then Return gp_rinnom(m_ind)
    End Function
    Public Function NomeCategoria() As String
        NomeCategoria = "INDETERMINATO"
        If m_tipo = 0 Then Return "Rinterro"
    End Function
    Public Function Colore() As Color
        ' Unlike InterventoLista, the fallback colour here is white rather than the empty Color.
        Colore = Color.White
        If m_tipo = 0 Then Return gp_rincol(m_ind)
    End Function
    Public Function NumeroScaRin() As Integer
        ' Nothing becomes 0, so any kind other than 0 reports a count of zero; ToString then gives
        ' "INDETERMINATO - 0".
        NumeroScaRin = Nothing
        If m_tipo = 0 Then Return ContaRinterriDiUnTipo(m_ind)
    End Function
    Public Function TestoNumeroScaRin() As String
        Return String.Format("Numero di {0}: {1}", Nome, NumeroScaRin)
    End Function

    Public Overrides Function ToString() As String
        Return Nome() & String.Format(" - {0}", NumeroScaRin)
    End Function

End Class
