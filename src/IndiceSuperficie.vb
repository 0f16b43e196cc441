Imports System.Drawing

'''Indice superficie
<Serializable()>
Friend Class IndiceSuperficie
    ''' <summary>
    ''' A surface is reached through both ICen and ISup, so the two must be kept together when
    ''' copying or reordering entries.
    ''' </summary>
    Private m_icen As Integer       'Indice del centro (quindi dei cerchi)
    Private m_isup As Integer       'Indice della superficie
    Private m_fs As Double          'Fs
    Private m_col As Color          'Colore di interpolazione
    'Restituisce e cambia il valore di ICen (indice centro dei cerchi)
    Public Property ICen() As Integer
        Get
            Return m_icen
        End Get
        Set(ByVal value As Integer)
            m_icen = value
        End Set
    End Property
    'Restituisce e cambia il valore di ISup (indice superficie)
    Public Property ISup() As Integer
        Get
            Return m_isup
        End Get
        Set(ByVal value As Integer)
            m_isup = value
        End Set
    End Property
    'Restituisce e cambia il valore di Fs (minimo)
    Public Property Fs() As Double
        Get
            Return m_fs
        End Get
        Set(ByVal value As Double)
            m_fs = value
        End Set
    End Property
    'Restituisce e cambia il valore di Colore (di interpolazione)
    Public Property Colore() As Color
        Get
            Return m_col
        End Get
        Set(ByVal value As Color)
            m_col = value
        End Set
    End Property
    'Classe di confronto per fare ordinare gli indici delle superfici
    'in modo che possa essere trovata facilmente la superficie critica
    Friend Class ConfrontaPerFs
        Implements IComparer, IComparer(Of IndiceSuperficie)
        'Richiesta dell'interfaccia IComparer
        Public Function Compare(ByVal x As Object, _
                            ByVal y As Object) As Integer _
                            Implements IComparer.Compare
            'Controlli
            If x Is Nothing AndAlso y Is Nothing Then Return 0
            ' Nothing sorts after every instance, so after an ascending sort the lowest Fs, the
            ' critical surface, is at index 0.
            If x Is Nothing Then Return 1
            If y Is Nothing Then Return -1
            'Conversioni
            Dim ics1 As IndiceSuperficie = CType(x, IndiceSuperficie)
            ' CType throws InvalidCastException if either argument is not an IndiceSuperficie.
            Dim ics2 As IndiceSuperficie = CType(y, IndiceSuperficie)
            'Confronti
            Return Compare(ics1, ics2)
        End Function
        ''' <summary>
        ''' Only the Object overload handles Nothing; this one reads Fs at once. Equal Fs returns 0,
        ''' and Sort does not keep the order of ties.
        ''' </summary>
        Public Function Compare(ByVal x As IndiceSuperficie, _
                                 ByVal y As IndiceSuperficie) As Integer _
         Implements System.Collections.Generic.IComparer(Of IndiceSuperficie).Compare
            If x.Fs < y.Fs Then Return -1
            If x.Fs > y.Fs Then Return 1
            Return 0
        End Function
    End Class
End Class
