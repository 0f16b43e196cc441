' Orders integer pairs by second element, breaking ties by first, returning -1, 0 or 1 like a
' standard comparison.
Imports System.ComponentModel.TypeConverter
Imports Microsoft.VisualBasic.ApplicationServices
Imports NortaDex.ModuleNorme, NortaDex.basic_math, NortaDex.ModuleObject

Partial Public Module ModuleStrati

    Private Function ConfrontaCoppie(ByVal v1 As OmniaIS.GenCoppiaStr(Of Integer, Integer), ByVal v2 As OmniaIS.GenCoppiaStr(Of Integer, Integer)) As Integer
        ' Example: (5,2) versus (1,3) gives -1 since 2<3; (5,3) versus (1,3) gives 1.
        Return If(v1.Ele2 >= v2.Ele2, If(v1.Ele2 <= v2.Ele2, If(v1.Ele1 >= v2.Ele1, If(v1.Ele1 <= v2.Ele1, 0, 1), -1), 1), -1)
    End Function

End Module
