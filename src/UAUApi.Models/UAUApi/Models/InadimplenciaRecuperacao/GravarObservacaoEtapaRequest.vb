' Carries an observation's number, its etapa number, text and registration date; an unset date
' stays Date.MinValue.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class GravarObservacaoEtapaRequest
        Public Property numero_obs As Integer
        Public Property numero_etapa As Integer
        Public Property obs_etapa As String
        Public Property data_cadastro As Date
    End Class
End Namespace
