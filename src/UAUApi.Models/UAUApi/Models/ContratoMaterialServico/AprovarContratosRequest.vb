' Carries a batch approval of contracts: the outer request holds a list of per-contract entries
' plus the department, role, justification and logged user, and each entry repeats those fields
' beside its company, obra, contract and value.
Namespace UAUApi.Models.ContratoMaterialServico
Public Class AprovarContratosRequest

    ''' <summary>
    ''' Has no initializer, so the list is Nothing until the caller sets it.
    ''' </summary>
    Public Property contratos As List(Of AprovarContratoRequest)

    Public Property departamento As String
    Public Property cargo As String
    Public Property cod_justificativa As Integer
    Public Property obs_justificativa As String
    Public Property usuario_logado As String

End Class

Public Class AprovarContratoRequest

    Public Property cod_empresa As Integer
    Public Property cod_obra As String
    Public Property cod_contrato As Integer
    Public Property valor_contrato As Double
    Public Property usuario_logado As String
    Public Property departamento As String
    Public Property cargo As String
    Public Property cod_justificativa As Integer
    Public Property obs_justificativa As String

End Class
End Namespace
