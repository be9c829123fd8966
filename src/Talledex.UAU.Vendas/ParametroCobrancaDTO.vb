''' <summary>
''' A billing parameter with its bank and checking account, as listed by GerDadosBasicosVendas.ConsultarParametroCobrancaAtivo.
''' Rows are mapped by property name, so the queries alias their columns with the PropName names.
''' </summary>
Public Class ParametroCobrancaDTO

    Public Property Codigo As Integer
    Public Property Descricao As String
    Public Property Empresa As Short
    Public Property Banco As Short
    Public Property NomeBanco As String
    Public Property Conta As String
    Public Property Agencia As String
    Public Property Carteira As String
    Public Property Cedente As String

    ''' <summary>The property names, used as column aliases.</summary>
    Public NotInheritable Class PropName
        Public Const Codigo As String = "Codigo"
        Public Const Descricao As String = "Descricao"
        Public Const Empresa As String = "Empresa"
        Public Const Banco As String = "Banco"
        Public Const NomeBanco As String = "NomeBanco"
        Public Const Conta As String = "Conta"
        Public Const Agencia As String = "Agencia"
        Public Const Carteira As String = "Carteira"
        Public Const Cedente As String = "Cedente"
    End Class

End Class
