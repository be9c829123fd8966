' Defines the data shapes exchanged for stock requisitions: lookup, linking and consultation
' filters, plus the requisition itself with its items and Base64 attachments. None of these
' classes holds logic; only IdentificadorEstoqueRequest carries validation attributes, which apply
' when a DataAnnotations validator runs on it.
Imports System.ComponentModel.DataAnnotations
Imports UAUApi.Models.Anexo

Namespace UAUApi.Models.RequisicaoEstoque
    Public Class PersonalizacaoRequest
        Public Property Usuario As String
        Public Property Empresa As Integer
        Public Property Obra As String
    End Class
    ''' <summary>
    ''' Inherits Empresa and Obra from EmpresaObra, so one instance names a single company and site
    ''' rather than a list of them.
    ''' </summary>
    Public Class VinculoEstoqueSIRequest
        Inherits EmpresaObra
        Public Property Tipo As Integer
        Public Property Insumo As String
        Public Property Saldo As Decimal
        Public Property Unidade As String
        Public Property Categoria As String
        Public Property Locais As String
        Public Property CasasDecimais As Integer
        Public Property TextoPesquisa As String
        Public Property Page As Integer
        Public Property PageSize As Integer
    End Class

    Public Class VinculoEstoqueSIPorItemRequest
        Inherits EmpresaObra
        Public Property NumeroRequisicao As Integer
        Public Property NumeroItem As Integer
        Public Property Insumo As String
    End Class

    Public Class IdentificadorEstoqueRequest
        <Required>
        Public Property IdEstoque As Integer
        ''' <summary>
        ''' With the default RequiredAttribute settings, Nothing, an empty string or a string of
        ''' only whitespace fails validation.
        ''' </summary>
        <Required>
        Public Property Usuario As String
    End Class

    Public Class ConsultaRequisicaoRequest
        Public Property EmpresasObras As List(Of EmpresaObra)
        Public Property Responsavel As String
        ''' <summary>
        ''' Date is a value type, so a period bound left unset holds Date.MinValue rather than
        ''' Nothing.
        ''' </summary>
        Public Property PeriodoInicial As Date
        Public Property PeriodoFinal As Date
        Public Property Insumo As String
        Public Property TextoPesquisa As String
        Public Property Usuario As String
        Public Property StatusRequisicao As String
        Public Property SomenteAprovadas As Boolean
    End Class

    Public Class ConsultaItensRequisicaoRequest
        Public Property NumeroRequisicao As Integer
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Usuario As String
    End Class

    Public Class RequisicaoEstoqueRequest
        ''' <summary>
        ''' Holds the requisition header, whose ItensRequisicao list carries the items; the
        ''' attachments travel beside it in Anexos rather than inside it.
        ''' </summary>
        Public Property Requisicao As RequisicaoEstoqueReq
        Public Property Anexos As List(Of EstruturaAnexoBase64)
        Public Property Usuario As String
    End Class

    Public Class RequisicaoEstoqueReq
        Public Property NumeroRequisicao As Integer
        Public Property CodigoEmpresa As Integer
        Public Property CodigoObra As String
        Public Property MesAplicacao As Date
        Public Property Emergencial As Boolean
        Public Property CodigoResponsavel As Integer
        Public Property Responsavel As String
        Public Property Observacao As String
        Public Property Personalizacao As Integer
        ''' <summary>
        ''' Byte limits the status code to the range 0 to 255.
        ''' </summary>
        Public Property Status As Byte
        Public Property DataCadastro As Date
        Public Property UsuarioCadastro As String
        Public Property Aprovada As String
        Public Property ItensRequisicao As List(Of ItemRequisicaoEstoqueReq)
    End Class
End Namespace
