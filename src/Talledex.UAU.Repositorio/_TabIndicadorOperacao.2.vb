Partial Public MustInherit Class _TabIndicadorOperacao

    ''' <summary>
    ''' The SELECT of the table up to its WHERE, for LoadByPrimaryKey to append the key condition.
    ''' </summary>
    Protected Function GetSQLSELECT() As String
        Return "SELECT * FROM [" + Me.QuerySource + "] WHERE "
    End Function

End Class
