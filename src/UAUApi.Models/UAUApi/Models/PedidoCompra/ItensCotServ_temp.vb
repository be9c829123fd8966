' Carries one row of values as public auto-properties with no methods or validation, so any rule
' on these fields lives in the code that fills or reads it.
Namespace UAUApi.Models.PedidoCompra
Public Class ItensCotServ_temp
    ''' <summary>
    ''' Nullable(Of Byte) takes 0 to 255 or Nothing; reading .Value while it is Nothing throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Property NumOrca_ServTemp As Nullable(Of Byte)
    Public Property ItemOrca_ServTemp As String
    Public Property ItemPl_ServTemp As String
    Public Property MesPl_ServTemp As Nullable(Of Date)
    Public Property ProdPl_ServTemp As Nullable(Of Integer)
    Public Property ContratoPl_ServTemp As Nullable(Of Integer)
    Public Property ItemPed_ServTemp As Nullable(Of Short)
    Public Property UsrDel_Servtemp As String
    Public Property DataDel_Servtemp As Nullable(Of Date)
    ''' <summary>
    ''' Unlike the nullable flags around it, this Byte cannot be Nothing and reads 0 until set, as
    ''' do Estagio_ServTemp and Confirmado_ServTemp.
    ''' </summary>
    Public Property Excluido_Servtemp As Byte
    Public Property Cap_ServTemp As String
    Public Property CategMovFin_ServTemp As String
    Public Property Anexos_ServTemp As Nullable(Of Byte)
    Public Property Anexo_ServTemp As Nullable(Of Byte)
    Public Property Contrato_ServTemp As Nullable(Of Integer)
    Public Property NumAditivo_ServTemp As Nullable(Of Integer)
    Public Property Origem_ServTemp As Nullable(Of Byte)
    Public Property DataAlt_ServTemp As Nullable(Of Date)
    Public Property QuemAlt_ServTemp As String
    Public Property Data_ServTemp As Nullable(Of Date)
    ''' <summary>
    ''' Empresa_ServTemp and NumPedido_ServTemp are non-nullable, so a new instance reports 0 for
    ''' both rather than a missing value.
    ''' </summary>
    Public Property Empresa_ServTemp As Short
    Public Property Obra_ServTemp As String
    Public Property NumPedido_ServTemp As Integer
    Public Property Serv_ServTemp As String
    Public Property Cotacao_ServTemp As Nullable(Of Integer)
    Public Property Unid_ServTemp As String
    Public Property DtInicio_ServTemp As Nullable(Of Date)
    Public Property Qtde_ServTemp As Nullable(Of Double)
    Public Property Estagio_ServTemp As Byte
    Public Property Confirmado_ServTemp As Byte
    Public Property QuemConf_ServTemp As String
    Public Property PrecoOrc_ServTemp As Nullable(Of Double)
    Public Property DataConf_ServTemp As Nullable(Of Date)
    Public Property Especificacao_ServTemp As String
    Public Property Obs_ServTemp As String
    Public Property Cotada_ServTemp As Nullable(Of Byte)
    Public Property QtdeCot_ServTemp As Nullable(Of Double)
    ''' <summary>
    ''' Kept apart from DtInicio_ServTemp, so either date can be set or left Nothing on its own.
    ''' </summary>
    Public Property DtInicioOrig_ServTemp As Nullable(Of Date)
End Class
End Namespace
