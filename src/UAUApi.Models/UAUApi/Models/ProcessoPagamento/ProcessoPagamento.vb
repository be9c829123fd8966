' Payment process record: company and work site, supplier, paying and billing companies, linked
' purchase documents, and nested parcelas, parameters and items. It is a plain data holder with no
' behaviour. Values move through it as a whole graph, so readers must handle unset nested members.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoPagamento
        ''' <summary>
        ''' Short, unlike the Integer codes used for companies elsewhere in these files.
        ''' </summary>
        Public Property Empresa As Short
        Public Property DescrEmpresa As String
        Public Property Obra As String
        Public Property DescrObra As String
        Public Property NumeroProcesso As Integer
        Public Property ObraFiscal As String
        Public Property CodigoFornecedor As Integer
        Public Property NomeFornecedor As String
        Public Property CnpjFornecedor As String
        Public Property CnpjEmpresa As String
        Public Property InternoExterno As String
        Public Property TipoProcesso As Integer
        ''' <summary>
        ''' Nullable, so a missing paying company differs from code 0, unlike the plain Integer
        ''' fields.
        ''' </summary>
        Public Property EmpresaPagadora As System.Nullable(Of Integer)
        Public Property CNPJEmpresaPagadora As String
        Public Property EmpresaFaturar As System.Nullable(Of Integer)
        Public Property CNPJEmpresaFaturar As String
        Public Property Contato As String
        Public Property Cotacao As Integer
        Public Property Medicao As Integer
        Public Property OrdemCompra As Integer
        Public Property NumeroEntrega As Integer
        Public Property Usuario As String
        ''' <summary>
        ''' An unset Date holds Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property Data As Date
        Public Property Contrato As Integer
        ''' <summary>
        ''' Parcelas and Itens have no initializer and are Nothing until assigned.
        ''' </summary>
        Public Property Parcelas As List(Of Parcelas)
        Public Property Parametro As DadosParametro
        Public Property Itens As List(Of Itens)
    End Class
End Namespace
