' Plain request and data classes for boleto (bank payment slip) operations, plus two
' FluentValidation validators. None of the classes has behaviour of its own, and only two are
' bound to a validator: ConsultarStatusBoletoRequest and AlterarDataVencimentoRequest. Most
' requests identify a boleto by a bank code and a seu numero pair. The type of that pair differs
' between classes, so values move between them through explicit conversion.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.BoletoServices
    ''' <summary>
    ''' Holds a single text field with no validator, so any string, including Nothing, reaches
    ''' whatever consumes it.
    ''' </summary>
    Public Class ObterLinhaDigitavelRequest
        Public Property codigode_barras As String
    End Class

    Public Class ObterMensagemDoBoletoRequest
        ''' <summary>
        ''' Here the pair is Long and Short. ObterQtdTitularRequest carries the same names as
        ''' strings.
        ''' </summary>
        Public Property seu_numero As Long
        Public Property cod_banco As Short
        Public Property cod_empresa As Short
        Public Property instrucao As String
        Public Property carteira As String
    End Class

    Public Class ConsultarBoletosReimpressaoRequest
        Public Property empresa As Integer

        Public Property obra As String

        Public Property num_venda As Integer

        Public Property naomostraboleto_vencido As Boolean

        Public Property mostrarApenasUltimoBoleto As Boolean

    End Class

    ''' <summary>
    ''' All fields are strings, so digit and code values are carried as text with no format rule
    ''' applied in this file.
    ''' </summary>
    Public Class GerarBoletoDoBancoCorrespondenteRequest
        Public Property ident_banco As String
        Public Property dig_banco As String
        Public Property logo_banco As String
        Public Property cedente_banco As String
        Public Property campo_livre As String
        Public Property carteira As String
    End Class

    Public Class ObterQtdTitularRequest
        ''' <summary>
        ''' Both keys are strings here, unlike the numeric cod_banco and seu_numero in
        ''' ObterMensagemDoBoletoRequest.
        ''' </summary>
        Public Property cod_banco As String
        Public Property seu_numero As String
    End Class

    Public Class ObterNomeSacadoRequest
        Public Property nome_sacado As String
        Public Property qtd_titular As Integer
    End Class

    ''' <summary>
    ''' Keys the boleto by nosso_numero rather than seu_numero, unlike most requests here.
    ''' </summary>
    Public Class AtualizarDataEnvioBoletoRequest
        Public Property cod_banco As Integer
        Public Property nosso_numero As Long
    End Class

    ''' <summary>
    ''' The same cod_banco and seu_numero pair as the message request, but with cod_banco widened to
    ''' Integer.
    ''' </summary>
    Public Class GerarPDFBoletoRequest
        Public Property cod_banco As Integer
        Public Property seu_numero As Long
        Public Property ocultar_dados_pessoais As Boolean
    End Class

    ''' <summary>
    ''' Shaped as a result record rather than a request: it joins bank, company, construction
    ''' project and sale fields for one boleto.
    ''' </summary>
    Public Class BoletoCliente
        Public Property dataEmissao As Date
        Public Property valorDocumento As Double
        Public Property codBanco As Integer
        Public Property seuNumero As Long
        Public Property dataVencimento As Date
        Public Property localPgto As String
        Public Property linhaDigitavel As String
        Public Property dataGeracao As Date
        Public Property agCodCedente As String
        Public Property nossoNumero As String
        Public Property instrucao As String
        Public Property carteira As String
        Public Property campoLivre As String
        Public Property nomeBanco As String
        Public Property descricaoEmpresa As String
        Public Property descricaoObra As String
        Public Property codEmpresa As Short
        Public Property obraParcela As String
        Public Property numeroVenda As Integer
        ''' <summary>
        ''' These two dates are Nullable, unlike the other dates here, so they can be Nothing
        ''' instead of the Date default.
        ''' </summary>
        Public Property dataEnvioPorEmail As Nullable(Of Date)
        Public Property dataReenvioPorEmail As Nullable(Of Date)
        Public Property boletoEnviado As String
        Public Property numeroRemessa As Integer
    End Class

    ''' <summary>
    ''' This attribute ties the class to its validator for FluentValidation's attribute-based
    ''' factory. Without it, that factory does not apply these rules.
    ''' </summary>
    <Validator(GetType(ConsultarStatusBoletoRequestValidation))>
    Public Class ConsultarStatusBoletoRequest
        Public Property codigoBanco As Integer
        Public Property seuNumero As Long
    End Class

    Public Class ConsultarStatusBoletoRequestValidation
        Inherits AbstractValidator(Of ConsultarStatusBoletoRequest)

        ''' <summary>
        ''' Rules are registered once in the constructor and run on each Validate call. Because
        ''' codigoBanco is a non-nullable Integer, 0 or -3 passes NotNull and gets the range
        ''' message.
        ''' </summary>
        Public Sub New()
            ' The upper bound is Short.MaxValue even though the property is an Integer: 32767
            ' passes, 32768 fails.
            RuleFor(Function(x) x.codigoBanco).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do banco não pode estar vazio.").InclusiveBetween(1, Short.MaxValue).WithMessage(String.Format("O código do banco deve estar entre 1 e {0}.", Short.MaxValue))
            ' The range covers every positive Long, so this rule only rejects 0 and negatives. For
            ' example, seuNumero 0 gets the range message.
            RuleFor(Function(x) x.seuNumero).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O seu número do boleto não pode estar vazio.").InclusiveBetween(1, Long.MaxValue).WithMessage(String.Format("O seu número do boleto deve estar entre 1 e {0}.", Long.MaxValue))
        End Sub
    End Class

    ''' <summary>
    ''' Carries the same key pair as ConsultarStatusBoletoRequest but has no Validator attribute, so
    ''' no rule set is bound to it here.
    ''' </summary>
    Public Class BoletoStatusRequest
        Public Property codigoBanco As Integer
        Public Property seuNumero As Long
        Public Property status As Integer
        Public Property descricaoStatus As String
        Public Property ocorrencia As Integer
        Public Property descricaoOcorrencia As String

    End Class

    <Validator(GetType(AlterarDataVencimentoRequestValidation))>
    Public Class AlterarDataVencimentoRequest
        ''' <summary>
        ''' These properties are value types and are never null, so the zero, sign and date checks
        ''' sit in the validator below.
        ''' </summary>
        <Required>
        Public Property seuNumero As Long
        <Required>
        Public Property codBanco As Integer
        <Required>
        Public Property codEmpresa As Long
        <Required>
        Public Property novaDataVenc As Date

    End Class

    Public Class AlterarDataVencimentoRequestValidation
        Inherits AbstractValidator(Of AlterarDataVencimentoRequest)

        ''' <summary>
        ''' Example: codEmpresa -5 passes NotEmpty and fails GreaterThan with the "acima de zero"
        ''' message, while 7 passes both.
        ''' </summary>
        Public Sub New()
            ' For a number, NotEmpty rejects 0. So 0 gets the "obrigatório" message and only
            ' negatives reach GreaterThan. The same holds for the next two rules.
            RuleFor(Function(x) x.codBanco).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do banco é obrigatório.").GreaterThan(0).WithMessage("O código do banco deve ser um valor acima de zero.")
            RuleFor(Function(x) x.seuNumero).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O seu número do boleto é obrigatório.").GreaterThan(0).WithMessage("O seu número do boleto deve ser um valor acima de zero.")
            RuleFor(Function(x) x.codEmpresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa é obrigatório.").GreaterThan(0).WithMessage("O código da empresa deve ser um valor acima de zero.")
            ' Must runs before NotEmpty, and the chain stops at the first failure. So an unset
            ' date gets the validity message, never the "obrigatória" one.
            RuleFor(Function(x) x.novaDataVenc).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(data) DataValida(CStr(data))).WithMessage("A nova data de vencimento deve ser válida e anterior a 13/10/2049.").NotEmpty().WithMessage("A nova data de vencimento é obrigatória.")

        End Sub

        ''' <summary>
        ''' The date arrives as text from CStr and is parsed back. An unset Date (year 1, midnight)
        ''' turns into "00:00:00". TryParse would read that as today at midnight, so that exact text
        ''' is rejected first.
        ''' </summary>
        Private Function DataValida(valor As String) As Boolean
            ' CStr formats the Date with the current culture, and TryParse here also uses the
            ' current culture. So a normal date reads back as the same day.
            Dim data As DateTime
            If valor = "00:00:00" OrElse Not DateTime.TryParse(valor, data) Then
                Return False
            Else
                ' The cutoff day is inclusive only at midnight: 2049-10-13 00:00 passes,
                ' 2049-10-13 00:01 fails.
                Return data.CompareTo(Convert.ToDateTime("2049-10-13")) <= 0
            End If

        End Function

    End Class

End Namespace
