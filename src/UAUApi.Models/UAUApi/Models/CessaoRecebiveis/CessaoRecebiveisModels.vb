' Defines the data shapes for receivables-assignment contracts. GetContratoModel is a read model
' of a stored contract. PostContratoRequest creates a contract and nests an installment period, a
' list of works and a list of installments. The last two requests identify an existing contract by
' id, one for approval and one for generating its sale. Each request class combines
' DataAnnotations Required attributes with a FluentValidation validator linked through the
' Validator attribute.
Imports System
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes


Namespace UAUApi.Models.CessaoRecebiveis
    Public Class GetContratoModel
        Public Property tipoRegistro As Integer
        Public Property empresaContrato As Integer
        Public Property descricaoEmpresaContrato As String
        Public Property contrato As String
        Public Property IdContrato As Integer
        Public Property descricaoContrato As String
        Public Property valorContrato As Double
        Public Property valorPrincipalContrato As Double
        Public Property dataContrato As Date
        Public Property dataAprovacaoContrato As Date
        Public Property usuarioAprovacaoContrato As String
        Public Property dataCadastroContrato As Date
        Public Property usuarioCadastroContrato As String
        ''' <summary>
        ''' Nullable because a contract need not belong to a collection group, in which case
        ''' DescricaoGrupoCobranca may also be empty.
        ''' </summary>
        Public Property IdGrupoCobranca As Nullable(Of Integer)
        Public Property DescricaoGrupoCobranca As String
    End Class

    ''' <summary>
    ''' Required on non-nullable value types such as Integer, Boolean and DateTime is always
    ''' satisfied, so any stricter checks on those fields depend on PostContratoRequestValidator.
    ''' </summary>
    <Validator(GetType(PostContratoRequestValidator))>
    Public Class PostContratoRequest
        <Required>
        Public Property Contrato As String

        <Required>
        Public Property Descricao As String

        <Required>
        Public Property Empresa As Integer

        <Required>
        Public Property DataContrato As DateTime

        <Required>
        Public Property Comprador As String

        <Required>
        Public Property PeriodoParcelas As PeriodoParcelas

        ''' <summary>
        ''' Not marked Required, so it can arrive as Nothing.
        ''' </summary>
        Public Property Obras As List(Of Obras)

        <Required>
        Public Property ObraVenda As String

        <Required>
        Public Property DataVenda As DateTime

        <Required>
        Public Property ModeloVendas As Integer

        <Required>
        Public Property ProdutoVenda As Integer

        <Required>
        Public Property ValorTotalVenda As Double

        <Required>
        Public Property RiscoContrato As Boolean

        <Required>
        Public Property PermitirRenegociacao As Boolean

        <Required>
        Public Property GerarVendaDoContrato As Boolean

        ''' <summary>
        ''' Like Obras, this list is optional at the DataAnnotations level.
        ''' </summary>
        Public Property Parcelas As List(Of Parcelas)

        Public Property GrupoCobranca As Integer?

    End Class

    ''' <summary>
    ''' Among the nested types, only this one has its own validator; Obras and Parcelas have none.
    ''' </summary>
    <Validator(GetType(PeriodoParcelasValidator))>
    Public Class PeriodoParcelas
        Public Property Inicio As DateTime
        Public Property Fim As DateTime
    End Class

    Public Class Obras
        Public Property Empresa As Integer
        Public Property Obra As String
    End Class

    ''' <summary>
    ''' Points to an installment through the combination of Empresa, Obra, Venda, Tipo, Num and
    ''' NumGer.
    ''' </summary>
    Public Class Parcelas
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Venda As String
        Public Property Tipo As String
        Public Property Num As Integer
        Public Property NumGer As Integer
    End Class

    <Validator(GetType(PostAprovarContratoRequestValidator))>
    Public Class PostAprovarContratoRequest
        <Required>
        Public Property idContrato As Integer
    End Class

    <Validator(GetType(PostGerarVendaDoContratoRequestValidator))>
    Public Class PostGerarVendaDoContratoRequest
        <Required>
        Public Property idContrato As Integer
    End Class
End Namespace
