' Defines requests to insert, delete and query planning services, plus an integrated variant keyed
' by an external code. The FluentValidation Validator attribute ties a class to its validator
' type, so an attribute-based validator factory can find it. Neither delete class carries one.
Imports FluentValidation.Attributes
Namespace UAUApi.Models.Planejamento
<Validator(GetType(InserirServicoPlanejamentoValidation))>
Public Class InserirServicoPlanejamento
    Public Property Empresa As Short
    Public Property Obra As String
    ''' <summary>
    ''' Produto and Contrato are text here, while the other planning requests use integers for them.
    ''' </summary>
    Public Property Produto As String
    Public Property Contrato As String
    Public Property Item As String
    Public Property Servico As String
    Public Property TipoDeCusto As String
    Public Property Usuario As String

End Class

<Validator(GetType(InserirServicoPlanejamentoIntegradoValidation))>
Public Class InserirServicoPlanejamentoIntegrado
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Produto As String
    Public Property Contrato As String
    Public Property Item As String
    Public Property Servico As String
    Public Property TipoDeCusto As String
    ''' <summary>
    ''' This has the same fields as the plain insert plus this code, which is the only field of the
    ''' integrated delete request.
    ''' </summary>
    Public Property CodigoExterno As String
    Public Property Usuario As String

End Class

Public Class ExcluirServicoPlanejamento
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Produto As String
    Public Property Contrato As String
    Public Property Item As String
    Public Property Servico As String

End Class

Public Class ExcluirServicoPlanejamentoIntegrado
    Public Property CodigoExterno As String

End Class

<Validator(GetType(ConsultarServicoPlanejamentoValidation))>
Public Class ConsultarServicoPlanejamento
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Produto As String
    Public Property Contrato As String
    Public Property Item As String
    Public Property Servico As String

End Class
End Namespace
