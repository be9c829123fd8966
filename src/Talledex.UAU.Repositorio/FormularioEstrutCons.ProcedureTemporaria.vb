Partial Public Class FormularioEstrutCons

    ''' <summary>
    ''' Runs the script of a temporary stored procedure, as the automatic update receives it, in the
    ''' thread's transaction. True once it has run; a fault of the script is thrown to the caller.
    ''' </summary>
    Public Function ExecutarStoredProcedureTemporaria(ByVal script As String) As Boolean
        If String.IsNullOrWhiteSpace(script) Then Return False
        MyBase.ExecuteSql(script)
        Return True
    End Function

End Class
