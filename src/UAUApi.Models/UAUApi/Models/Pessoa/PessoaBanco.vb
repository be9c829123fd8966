Imports Newtonsoft.Json
Namespace UAUApi.Models.Pessoa
    ''' <summary>
    ''' Newtonsoft.Json writes these lower-case property names unchanged as JSON keys.
    ''' </summary>
    Public Class PessoaBanco
        ''' <summary>código do banco</summary>
        Public Property banco As Short
        ''' <summary>conta corrente ou salário (conta delimitada pela validação do banco)</summary>
        Public Property conta As String
        ''' <summary>define se uma conta é padrão para a pessoa</summary>
        Public Property padrao As Boolean
        ''' <summary>1-salário 2-benefício</summary>
        Public Property tipo As Byte
        ''' <summary>código da agência</summary>
        Public Property agencia As String
        ''' <summary>
        ''' Both Boolean flags are False when they are not sent.
        ''' </summary>
        Public Property debitoAutomatico As Boolean
        Public Property nomeAgencia As String
    End Class
End Namespace
