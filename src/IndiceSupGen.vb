Imports System.Drawing

'''Indice superficie generica criticita
<Serializable()>
Friend Class IndiceSupGen
    ''' <summary>
    ''' Index into the surface collection, not a position in the sorted list of these entries.
    ''' </summary>
    Private m_isup As Integer       'Indice della superficie in m_gcl
    Private m_fs As Double          'Fs
    Private m_col As Color          'Colore di interpolazione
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
        Implements IComparer, IComparer(Of IndiceSupGen)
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
            Dim ics1 As IndiceSupGen = CType(x, IndiceSupGen)
            ' CType throws InvalidCastException if either argument is not an IndiceSupGen.
            Dim ics2 As IndiceSupGen = CType(y, IndiceSupGen)
            'Confronti
            Return Compare(ics1, ics2)
        End Function
        ''' <summary>
        ''' Only the Object overload handles Nothing; this one reads Fs at once. Equal Fs returns 0,
        ''' and Sort does not keep the order of ties.
        ''' </summary>
        Public Function Compare(ByVal x As IndiceSupGen, _
                                 ByVal y As IndiceSupGen) As Integer _
         Implements System.Collections.Generic.IComparer(Of IndiceSupGen).Compare
            If x.Fs < y.Fs Then Return -1
            If x.Fs > y.Fs Then Return 1
            Return 0
        End Function
    End Class
End Class
