Namespace IntegracaoMobileAPI.Pessoas.DTOs

    ''' <summary>
    ''' DTO para Itens da lista de Pessoas funcionarios ativos
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ConsultarPessoasFuncionariosAtivosList
        ''' <summary>
        ''' Codigo da pessoa
        ''' </summary>
        Public Property codPessoa As String
        ''' <summary>
        ''' Nome da pessoa
        ''' </summary>
        Public Property nome() As String
        ''' <summary>
        ''' Documento pessoa
        ''' </summary>
        Public Property cpf() As String
        ''' <summary>
        ''' Not a page count: this is the number of rows matching the search before paging, repeated
        ''' on every row. PessoasIntegration divides it by PageSize.
        ''' </summary>
        Public Property totalPage() As Integer
        ''' <summary>
        ''' Comes from a LEFT JOIN on SalarioFunc, so it is NULL in the query for a person without a
        ''' matching salary row.
        ''' </summary>
        Public Property Moeda() As String
        Public Property Renda() As Decimal
    End Class

    ''' <summary>
    ''' Retorna a estrutura da response da requisição para Lista de Pessoasfuncionarios Ativos :
    ''' ConsultarPessoasFuncionariosAtivosResponse
    ''' </summary>
    Public Class ConsultarPessoasFuncionariosAtivosResponse
        ''' <summary>
        ''' The 1-based page number the caller asked for, returned unchanged.
        ''' </summary>
        Public Property Page As Integer
        ''' <summary>
        ''' Never below 1, even when Lista is empty.
        ''' </summary>
        Public Property TotalPage As Integer
        Public Property Lista() As List(Of ConsultarPessoasFuncionariosAtivosList)
    End Class


End Namespace
