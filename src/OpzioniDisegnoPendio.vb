''' <summary>
''' Holds on/off drawing options for the slope view: the axes origin and limits, and, for strata and
''' falda, whether to draw the name, the vertices, and the vertex indices or coordinates. Only the
''' axis limits are on by default.
''' </summary>
Friend Class OpzioniDisegnoPendio
    Friend Property DisegnaOrigineAssi As Boolean = False
    Friend Property DisegnaAssiLimiti As Boolean = True
    Friend Property DisegnaStratiNome As Boolean = False
    Friend Property DisegnaStratiVertici As Boolean = False
    Friend Property DisegnaStratiVerticiIndice As Boolean = False
    Friend Property DisegnaStratiVerticiCoord As Boolean = False
    Friend Property DisegnaFaldaNome As Boolean = False
    Friend Property DisegnaFaldaVertici As Boolean = False
    Friend Property DisegnaFaldaVerticiIndice As Boolean = False
    Friend Property DisegnaFaldaVerticiCoord As Boolean = False
End Class
