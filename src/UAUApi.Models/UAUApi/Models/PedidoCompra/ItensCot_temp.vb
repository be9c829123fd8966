' Flat data row for one quotation item, with every column ending in _temp; it has no logic, so all
' rules live in the code that fills and reads it. Some columns are nullable and others are not,
' which changes what an absent value looks like: nullable ones read as Nothing, while value types
' read as 0 or DateTime.MinValue. Callers must therefore test each column according to its
' declared type.
Namespace UAUApi.Models.PedidoCompra
Public Class ItensCot_temp
    Public Property ObraFisc_temp As String
    Public Property NumPedido_temp As Integer
    Public Property PrecoOrc_temp As Double?
    Public Property QuemAlt_temp As String
    Public Property DataAlt_temp As DateTime?
    Public Property ItemPed_Temp As Int16
    ''' <summary>
    ''' Not nullable, unlike DtEntrega_temp, so an unset value is DateTime.MinValue rather than
    ''' Nothing.
    ''' </summary>
    Public Property DtEntregaOrig_temp As DateTime
    Public Property EstoqueOrig_temp As Byte
    Public Property NumContServico_temp As Integer?
    Public Property UsrDel_temp As String
    Public Property DataDel_temp As DateTime?
    Public Property Excluido_temp As Byte
    Public Property CodDeprec_Temp As String
    ''' <summary>
    ''' Anexos_temp and Anexo_temp are separate nullable Byte columns and can hold different values.
    ''' </summary>
    Public Property Anexos_temp As Byte?
    Public Property Anexo_temp As Byte?
    Public Property NumAditivo_Temp As Integer?
    Public Property Unid_temp As String
    Public Property Estoque_temp As Byte
    Public Property DtEntrega_temp As DateTime?
    Public Property Data_temp As DateTime?
    Public Property Empresa_temp As Int16
    Public Property Obra_temp As String
    Public Property Cotacao_temp As Int32
    Public Property Insumo_temp As String
    Public Property Categ_temp As String
    Public Property Cotada_temp As Byte?
    Public Property Marca_Temp As String
    Public Property Capins_temp As String
    Public Property CategMovFin_temp As String
    ''' <summary>
    ''' Not nullable, so an unset value is 0, whereas Qtde_temp can be Nothing.
    ''' </summary>
    Public Property QtdeCot_temp As Double
    Public Property Estagio_temp As Byte
    Public Property Confirmado_temp As Byte
    Public Property QuemConf_temp As String
    Public Property Preco_temp As Double?
    Public Property DataConf_temp As DateTime?
    Public Property OBS_temp As String
    Public Property Qtde_temp As Double?
    Public Property Especificacao_temp As String
    Public Property justificativa_temp As String
    Public Property codJustificativa_temp As String
End Class
End Namespace
