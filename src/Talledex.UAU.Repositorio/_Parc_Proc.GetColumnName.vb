Partial Public MustInherit Class _Parc_Proc

    ''' <summary>
    ''' The column as [Parc_Proc].[column], for queries that join tables sharing column names.
    ''' </summary>
    Public Shared Function GetColumnName(ByVal columnName As String) As String
        Return "[Parc_Proc].[" & columnName & "]"
    End Function

End Class
