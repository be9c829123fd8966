' Holds the data for recording progress on a contract service, including a per-material
' applied-quantity list; declared Partial, so other declarations of the class may add members.
Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace UAUApi.Models.AcompanhamentosServicos
Partial Public Class AcompanharContratoRequest
    Public Property empresa As String
    Public Property obra As String
    Public Property produto As Integer
    Public Property contrato As Integer
    Public Property servico As String
    Public Property descricaoServico As String
    ''' <summary>
    ''' Typed as Date here, unlike the string mes used by the other progress requests.
    ''' </summary>
    Public Property mes As Date
    Public Property usuario As String
    Public Property contratoVinculado As Integer
    Public Property ordem As Integer
    Public Property etapa As String
    Public Property observacao As String
    Public Property aplicacaoMaterial As List(Of QtdAplicadaPorMaterial)

End Class
End Namespace
