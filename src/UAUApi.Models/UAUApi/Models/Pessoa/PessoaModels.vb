' Holds the person data shapes (individual, company, phone), the request and response for changing
' a person's default bank account, and the FluentValidation rules for the requests. Each request
' class names its validator through the FluentValidation Validator attribute, so a validator
' factory that reads that attribute can build the validator from the request type. DataAnnotations
' Required marks sit beside those rules on the same properties. None of the models carry behaviour
' of their own.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Pessoa
''' <summary>
''' Most fields are Nullable, so a value that is never set stays Nothing; renda is a plain Double,
''' so a missing income reads as 0 rather than Nothing.
''' </summary>
Public Class PessoaFisica
    Public Property lotacao As String
    Public Property cargo As String
    Public Property dataAdmissão As Nullable(Of DateTime)
    Public Property correspondencia As Nullable(Of Byte)
    Public Property estadoCivil As Nullable(Of Byte)
    Public Property numeroDocumento As String
    Public Property tipoDocumento As String
    Public Property dataDocumento As Nullable(Of DateTime)
    Public Property sexo As Nullable(Of Byte)
    Public Property nacionalidade As String
    Public Property numeroDependentes As Nullable(Of Byte)
    Public Property nomePai As String
    Public Property dataNascimentoPai As Nullable(Of DateTime)
    Public Property nomeMae As String
    Public Property dataNascimentoMae As Nullable(Of DateTime)
    Public Property naturalidade As String
    Public Property codigoNacao As String
    Public Property grauInstrucao As String
    Public Property codigoRaça As String
    Public Property codigoSituacaoMilitar As String
    Public Property ufNascimento As String
    Public Property cidadeNatal As Nullable(Of Integer)
    Public Property fatorRh As String
    Public Property regimeCasamento As Nullable(Of Byte)
    Public Property numeroCDI As String
    Public Property numeroProfissao As Nullable(Of Integer)
    Public Property uniaoEstavel As Nullable(Of Boolean)
    Public Property detalheNacionalidade As Nullable(Of Byte)
    Public Property codigoNacaoOrigem As String
    Public Property codigoMunicipioNascimento As Nullable(Of Integer)
    Public Property indicativoFiscal As Nullable(Of Byte)
    Public Property codigoFormaTributacao As String
    Public Property renda As Double
    Public Property moeda As String
End Class

Public Class PessoaJuridica
    Public Property contato As String
    Public Property contato2 As String
    Public Property inscricaoSuframa As String
    Public Property naturezaJuridica As Nullable(Of Byte)
    Public Property optanteSimples As Nullable(Of Boolean)
    Public Property registroAns As String
End Class

''' <summary>
''' tipo is a plain Short, so a phone whose type is never set has tipo 0.
''' </summary>
Public Class PessoaTelefone
    Public Property numero As String
    Public Property ddd As String
    Public Property Complemento As String
    Public Property tipo As Short
End Class


''' <summary>
     ''' Response do serviço Alterar Conta Padrão
     ''' </summary>
Public Class ResponseAlterarContaPadrao
    Public Property Mensagem As String
    Public Property ContaAtual As ResponseConta
End Class

''' <summary>
''' Carries the same bank, branch and account fields as RequestAlterarContaPadrao, plus the Padrao
''' flag.
''' </summary>
Public Class ResponseConta
    Public Property CodigoBanco As Integer
    Public Property Agencia As String
    Public Property Conta As String
    Public Property Padrao As Boolean
End Class

''' <summary>
''' Request do serviço Alterar Conta Padrão
''' </summary>
<Validator(GetType(AlterarContaPadraoResquestValidation))>
Public Class RequestAlterarContaPadrao
    <Required>
    Public Property CodigoPessoa As Integer
    <Required>
    Public Property CodigoBanco As Integer
    <Required>
    Public Property Agencia As String
    <Required>
    Public Property Conta As String
End Class

''' <summary>
''' This is the validator that the Validator attribute on RequestAlterarContaPadrao points to.
''' </summary>
Public Class AlterarContaPadraoResquestValidation
    Inherits AbstractValidator(Of RequestAlterarContaPadrao)

    Sub New()
        ' CodigoPessoa is an Integer, so the boxed value IsNothing receives is never Nothing and
        ' this rule always runs; an unset value is 0 and fails GreaterThan(0).
        [When](Function(c) Not IsNothing(c.CodigoPessoa), Sub()
                                                            RuleFor(Function(c) c.CodigoPessoa).GreaterThan(0).WithMessage("O código da pessoa deve ser numérico e maior que zero.")
                                                        End Sub)

        [When](Function(c) Not IsNothing(c.CodigoBanco), Sub()
                                                           RuleFor(Function(c) c.CodigoBanco).GreaterThan(0).WithMessage("O código do Banco deve ser numérico e maior que zero.")
                                                       End Sub)

        ' Agencia is a String, so this When does skip Nothing; only an empty or whitespace value
        ' reaches NotEmpty and fails, e.g. "" yields "A Agência é obrigatória.".
        [When](Function(c) Not IsNothing(c.Agencia), Sub()
                                                       RuleFor(Function(c) c.Agencia).NotEmpty.WithMessage("A Agência é obrigatória.")
                                                   End Sub)

        [When](Function(c) Not IsNothing(c.Conta), Sub()
                                                     RuleFor(Function(c) c.Conta).NotEmpty.WithMessage("A Conta é obrigatória.")
                                                 End Sub)
    End Sub
End Class

''' <summary>
''' Request do serviço Consulta Telefone
''' </summary>
<Validator(GetType(ConsultarTelefonesResquestValidation))>
Public Class RequestConsultaTelefone
    <Required>
    Public Property Numero As Integer
End Class

''' <summary>
''' As with CodigoPessoa, the When around Numero is always true for an Integer, so any Numero of 0
''' or less, e.g. -5, fails with the person-code message.
''' </summary>
Public Class ConsultarTelefonesResquestValidation
    Inherits AbstractValidator(Of RequestConsultaTelefone)

    Sub New()
        [When](Function(c) Not IsNothing(c.Numero), Sub()
                                                      RuleFor(Function(c) c.Numero).GreaterThan(0).WithMessage("O código da pessoa deve ser numérico e maior que zero.")
                                                  End Sub)
    End Sub
End Class

''' <summary>
''' This is a second validator for the same request type; the Validator attribute on
''' RequestConsultaTelefone names ConsultarTelefonesResquestValidation, not this class.
''' </summary>
Public Class RequestConsultaTelefoneValidator : Inherits AbstractValidator(Of RequestConsultaTelefone)
    Sub New()
        ' StopOnFirstFailure would stop at NotNull, but an Integer is never null, so only the
        ' range check decides: 0 fails with "...entre 1 e 2147483647", while 1 up to
        ' Integer.MaxValue passes, the same set GreaterThan(0) accepts.
        RuleFor(Function(x) x.Numero) _
           .Cascade(CascadeMode.StopOnFirstFailure) _
           .NotNull().WithMessage("O código da pessoa não pode estar vazio.") _
           .InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da pessoa deve estar no intervalo entre 1 e " & CStr(Integer.MaxValue))
    End Sub
End Class

End Namespace
