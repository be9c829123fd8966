Partial Public MustInherit Class _ContasPagas

    ''' <summary>
    ''' The column as [ContasPagas].[column], for queries that join tables sharing column names.
    ''' </summary>
    Public Shared Function GetColumnName(ByVal columnName As String) As String
        Return "[ContasPagas].[" & columnName & "]"
    End Function

End Class
