' Flattens one row that mixes the item's own _aec fields with emp, obr, cont, pes and cger
' columns, and nests an fvs list of FVS objects. Codes such as Cod_aec, Contrato_aec and
' CodGeral_aec are Nullable(Of Integer), so a missing value stays Nothing rather than 0.
Namespace UAUApi.Models.AcompanhamentosServicos.APP

Public Class Servicos
    Public Property Cod_aec As Nullable(Of Integer)
    Public Property Contrato_aec As Nullable(Of Integer)
    Public Property Item_aec As Integer
    Public Property Serv_aec As String
    Public Property Sequencia_aec As Integer
    Public Property CodItem_aec As String
    ''' <summary>
    ''' Both dates stay plain strings; nothing in this class parses or validates them.
    ''' </summary>
    Public Property DtInicio_aec As String
    Public Property DtFim_aec As String
    Public Property Qtde_aec As Double
    Public Property Porc_aec As Integer
    Public Property Empresa_aec As Integer
    Public Property CodGeral_aec As Nullable(Of Integer)
    Public Property Desc_emp As String
    Public Property Cod_obr As String
    Public Property Descr_obr As String
    Public Property Preco_itens As Double
    Public Property ValorTotal As Double
    Public Property CodPes_cont As Nullable(Of Integer)
    Public Property Nome_pes As String
    Public Property Objeto_cont As String
    Public Property Anexos_aec As Nullable(Of Integer)
    Public Property Status_aec As Integer
    Public Property Codigo_cger As String
    Public Property Desc_cger As String
    Public Property fvs As List(Of FVS)

End Class

End Namespace
