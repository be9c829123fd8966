' Holds the GraficoParametro column names as string constants. Queries, where parameters and null
' checks can then use one spelling per column, and each value matches the entity property of the
' same name.
Imports System.Runtime.InteropServices

Partial Public Class _GraficoParametro
<ComVisible(False)> _
Public class ColumnNames
    
        Public Const Parametro_gfp As String = "Parametro_gfp"
        Public Const NumEtc_gfp As String = "NumEtc_gfp"
        Public Const NumCons_gfp As String = "NumCons_gfp"
        Public Const NumEcg_gfp As String = "NumEcg_gfp"
        Public Const Tipo_gfp As String = "Tipo_gfp"
        Public Const Descr_gfp As String = "Descr_gfp"
        Public Const ValorDef_gfp As String = "ValorDef_gfp"
        Public Const IntExtCons_gfp As String = "IntExtCons_gfp"
        Public Const IntExtEstrut_gfp As String = "IntExtEstrut_gfp"
        Public Const ConsParam_gfp As String = "ConsParam_gfp"
        Public Const Restrito_gfp As String = "Restrito_gfp"
        Public Const MultiSelecao_gfp As String = "MultiSelecao_gfp"

End Class
End Class
