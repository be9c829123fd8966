' Declares request models that carry key fields (empresa, obra and an orcamento number) plus
' payload fields for querying, inserting, changing and deleting records. Most classes are tied to
' a FluentValidation validator through the Validator attribute, so their rules live in those
' validator types rather than here. Inheritance shares key shapes: the service requests extend
' ConsultarServicoOrcamentoPorChaveRequest, and the structure requests add a sequencia on top of
' it. Wrapper classes hold lists of single requests so several can be sent at once.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Orcamento

    #If False Then ' repeat of ConsultarServicoOrcamentoPorOrcamentoRequest; the copy in ConsultarServicoOrcamentoPorOrcamentoRequest.vb is built
    <Validator(GetType(ConsultarServicoOrcamentoPorOrcamentoRequestValidation))>
    Public Class ConsultarServicoOrcamentoPorOrcamentoRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property numOrcamento As Integer
        Public Property tipoItem As Byte
    End Class
    #End If

    #If False Then ' repeat of ExcluirServicoOrcamentoRequest; the copy in ExcluirServicoOrcamentoRequest.vb is built
    <Validator(GetType(ExcluirServicoOrcamentoRequestValidation))>
    Public Class ExcluirServicoOrcamentoRequest
        Inherits ConsultarServicoOrcamentoPorChaveRequest
        Public Property usuario As String
    End Class
    #End If

    ''' <summary>
    ''' Adds the usuario, quantity, date range and description to the inherited service key; any
    ''' checks on these values come from InserirServicoOrcamentoRequestValidation.
    ''' </summary>
    <Validator(GetType(InserirServicoOrcamentoRequestValidation))>
    Public Class InserirServicoOrcamentoRequest
        Inherits ConsultarServicoOrcamentoPorChaveRequest
        Public Property usuario As String
        Public Property quantidade As Double
        ''' <summary>
        ''' dataInicio and dataFim are non-nullable Date, so an omitted value stays at Date's
        ''' default of 1/1/0001 rather than Nothing.
        ''' </summary>
        Public Property dataInicio As Date
        Public Property dataFim As Date
        Public Property descricaoServico As String
    End Class

    Public Class ServicosOrcamentoRequest
        ''' <summary>
        ''' Starts the list empty so code can add items at once without a Nothing check; a
        ''' deserializer may still assign a different list.
        ''' </summary>
        Public Sub New()
            ServicosOrcamento = New List(Of InserirServicoOrcamentoRequest)
        End Sub
        Public Property ServicosOrcamento As List(Of InserirServicoOrcamentoRequest)
    End Class

    ''' <summary>
    ''' Same fields as the insert request except descricaoServico.
    ''' </summary>
    <Validator(GetType(AlterarServicoOrcamentoRequestValidation))>
    Public Class AlterarServicoOrcamentoRequest
        Inherits ConsultarServicoOrcamentoPorChaveRequest
        Public Property usuario As String
        Public Property quantidade As Double
        Public Property dataInicio As Date
        Public Property dataFim As Date
    End Class

    <Validator(GetType(ConsultarEstruturaOrcaPorChaveRequestValidation))>
    Public Class ConsultarEstruturaOrcaPorChaveRequest
        Inherits ConsultarServicoOrcamentoPorChaveRequest


        ''' <summary>
        ''' Required here is a DataAnnotations attribute, applied independently of the
        ''' FluentValidation validator named above. Every class that inherits from this one,
        ''' including the structure insert and delete requests, carries this requirement.
        ''' </summary>
        <Required>
        Public Property sequencia As String
    End Class


    ''' <summary>
    ''' Declares no members of its own; its purpose is to bind a separate validator to the same key
    ''' shape.
    ''' </summary>
    <Validator(GetType(ExcluirEstruturaServicoDeOrcamentoRequestValidation))>
    Public Class ExcluirEstruturaServicoDeOrcamentoRequest
        Inherits ConsultarEstruturaOrcaPorChaveRequest
    End Class

    Public Class ExcluirEstruturasDeServicoDeOrcamentoRequest
        Public Sub New()
            EstruturasDeServicoDeOrcamento = New List(Of ExcluirEstruturaServicoDeOrcamentoRequest)
        End Sub
        Public Property EstruturasDeServicoDeOrcamento As List(Of ExcluirEstruturaServicoDeOrcamentoRequest)
    End Class

    Public Class EstruturasDeServicoDeOrcamentoRequest
        Public Sub New()
            EstruturasDeServicoDeOrcamento = New List(Of InserirEstruturaServicoDeOrcamentoRequest)
        End Sub
        Public Property EstruturasDeServicoDeOrcamento As List(Of InserirEstruturaServicoDeOrcamentoRequest)
    End Class

    ''' <summary>
    ''' Gets sequencia and the service key by inheritance, so its key spans both levels.
    ''' </summary>
    <Validator(GetType(InserirEstruturaServicoDeOrcamentoRequestValidation))>
    Public Class InserirEstruturaServicoDeOrcamentoRequest
        Inherits ConsultarEstruturaOrcaPorChaveRequest
        Public Property tipoEstrutura As Byte
        <Required>
        Public Property codigo As String
        Public Property qtde As Double
        Public Property valor As Double
        Public Property usuario As String
    End Class

    ''' <summary>
    ''' Key only, with no item type or sequence, so it addresses a whole orcamento.
    ''' </summary>
    <Validator(GetType(ConsultarServicoOrcadoDesintegradoValidation))>
    Public Class ConsultarServicoOrcadoDesintegrado
        Public Property empresa As Short
        Public Property obra As String
        Public Property numOrcamento As Integer
    End Class

    <Validator(GetType(ConsultarInsumosPorChaveRequestValidation))>
    Public Class ConsultarInsumosPorChaveRequest
        Public Property empresa As Short
        Public Property obra As String
        ''' <summary>
        ''' This key field is named orcamento, not numOrcamento as in the service requests, so
        ''' callers must use this name.
        ''' </summary>
        Public Property orcamento As Integer
        Public Property composicao As String
    End Class

    <Validator(GetType(ManterInsumoOrcamentoRequestValidation))>
    Public Class ManterInsumoOrcamentoRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property orcamento As Integer
        Public Property composicao As String
        Public Property insumo As String
        Public Property usuario As String
        ''' <summary>
        ''' These four fields are nullable, so a request can leave them as Nothing. In the
        ''' non-nullable Double fields of the service requests, an omitted value reads as 0 instead.
        ''' </summary>
        Public Property quantidade As Double?
        Public Property preco As Double?
        Public Property tipoInsumo As Byte?
        Public Property encargo As Byte?
    End Class

    Public Class InsumosOrcamentoRequest
        Public Sub New()

            InsumosOrcamento = New List(Of ManterInsumoOrcamentoRequest)
        End Sub
        Public Property InsumosOrcamento As List(Of ManterInsumoOrcamentoRequest)
    End Class

End Namespace
