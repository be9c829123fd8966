' Defines the request and response shapes used to delete and query service progress entries on
' contracts, plus a FluentValidation validator for a budgeted-service progress request.
' DataAnnotations Required attributes mark mandatory fields, and Validator attributes attach
' FluentValidation validators to some request classes by type. The batch delete request holds the
' empresa, contrato_servico and usuario_logado values once at the top, with a list of Avanco
' entries carrying the per-item fields. The validator only caps string lengths, and each rule runs
' only when its field is not Nothing.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes


Namespace UAUApi.Models.AcompanhamentosServicos

    ''' <summary>
    ''' Identifies one budgeted service entry to remove; of its fields only servico is marked
    ''' Required.
    ''' </summary>
    Public Class ServicosOrcadoParaExcluir

        ''' <summary>
        ''' With default DataAnnotations settings, Required on a String rejects Nothing, an empty
        ''' string and a whitespace-only string.
        ''' </summary>
        <Required>
        Public Property servico As String
        Public Property item As String
        Public Property periodo As String
        Public Property quantidade As Double
        Public Property sequencia As String
        Public Property numAcomp As Integer
        Public Property codExternoIntegracao As String

    End Class


    Public Class ExcluirAcompanhamentoServicoDeContratoRequest
        ''' <summary>
        ''' Required on a value type such as Integer cannot see a missing value, because an absent
        ''' empresa binds as 0 and still counts as present.
        ''' </summary>
        <Required()>
        Public Property empresa As Integer
        <Required()>
        Public Property contrato_servico As Integer
        <Required()>
        Public Property item_contrato As Integer
        <Required()>
        Public Property servico As String
        Public Property quantidade As Double
        Public Property sequencia As String
        Public Property codigo_estrutura As String
        <Required()>
        Public Property usuario_logado As String
        Public Property codAec As Integer
    End Class

    ''' <summary>
    ''' The batch form of the single delete request below it: the shared header fields appear once,
    ''' and each per-item field moves into an Avanco entry.
    ''' </summary>
    <Validator(GetType(ExcluirAcompanhamentoServicoDeContratoEmLoteRequestValidation))>
    Public Class ExcluirAcompanhamentoServicoDeContratoEmLoteRequest
        <Required()>
        Public Property empresa As Integer
        <Required()>
        Public Property contrato_servico As Integer
        <Required()>
        Public Property usuario_logado As String
        ''' <summary>
        ''' Required rejects a Nothing list, but an empty list still passes this attribute.
        ''' </summary>
        <Required()>
        Public Property avancos As List(Of Avanco)
    End Class

    ''' <summary>
    ''' Holds the same per-item fields as ExcluirAcompanhamentoServicoDeContratoRequest, minus the
    ''' header fields that the batch request supplies once for all entries.
    ''' </summary>
    Public Class Avanco
        <Required()>
        Public Property item_contrato As Integer
        <Required()>
        Public Property servico As String
        Public Property quantidade As Double
        Public Property sequencia As String
        Public Property codigo_estrutura As String
        Public Property codAec As Integer
    End Class

    <Validator(GetType(ConsultarAcompExecContratoPorContratoEServicoRequestValidation))>
    Public Class ConsultarAcompExecContratoPorContratoEServicoRequest
        ''' <summary>
        ''' Short limits Empresa to -32768..32767, while the other requests use Integer for their
        ''' company code.
        ''' </summary>
        <Required()>
        Public Property Empresa() As Short
        <Required()>
        Public Property Contrato() As Integer
        <Required()>
        Public Property Servico() As String
    End Class

    <Validator(GetType(ConsultarAcompExecContratoPorServicoRequestValidation))>
    Public Class ConsultarAcompExecContratoPorServicoRequest
        <Required()>
        Public Property Empresa() As Short
        <Required()>
        Public Property Servico() As String
    End Class

    ''' <summary>
    ''' Valor is a String, so any result returned with the success flag and message arrives as text.
    ''' </summary>
    Public Class AcompanharContratoResponse
        Public Property Sucesso As Boolean
        Public Property Mensagem As String
        Public Property Valor As String
    End Class

    ''' <summary>
    ''' Each rule is wrapped in When so that it is registered only for a non-Nothing field, which
    ''' leaves every field optional here and enforces only a maximum length.
    ''' </summary>
    Public Class AcompanharServicoOrcadoRequestValidation
        Inherits AbstractValidator(Of AcompanharServicoOrcadoRequest)

        Public Sub New()
            ' Worked example: obra "12345" has 5 characters and passes, "123456" fails with this
            ' message, and Nothing skips the rule entirely.
            [When](Function(c) Not IsNothing(c.obra), Sub()
                                                        RuleFor(Function(c) c.obra) _
                                                            .MaximumLength(5) _
                                                            .WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)

            [When](Function(c) Not IsNothing(c.servico), Sub()
                                                           RuleFor(Function(c) c.servico) _
                                                            .MaximumLength(10) _
                                                            .WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                                                       End Sub)

            [When](Function(c) Not IsNothing(c.item), Sub()
                                                        RuleFor(Function(c) c.item) _
                                                            .MaximumLength(50) _
                                                            .WithMessage("O código do item deve ter no máximo 50 caracteres.")
                                                    End Sub)

            [When](Function(c) Not IsNothing(c.periodo), Sub()
                                                           RuleFor(Function(c) c.periodo) _
                                                            .MaximumLength(10) _
                                                            .WithMessage("O período deve ter no máximo 10 caracteres.")
                                                       End Sub)

            ' usuario_logado has the tightest limit here at 8 characters, so "usuario01" (9
            ' characters) fails while "usuario1" passes.
            [When](Function(c) Not IsNothing(c.usuario_logado), Sub()
                                                                  RuleFor(Function(c) c.usuario_logado) _
                                                                .MaximumLength(8) _
                                                                .WithMessage("O código do usuário deve ter no máximo 8 caracteres.")
                                                              End Sub)

            ' sequencia and codExternoIntegracao share the 20-character limit, and an empty string
            ' passes because its length is 0.
            [When](Function(c) Not IsNothing(c.sequencia), Sub()
                                                             RuleFor(Function(c) c.sequencia) _
                                                             .MaximumLength(20) _
                                                             .WithMessage("A sequência deve ter no máximo 20 caracteres.")
                                                         End Sub)

            [When](Function(c) Not IsNothing(c.codExternoIntegracao), Sub()
                                                                        RuleFor(Function(c) c.codExternoIntegracao) _
                                                                        .MaximumLength(20) _
                                                                        .WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")
                                                                    End Sub)
        End Sub

    End Class

End Namespace
