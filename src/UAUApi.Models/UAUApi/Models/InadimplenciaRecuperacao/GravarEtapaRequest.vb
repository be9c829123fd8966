' Carries an etapa's number, overdue-day count, title, description, registration date and status
' for saving.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class GravarEtapaRequest
        Public Property numero_etapa As Integer
        Public Property dias_atraso As Integer
        Public Property titulo_etapa As String
        Public Property desc_etapa As String
        Public Property data_cadastro As Date
        ''' <summary>
        ''' Declared Byte, not the AtivoInativoEtapa enum that ConsultarEtapasRequest uses.
        ''' </summary>
        Public Property ativo_inativo As Byte
    End Class
End Namespace
