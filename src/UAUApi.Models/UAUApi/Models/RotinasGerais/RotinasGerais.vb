' Request models for general lookups and for querying CAP and charging-standard configuration.
' Simple lookups rely on DataAnnotations Required on string keys. Requests with optional numeric
' filters are bound through the Validator attribute to a FluentValidation validator. That
' validator checks each filter only when it is present, so a missing filter passes and a supplied
' one must lie between 1 and Short.MaxValue.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports UAU.Cobranca.Services

Namespace UAUApi.Models.RotinasGerais

    ''' <summary>
    ''' Required with default settings rejects Nothing, empty and whitespace-only strings, so
    ''' empresa must hold text.
    ''' </summary>
    Public Class BuscaProdutosRequest
        <Required>
        Public Property empresa As String
    End Class

    Public Class BuscaObraRequest
        <Required>
        Public Property empresa As String
        <Required>
        Public Property produto As String
    End Class

    Public Class BuscaCamposPersonRequest
        <Required>
        Public Property empresa As String
        <Required>
        Public Property produto As String
    End Class

#Region "Consulta geral das configuracoes do CAP"
#Region "Monta os objetos"
    ''' <summary>
    ''' Each CAP kind is held as a string, one property per charge or component type, and is filled
    ''' in by the caller that builds the configuration.
    ''' </summary>
    Public Class CapsPadrao
        Public Property principal As String
        Public Property jurosContratual As String
        Public Property correcao As String
        Public Property multaAtraso As String
        Public Property JurosAtraso As String
        Public Property Acrescimo As String
        Public Property desconto As String
        Public Property correcaoAtraso As String
        Public Property descontoAntecipacao As String
        Public Property taxaBoleto As String
        Public Property almoxarifadoCentral As String
        Public Property custasAdministracao As String
        Public Property descontoCusta As String
        Public Property provisaoCurtoPrazo As String
        Public Property provisaoLongoPrazo As String
        Public Property Repasse As String
        Public Property baixaProvisaoCurtoPrazo As String
        Public Property baixaProvisaoLongoPrazo As String
        Public Property descontoCondicional As String
        Public Property taxaAdministracao As String
    End Class

    ''' <summary>
    ''' codigoEmpresa is Short, which matches the 1 to Short.MaxValue range the request validators
    ''' enforce on company codes.
    ''' </summary>
    Public Class ConfigCap
        Public Property codigoEmpresa As Short
        Public Property codigoConfig As Short
        Public Property descricaoConfigCAP As String
        Public Property padrao As Boolean
        Public Property tipoParcelaPadrao As String
        Public Property CAPS As CapsPadrao
    End Class
#End Region

    ''' <summary>
    ''' The Validator attribute lets FluentValidation's attribute-based factory find
    ''' BuscaCAPVendaEmpresaRequestValidation for this type.
    ''' </summary>
    <Validator(GetType(BuscaCAPVendaEmpresaRequestValidation))>
    Public Class BuscaCAPVendaEmpresaRequest
        ''' <summary>
        ''' Nothing means no company filter; a supplied value must fit Short, so 40000 or 0 is
        ''' rejected by the validator.
        ''' </summary>
        Public Property CodigoEmpresa As Integer?
    End Class

    Public Class BuscaCAPVendaEmpresaRequestValidation
        Inherits AbstractValidator(Of BuscaCAPVendaEmpresaRequest)

        Public Sub New()
            With Me

                ' The When guard skips the range rule entirely for Nothing, which is what makes
                ' the company code optional.
                .When(Function(c) Not IsNothing(c.CodigoEmpresa),
                      Sub()
                          ' FluentValidation replaces {To} with the upper bound, so the message
                          ' reads "between 1 and 32767".
                          .RuleFor(Function(c) c.CodigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure).
                           InclusiveBetween(1, Short.MaxValue).
                           WithMessage("O código da empresa deve estar entre 1 e {To}.")
                      End Sub)
            End With
        End Sub
    End Class

#End Region


    Public Class BuscaCamposGeraisRequest
        <Required>
        Public Property cod_empresa As String
    End Class

#Region "Faz validação dos dados da consulta de padroes de cobrança"
    <Validator(GetType(ConsultarPadroesCobrancaRequestValidation))>
    Public Class ConsultarPadroesCobrancaRequest
        ''' <summary>
        ''' Being Short? already caps values at 32767, so the range rule in practice rejects 0 and
        ''' negatives such as -5.
        ''' </summary>
        Public Property Empresa As Short?
        <Required>
        Public Property Status As Status
        Public Property Banco As Short?
    End Class

    Public Class ConsultarPadroesCobrancaRequestValidation
        Inherits AbstractValidator(Of ConsultarPadroesCobrancaRequest)

        Public Sub New()
            With Me
                ' With StopOnFirstFailure, a missing Status reports only the NotNull message.
                ' IsInEnum rejects numbers that are not defined members of Status, for example 7.
                .RuleFor(Function(x) x.Status) _
                 .Cascade(CascadeMode.StopOnFirstFailure) _
                 .NotNull().WithMessage("O Status não pode estar vazio.") _
                 .IsInEnum().WithMessage("O Status informado não é válido. Tipos permitidos: [0 - Ativo, 1 - Inativo, 2 - Ambos]")
                ' The company rule runs only when Empresa is supplied, so leaving it out queries
                ' without a company filter.
                .When(Function(c) Not IsNothing(c.Empresa), Sub()
                                                                .RuleFor(Function(c) c.Empresa).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa deve estar entre 1 e {To}.")
                                                            End Sub)
                ' The bank rule follows the same pattern: Nothing skips the check, and a supplied
                ' number must be at least 1.
                .When(Function(c) Not IsNothing(c.Banco), Sub()
                                                              .RuleFor(Function(c) c.Banco).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(1, Short.MaxValue).WithMessage("O número do banco deve estar entre 1 e {To}.")
                                                          End Sub)
            End With
        End Sub
    End Class

#End Region

End Namespace
