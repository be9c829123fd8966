''' <summary>
''' One entry of the Salinópolis REST file (a service taken), as handed to GerREST.AddLancamentos.
''' </summary>
Public Class DTORestSalinopolis
    Public Property CNPJDeclarante As String
    Public Property DataEmissaoNF As Date
    Public Property NumeroNF As String
    Public Property ValorServico As Double
    Public Property TipoLancamento As String
    Public Property CodigoAtividade As String
    Public Property CNAE As String
    Public Property CNPJPrestador As String
End Class
