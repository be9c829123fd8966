' Request models hold the fields a caller sends for an item and its units, plus a wrapper that
' batches items for update. Classes marked with the Validator attribute are bound to
' FluentValidation validator types. DataAnnotations Required marks codigo, descricao and usuario
' as mandatory. Nullable value types let an omitted field stay Nothing instead of defaulting to
' zero or False.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.InsumosGeral
''' <summary>
''' The attribute names InsumosGeralRequestValidation as the validator that FluentValidation's
''' attribute-based factory resolves for this type.
''' </summary>
<Validator(GetType(InsumosGeralRequestValidation))>
Public Class InsumosGeralRequest
    <Required>
    Public Property codigo As String
    <Required>
    Public Property descricao As String
    Public Property unidade As String
    ''' <summary>
    ''' Each UnidadeInsumo carries its own validator binding, declared on that class.
    ''' </summary>
    Public Property unidadesInsumo As List(Of UnidadeInsumo)
    <Required>
    Public Property usuario As String
    ''' <summary>
    ''' When status is not sent it stays Nothing, so an absent value can be told apart from an
    ''' explicit 0.
    ''' </summary>
    Public Property status As Byte?
    Public Property confirmado As Byte?
    Public Property controlarPrecoMeta As Boolean?
    Public Property diasDeCompra As Short?
    Public Property diasUtilizacao As Short?
    Public Property numeroDeCompras As Short?
    Public Property diasEntrega As Short?
    Public Property numeroPagamentos As Short?
    Public Property tipoPagamento As Byte?
    Public Property controle As Byte?
    Public Property controlaEstoque As Byte?
    Public Property pagamentoSobre As Byte?
    ''' <summary>
    ''' preco is kept as text, so no numeric format or range is enforced by this class.
    ''' </summary>
    Public Property preco As String
    Public Property dataCotacao As Date?
    Public Property frequenciaCompra As String
    Public Property comoPagar As String
    Public Property CAP As String
    Public Property categoriaMovFin As String
    Public Property CAPAplicacaoMaterial As String
    Public Property CAPEstorno As String
    Public Property CAPTransacaoFinanceira As String
    Public Property CategoriaDoInsumo As String
    Public Property NCM As String
    Public Property CEST As String
    Public Property Aplicacao As String
    Public Property grupo As Byte?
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
End Class
<Validator(GetType(ComposicaoSubstituirValidation))>
Public Class ComposicaoSubstituir
    Public Property codigoComposicao As String
End Class

<Validator(GetType(UnidadeInsumoValidation))>
Public Class UnidadeInsumo
    Public Property unidade As String
    Public Property unidadePadrao As Byte?
    Public Property unidadeAtiva As Byte?
End Class

''' <summary>
''' listaInsumosAtualizar groups several update items so they can be sent in one request.
''' </summary>
Public Class InsumosGeralAtualizacaoRequest
    Public Property listaInsumosAtualizar As List(Of InsumosGeralAtualizacao)
End Class

End Namespace
