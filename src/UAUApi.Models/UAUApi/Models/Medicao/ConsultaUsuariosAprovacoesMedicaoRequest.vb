' Pairs one measurement key with a list of user names.
Namespace UAUApi.Models.Medicao
    Public Class ConsultaUsuariosAprovacoesMedicaoRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property cod_medicao As String
        ''' <summary>
        ''' Stays Nothing unless the caller sets it.
        ''' </summary>
        Public Property usuarios As List(Of String)
    End Class
End Namespace
