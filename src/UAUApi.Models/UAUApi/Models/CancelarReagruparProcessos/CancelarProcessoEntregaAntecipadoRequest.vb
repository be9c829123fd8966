Namespace UAUApi.Models.CancelarReagruparProcessos
''' <summary>
''' Both fields are Strings; dadosprocessos_json is kept as raw text, and no parsing happens in this
''' class.
''' </summary>
Public Class CancelarProcessoEntregaAntecipadoRequest
    Public Property dadosprocessos_json As String
    Public Property num_processo As String
End Class
End Namespace
