' Installment item that DVQPorObra.parcelas lists. It is a slimmer view than DVQ, and it types the
' process status and document type with enums imported from UAU.Pagamentos.AppServices.DTO.
Imports UAU.Pagamentos.AppServices.DTO

Namespace UAUApi.Models.ProcessoPagamento

    Public Class DVQParcelas

        Public Property numero_processo As Integer
        Public Property numero_parcela As Integer
        Public Property codigo_empresa As Integer
        Public Property nome_empresa As String
        Public Property codigo_obra As String
        Public Property nome_obra As String
        Public Property valor_total As Double
        Public Property status_d As String
        Public Property status_v As String
        Public Property status_q As String
        ''' <summary>
        ''' JsonIgnore drops the three user fields when Newtonsoft reads or writes JSON, so clients
        ''' see the status values but not who set them.
        ''' </summary>
        <Newtonsoft.Json.JsonIgnore>
        Public Property usuarioStatus_d As String
        <Newtonsoft.Json.JsonIgnore>
        Public Property usuarioStatus_v As String
        <Newtonsoft.Json.JsonIgnore>
        Public Property usuarioStatus_q As String
        Public Property codigo_departamento As String
        ''' <summary>
        ''' Without a StringEnumConverter, Newtonsoft writes these enums as their numeric values.
        ''' </summary>
        Public Property status_processo As StatusParcela
        Public Property tipo_DocProcesso As TipoProcesso
        Public Property adiantamento_parcela As Integer
        Public Property valor_parcela As Double

    End Class

End Namespace
