''' <summary>
''' Conditions that several approval queries repeat in their WHERE clause.
''' </summary>
Public NotInheritable Class ReplicarWhereClause

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Keeps the approval rows (tabelaAprovacao, an AprovEmpresa alias) that rule for the
    ''' company/obra pairs of tabelaEmpresaObra: the obra's own row, or the company-wide row (Obra_ApEmp
    ''' NULL) when the obra has none of the same type. With iniciarComAnd the text starts with AND,
    ''' to follow a WHERE clause already written.
    ''' </summary>
    Public Shared Function WhereClauseIsInEstruturaDeAprovacao(ByVal tabelaAprovacao As String, ByVal tabelaEmpresaObra As String, ByVal iniciarComAnd As Boolean) As String
        Return If(iniciarComAnd, " AND ", " ") &
               String.Format("(({0}.Obra_ApEmp = {1}.obra) OR ({0}.Obra_ApEmp IS NULL AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = {1}.empresa AND ap2.Obra_ApEmp = {1}.obra AND ap2.Tipo_ApEmp = {0}.Tipo_ApEmp)))",
                             tabelaAprovacao, tabelaEmpresaObra)
    End Function

End Class
