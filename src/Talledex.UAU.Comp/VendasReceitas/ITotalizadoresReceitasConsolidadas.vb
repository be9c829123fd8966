Namespace VendasReceitas

    ''' <summary>
    ''' Busca, pelo nome do método, a consulta que um totalizador de receitas consolidadas monta.
    ''' </summary>
    Public Interface ITotalizadoresReceitasConsolidadas
        Function BuscarConsultaPorNome(ByVal NomeMetodo As String, ByVal NomeAlias As String) As String
        Function BuscarConsultaPorNome(ByRef InstanciaClasse As Object, ByVal NomeMetodo As String, ByVal NomeAlias As String) As String
        Function BuscarConsultaPorNome(ByVal NomeMetodo As String, ByVal NomeAlias As String, ByVal LocalClasse As TotalizadoresReceitasConsolidadas.enDLLCOMPUAU, ByVal NomeNameSpace As String, ByVal NomeClasse As String) As String
    End Interface

End Namespace
