' Defines the request models for sales-proposal operations: lookups by seller or key, deletion,
' unit and commission totals, installment types and due-date types. Each model is a plain property
' bag filled from the caller's parameters. Only ConsultarDadosPropostaVendaRequest has validation.
' The FluentValidation Validator attribute links it to
' ConsultaPropostaVendaParametrosRequestValidation, which checks the proposal number and keeps the
' two optional calculation inputs paired.
Imports System.ComponentModel.DataAnnotations
Imports UAU.ContratosVendas.AppServices.DTO.Proposta
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Proposta


    Public Class ConsultarPropostaVendaPorVendedorRequest
        Public Property status() As String
        Public Property status_proposta() As String
        Public Property num_vendedor() As Integer
    End Class

    Public Class ConsultarPropostaVendaPorChaveRequest
        Public Property num_proposta() As Integer
    End Class

    Public Class ConsultarPropostaVendaSeguroPorChaveRequest
        Public Property num_proposta() As Integer
    End Class

    ''' <summary>
    ''' The attribute lets FluentValidation's attribute-based lookup find the validator class below
    ''' for this model.
    ''' </summary>
    <Validator(GetType(ConsultaPropostaVendaParametrosRequestValidation))>
    Public Class ConsultarDadosPropostaVendaRequest
        <Required>
        Public Property numProposta() As Integer
        ''' <summary>
        ''' Nullable so it can be left out, but when it is set the validator accepts only 0 or 1 and
        ''' also requires dataCalculo.
        ''' </summary>
        Public Property valorAntecipado() As Byte?
        ''' <summary>
        ''' Optional on its own, but supplying it makes valorAntecipado mandatory.
        ''' </summary>
        Public Property dataCalculo() As Date?
    End Class

    Public Class ConsultaPropostaVendaParametrosRequestValidation
        Inherits AbstractValidator(Of ConsultarDadosPropostaVendaRequest)
        Public Sub New()
            ' numProposta is a non-nullable Integer, so NotNull can never fail. The real checks
            ' are NotEmpty, which rejects the default 0, and GreaterThan(0), which also rejects
            ' negatives. So -5 yields only the last message, while 0 yields both.
            RuleFor(Function(x) x.numProposta).NotNull().WithMessage("O número da proposta de venda não pode estar vazio.").NotEmpty().WithMessage("O número da proposta de venda não pode estar em branco.").GreaterThan(0).WithMessage("O número da proposta de venda deve ser maior que 0.")

            'Valida se a data de cálculo foi informado o valor antecipado também deve ser informado
            RuleFor(Function(x) x.valorAntecipado).NotEmpty().When(Function(x) x.dataCalculo.HasValue).WithMessage("Se informar a data de cálculo, o valor antecipado também deve ser informada.")

            'Valida se foi informado o valor reajustado foi informado a data de calculo também deve ser informada
            RuleFor(Function(x) x.dataCalculo).NotEmpty().When(Function(x) x.valorAntecipado.HasValue).WithMessage("Se informar o valor reajustado, a data de cálculo também deve ser informado.")
            ' This rule applies whether or not dataCalculo is set, so a value of 2 fails here with
            ' the 0-or-1 message.
            RuleFor(Function(x) x.valorAntecipado).InclusiveBetween(CByte(0), CByte(1)).WithMessage("O valor antecipado deve ser 0 ou 1.")

        End Sub

    End Class

    Public Class ConsultarDadosResumoPropostaVendaRequest
        Public Property num_proposta() As Integer
    End Class

    Public Class ConsultarPropostaRequest
        Public Property enumopcaocons_prop() As EnumOpcaoConsultaProposta
        Public Property status() As String
        Public Property status_aprov() As String
        Public Property empresa() As Integer
        Public Property emp_obra() As String
        Public Property cod_resp() As String
        Public Property todos_proposta() As Boolean

    End Class

    Public Class ExcluirPropostaRequest
        Public Property num_proposta() As Integer
    End Class

    Public Class ExisteUnidadePropostaRequest
        Public Property empresa() As Short
        Public Property enumstatus_prop() As EnumStatusProposta
        Public Property produto() As Integer
        Public Property num_per() As Integer
        Public Property num_proposta() As Integer

    End Class

    Public Class ConsultarPropostaItensTotalUnidadeRequest
        Public Property num_proposta() As Integer
    End Class

    Public Class ConsultarPropostaItensTotalComissaoRequest
        Public Property num_proposta() As Integer
    End Class

    Public Class ConsultarPropostaItensTotalComissaoDiretaRequest
        Public Property num_proposta() As Integer
    End Class

    Public Class BuscaTiposParcelaRequest
        Public Property tipo_filtro() As Short
    End Class


    Public Class ConsultarParcelasShoppingRequest
        Public Property tipo_contrato() As Byte
    End Class

    Public Class ConsultarTipoVencPorChaveRequest
        Public Property codtipo_venc() As String
    End Class
End Namespace
