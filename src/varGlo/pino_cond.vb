' Holds one string constant that code in the same assembly can read through this module.
Imports IS_OmniaISBase.MathNet.Numerics
Imports IS_OmniaISBase.MathNet.Numerics.LinearAlgebra.Double

Imports IS_OmniaISBase
Imports IS_Esterni
Imports IS_Norme
Imports IS_Geotecnica
Imports System.Drawing

Namespace varGlo
Module pino_cond

#Region "COSTANTI"
    ''' <summary>
    ''' Friend limits access to this assembly, and Const fixes the value when callers are compiled.
    ''' </summary>
    Friend Const RELEASE_CORRENTE As String = "17"
#End Region

End Module
End Namespace
