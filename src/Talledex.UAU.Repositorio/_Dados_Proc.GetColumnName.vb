''' <summary>
''' Columns of Parc_Proc read from queries of Dados_Proc joined with it, the VendaTransFinac column
''' that ConsultarDadosProcessoEParcela selects, and the table-qualified name of a column for
''' queries that join tables sharing column names (Dados_Proc and Parc_Proc both have Empresa_proc,
''' Obra_Proc and Num_Proc).
''' </summary>
Partial Public MustInherit Class _Dados_Proc

    Partial Public Class ColumnNames
        Public Const NumParc_Proc As String = "NumParc_Proc"
        Public Const StatusParc_proc As String = "StatusParc_proc"
        Public Const DtVencParc_Proc As String = "DtVencParc_Proc"
        Public Const DtPagParc_Proc As String = "DtPagParc_Proc"
        Public Const VendaTransFinac As String = "VendaTransFinac"
    End Class

    ''' <summary>
    ''' The column as [table].[column]: the Parc_Proc columns above under Parc_Proc, any other under
    ''' Dados_Proc.
    ''' </summary>
    Public Shared Function GetColumnName(ByVal columnName As String) As String
        Select Case columnName
            Case ColumnNames.NumParc_Proc, ColumnNames.StatusParc_proc, ColumnNames.DtVencParc_Proc, ColumnNames.DtPagParc_Proc
                Return _Parc_Proc.GetColumnName(columnName)
        End Select
        Return "[Dados_Proc].[" & columnName & "]"
    End Function

End Class
