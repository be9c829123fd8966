' Holds the request for saving an incoming XML invoice file and the FluentValidation rules for it;
' the Validator attribute ties the two classes so a FluentValidation integration can find the
' rules for this type.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.NotasFiscais
    <Validator(GetType(SalvarArquivoXMLnotafiscalEntradaRequestValidation))>
    Public Class SalvarArquivoXMLnotafiscalEntradaRequest

        <Required>
        Public Property TipoXML As Int32? = Nothing
        <Required>
        Public Property ArquivoXML As String
    End Class
    Public Class SalvarArquivoXMLnotafiscalEntradaRequestValidation
        Inherits AbstractValidator(Of SalvarArquivoXMLnotafiscalEntradaRequest)

        Public Sub New()

            ' StopOnFirstFailure means a null value reports only the required message and Must
            ' never runs on Nothing; the range is inclusive, so 2 passes and 3 fails.
            RuleFor(Function(x) x.TipoXML).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O campo TipoXML é obrigatório.") _
                .Must(Function(t) t >= 0 AndAlso t <= 2).WithMessage("O tipo XML deve ser 0 - NFe, 1 - CTe, 2 - NFSe.")

        End Sub

    End Class

End Namespace
