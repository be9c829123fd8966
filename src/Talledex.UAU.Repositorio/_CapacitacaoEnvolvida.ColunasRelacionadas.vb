''' <summary>
''' Columns the business components read in CapacitacaoEnvolvida's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _CapacitacaoEnvolvida

    Partial Public Class ColumnNames
        Public Const UsrAlt_Ev As String = _Evidencia.ColumnNames.UsrAlt_Ev
        Public Const Evidencia_Ev As String = _Evidencia.ColumnNames.Evidencia_Ev
        Public Const DataAlt_Ev As String = _Evidencia.ColumnNames.DataAlt_Ev
    End Class

End Class
