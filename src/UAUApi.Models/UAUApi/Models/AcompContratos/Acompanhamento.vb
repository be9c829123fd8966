' Declares a mutable record with no logic of its own, made only of auto-implemented properties
' that all end in _aec. ExcluirAcompanhamentoRequest and GravarAcompanhamentoRequest each embed
' one through their acomp property.
Namespace UAUApi.Models.AcompContratos
Public Class Acompanhamento
    Public Property QtdeAcomp_aec As Double
    Public Property TipoTotalizacao_aec As Byte
    Public Property DescrServico_aec As String
    Public Property StatusVincPl_aec As Byte
    Public Property ItemVinculadoPlan_aec As String
    Public Property SeqVincPlan_aec As String
    Public Property QtdeFaltaAcomp_aec As Double
    Public Property ProdVincPlan_aec As System.Int32
    Public Property ContratoVincPlan_aec As System.Int32
    Public Property Empresa_aec As System.Int16
    Public Property Contrato_aec As System.Int32
    Public Property Cod_aec As System.Int32
    ''' <summary>
    ''' From here on, Item_aec and the numeric and date fields are Nullable and start as Nothing.
    ''' The numerics above start at zero, so only these fields can tell an unset value from zero.
    ''' </summary>
    Public Property Item_aec As System.Nullable(Of System.Int16)
    Public Property Serv_aec As String
    Public Property Sequencia_aec As String
    Public Property CodItem_aec As String
    Public Property Qtde_aec As System.Nullable(Of Double)
    ''' <summary>
    ''' Porc_aec is a nullable Byte, so when it is set it holds only 0 to 255.
    ''' </summary>
    Public Property Porc_aec As System.Nullable(Of Byte)
    Public Property DtCriacao_aec As System.Nullable(Of Date)
    Public Property DtInicio_aec As System.Nullable(Of Date)
    Public Property DtFim_aec As System.Nullable(Of Date)
    Public Property Etapa_aec As String
    Public Property Obs_aec As String
    Public Property Status_aec As System.Nullable(Of Byte)
    Public Property Usuario_aec As String
    Public Property CodMed_aec As System.Nullable(Of Int32)
    Public Property Anexos_aec As System.Nullable(Of Byte)
    Public Property CodGeral_aec As System.Nullable(Of Int32)
End Class
End Namespace
