' Describes one execution record: identifying numbers, a conformity flag, free-text fields and a
' list of EstruturaAnexoBase64 attachments.
Imports UAUApi.Models.Anexo
Namespace UAUApi.Models.FVS
    Public Class ExecucaoFVS
        Public Property Empresa As Int32
        Public Property Contrato As Int32
        Public Property Acompanhamento As Int32
        Public Property Conforme As Boolean
        Public Property Observacao As String
        Public Property Usuario As String
        Public Property Obra As String
        Public Property Servico As String
        ''' <summary>
        ''' Starts as an empty list so callers can add attachments without a null check, though the
        ''' public setter can still replace it with Nothing.
        ''' </summary>
        Public Property Anexos As List(Of EstruturaAnexoBase64) = New List(Of EstruturaAnexoBase64)
        Public Property NumeroFVS As Int32
    End Class
End Namespace
