' Holds the values of one update request as a plain property bag with no behavior of its own. Only
' codigo carries a DataAnnotations Required rule; any other checks come from the FluentValidation
' validator named in the class attribute. Nested lists of UnidadeInsumo and ComposicaoSubstituir
' travel with the main record, and most flags and numbers are nullable, so an unset value stays
' Nothing.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.InsumosGeral
''' <summary>
''' FluentValidation's attribute-based integration reads this to pick
''' InsumosGeralAtualizacaoValidation when validating an instance.
''' </summary>
<Validator(GetType(InsumosGeralAtualizacaoValidation))>
Public Class InsumosGeralAtualizacao
    ''' <summary>
    ''' Required rejects Nothing, an empty string and, by default, a whitespace-only string.
    ''' </summary>
    <Required>
    Public Property codigo As String

    Public Property descricao As String
    ''' <summary>
    ''' No initializer, so the list is Nothing until assigned, and code reading it must allow for
    ''' that.
    ''' </summary>
    Public Property unidadesInsumo As List(Of UnidadeInsumo)
    Public Property preco As String
    ''' <summary>
    ''' Nullable value types such as this one stay Nothing when unset, which differs from an
    ''' explicit False or 0.
    ''' </summary>
    Public Property inativarVincUnidPadraoSubstituida As Boolean?
    Public Property CategoriaDoInsumo As String
    Public Property grupo As String
    Public Property status As Byte?
    Public Property codigoInsumoSubstituirNasComposicoes As String
    Public Property ComposicoesSubstituir As List(Of ComposicaoSubstituir)

    Public Property NCM As String
    Public Property CEST As String
    Public Property aplicacao As String
    Public Property controlarPrecoMeta As Boolean?
    Public Property CAP As String
    Public Property CAPAplicacaoMaterial As String
    Public Property CAPEstorno As String
    Public Property CAPTransacaoFinanceira As String
    Public Property categoriaMovFin As String
    Public Property confirmado As Byte?
    Public Property diasDeCompra As String
    Public Property diasUtilizacao As String
    Public Property numeroDeCompras As String
    Public Property diasEntrega As String
    Public Property numeroPagamentos As String
    Public Property tipoPagamento As String
    Public Property controle As String
    Public Property controlaEstoque As Byte?
    Public Property pagamentoSobre As Byte?
    Public Property dataCotacao As Date?
    Public Property frequenciaCompra As String
    Public Property comoPagar As String
    Public Property calcEncargo As Byte?
    Public Property controlaFVM As Boolean?
    Public Property patrimonio As Byte?
    Public Property depreciacao As String
    Public Property grupoDeInsumos As String
    Public Property rateioParaMecanicos As Double?
    Public Property indicadorUtilBem As Byte?
    Public Property capacidadeDiariaTrabalho As String
    Public Property marcaModelo As String
    Public Property subgrupo As Integer?
    Public Property itemManutencao As Boolean?
    Public Property porcQtdeExcedidaEntrega As String
    Public Property porcPrecoExcedidoEntrega As String
    Public Property porcPrecoReduzidoEntrega As String
    Public Property verificacaoSGQ As Byte?
    Public Property criterioVerificacaoSGQ As String
    Public Property especificacaoSGQ As String
    Public Property identificacaoSGQ As String
    Public Property orientacaoSGQ As String
    Public Property observacaoSGQ As String
End Class
End Namespace
