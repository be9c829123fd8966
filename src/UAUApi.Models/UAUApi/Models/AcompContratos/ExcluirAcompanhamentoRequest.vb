' Wraps a full Acompanhamento alongside scalar fields resembling its Cod_aec, Status_aec and
' Serv_aec. Nothing here keeps those fields equal to the embedded values.
Namespace UAUApi.Models.AcompContratos
Public Class ExcluirAcompanhamentoRequest
    ''' <summary>
    ''' acomp is a reference that starts as Nothing, so it must be assigned before its members are
    ''' read.
    ''' </summary>
    Public Property acomp As Acompanhamento
    Public Property codigo_obra As String
    Public Property mes_pl As Date
    Public Property codigoacompanhamento_servico As Int32
    Public Property codigo_empresa As Int32
    Public Property usuario_logado As String
    Public Property contrato As Int32
    Public Property cod_aec As Int32
    Public Property status_acomp As Byte
    Public Property codMed_medicao As Int32
    Public Property serv_acomp As String
End Class
End Namespace
