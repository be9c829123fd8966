' Plain data classes for company records and for the payloads of company queries. Two of the
' request classes are tied to FluentValidation validators through the Validator attribute, so
' integrations that honour that attribute check them before use. The other request classes carry
' no rules, so any value they receive is passed on unchecked.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Empresa
Public Class Empresa

#Region "Propriedades"

    ''' <summary>
    ''' Short limits the code to -32768 through 32767, narrower than the Integer codes used by
    ''' _Empresa and DadosBasicosEmpresa.
    ''' </summary>
    Public Property Codigo_emp As Short
    Public Property Desc_emp As String
    Public Property CGC_emp As String
    Public Property IE_emp As String
    Public Property InscrMunic_emp As String
    Public Property Endereco_emp As String
    Public Property Fone_emp As String

#End Region

End Class

Public Class _Empresa

    Public Property Num_emp As Integer
    Public Property Descr_emp As String
    Public Property Cpf_emp As String
    Public Property Ender_emp As String
    Public Property Setor_emp As String
    Public Property Cidade_emp As String
    Public Property Uf_emp As String
    Public Property Cep_emp As String
    Public Property ReferEnd_emp As String
    ''' <summary>
    ''' Date is a non-nullable value type here, so an unset date holds the type's default value
    ''' rather than Nothing. The same holds for every other Date property in this class.
    ''' </summary>
    Public Property Datacad_emp As Date
    Public Property Status_emp As Byte
    Public Property Email_emp As String
    Public Property EndWWW_emp As String
    Public Property AtInat_emp As Byte
    Public Property DataAlt_emp As Date
    Public Property NomeFant_emp As String
    Public Property Anexos_emp As Byte
    Public Property InscrMunic_emp As String
    Public Property InscrEst_emp As String
    Public Property Estacoes_emp As Integer
    Public Property Obs_emp As String
    Public Property UsrCad_emp As String
    Public Property UsrAlt_emp As String
    Public Property Contato_emp As String
    Public Property QtdeHora_emp As Integer
    Public Property VlrHora_emp As Decimal
    Public Property DataUltAtualizacao_emp As Date
    Public Property ClienteVinculado_emp As Boolean
    Public Property VlrHoraFac_emp As Decimal
    Public Property VlrHoraFacExc_emp As Decimal
    Public Property TipoCobranca_emp As Boolean
    Public Property DataContrato_emp As Date
    Public Property EstacoesUso_emp As Integer
    Public Property DataAltEstUso_emp As Date
    Public Property UsrResp_emp As String
    Public Property VlrHoraContrato_emp As Decimal
    Public Property QtdeHoraContrato_emp As Integer
    Public Property IndiceReajuste_emp As String
    Public Property DistanciaSede_emp As Decimal
    Public Property DataCancelamento_emp As Date
    Public Property PermitirLicExcedentes_emp As Boolean
    Public Property UsrRespComercial_emp As String
    Public Property TpVlrHrPadrao_emp As Byte
    Public Property CobrarKmRodado_emp As Byte
    Public Property ValorKmRodado_emp As Decimal

End Class

Public Class ConsultarEmpresaPorChaveRequest
    Public Property num_emp As Integer
End Class

Public Class ConsultarConfigEmpresaRequest
    Public Property empresa As Integer
    Public Property config As String
End Class

Public Class ConsultarEmpresasPorUsuarioRequest
    Public Property usuario_logado As String
End Class


''' <summary>
''' The attribute names the validator type, so attribute-aware validation builds
''' ConsultarEmpresaRequestValidator for this request.
''' </summary>
<FluentValidation.Attributes.Validator(GetType(ConsultarEmpresaRequestValidator))>
Public Class ConsultarEmpresaRequest
    Public Property codigoEmpresa As Integer
End Class

Public Class ConsultarEmpresaRequestValidator
    Inherits FluentValidation.AbstractValidator(Of ConsultarEmpresaRequest)

    Public Sub New()
        ' For an Integer, NotEmpty rejects only the default value. A codigoEmpresa of 0 fails with
        ' this message, while negative codes pass.
        RuleFor(Function(c) c.codigoEmpresa).NotEmpty.WithMessage("O campo código da empresa não pode estar vazio ")

    End Sub
End Class

<FluentValidation.Attributes.Validator(GetType(ConsultarDadosBasicosEmpresasPorFiltroRequestValidator))>
Public Class ConsultarDadosBasicosEmpresasPorFiltroRequest
    Public Property Empresa As Integer?

    Public Property DescricaoEmpresa As String

    Public Property Cnpj As String

    ''' <summary>
    ''' A non-nullable Integer is never null, so zero is rejected only by the NotEmpty rule in the
    ''' validator below.
    ''' </summary>
    <Required>
    Public Property LimitarRetornoEm As Integer

End Class

Public Class ConsultarDadosBasicosEmpresasPorFiltroRequestValidator
    Inherits FluentValidation.AbstractValidator(Of ConsultarDadosBasicosEmpresasPorFiltroRequest)

    Public Sub New()
        RuleFor(Function(x) x.Empresa).Cascade(FluentValidation.CascadeMode.Continue).GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")
        ' Length rules skip null, so an omitted description is accepted. "ab" fails because it is
        ' shorter than 3 characters, and "abc" passes.
        RuleFor(Function(c) c.DescricaoEmpresa).MinimumLength(3).WithMessage("A descrição da empresa deve possuir no mínimo 3 caracteres.")
        ' Like the description rule, a missing Cnpj passes and only a present value shorter than 3
        ' characters is rejected.
        RuleFor(Function(y) y.Cnpj).MinimumLength(3).WithMessage("A cnpj da empresa deve possuir no mínimo 3 caracteres.")
        ' NotEmpty treats 0 as empty, so LimitarRetornoEm = 0 is rejected. A negative value is not
        ' caught by this rule.
        RuleFor(Function(c) c.LimitarRetornoEm).Cascade(FluentValidation.CascadeMode.Continue).NotEmpty.WithMessage("O campo limitarRetornoEm não pode estar vazio e não pode ser zero (0) !")
    End Sub
End Class

Public Class DadosBasicosEmpresa

    Public Property Codigo As Integer
    Public Property Cnpj As String
    Public Property RazaoSocial As String
    Public Property InscricaoMunicipal As String
    Public Property InscricaoEstadual As String
    Public Property Cep As String
    Public Property Endereco As String
    Public Property Bairro As String
    Public Property Cidade As String
    Public Property Uf As String
    Public Property Email As String
    Public Property Natureza As String

End Class

End Namespace
