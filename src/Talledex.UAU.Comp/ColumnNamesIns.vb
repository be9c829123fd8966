' Defines string constants that name data columns, each spelled exactly like its own identifier,
' so callers can refer to a column without typing the literal. Nothing here reads them. They pair
' with the reflection lookup in the other classes of this document, which puts an underscore
' before a column name to find a private field. For example, passing codigoInsumo to
' ComposicaoSubstituir.SetValueColumnFromRS resolves to its _codigoInsumo field, and unidade,
' unidadePadrao and unidadeAtiva do the same for UnidadeInsumo.
Imports System.Runtime.InteropServices
Imports GTCC = Talledex.ICity.Comum.ComponentesComuns


''' <summary>
''' Hides the class from COM clients even when the assembly itself is marked COM-visible, so only
''' .NET callers see these constants.
''' </summary>
<ComVisibleAttribute(False)> _
Public Class ColumnNamesIns


    ''' <summary>
    ''' Being Const, each value is copied into calling assemblies at compile time, so changing a
    ''' value here needs those callers rebuilt. The value must also keep matching its target field
    ''' name without the underscore, though the lookup ignores case.
    ''' </summary>
    Public Const aplicacao As String = "aplicacao"
    Public Const calcEncargo As String = "calcEncargo"
    Public Const CAP As String = "CAP"
    Public Const capacidadeDiariaTrabalho As String = "capacidadeDiariaTrabalho"
    Public Const CAPAplicacao As String = "CAPAplicacao"
    Public Const CAPEstorno As String = "CAPEstorno"
    Public Const CAPTransacaoFinanceira As String = "CAPTransacaoFinanceira"
    Public Const categoriaMovFin As String = "categoriaMovFin"
    Public Const CEST As String = "CEST"
    Public Const codigo As String = "codigo"
    Public Const comoPagar As String = "comoPagar"
    Public Const confirmado As String = "confirmado"
    Public Const controlarPrecoMeta As String = "controlarPrecoMeta"
    Public Const controle As String = "controle"
    Public Const dataCotacao As String = "dataCotacao"
    Public Const dataCadastro As String = "dataCadastro"
    Public Const depreciacao As String = "depreciacao"
    Public Const descricao As String = "descricao"
    Public Const diasDeCompra As String = "diasDeCompra"
    Public Const diasEntrega As String = "diasEntrega"
    Public Const diasUtilizacao As String = "diasUtilizacao"
    Public Const controlaEstoque As String = "controlaEstoque"
    Public Const frequenciaCompra As String = "frequenciaCompra"
    Public Const grupo As String = "grupo"
    Public Const grupoDeInsumos As String = "grupoDeInsumos"
    Public Const indicadorUtilBem As String = "indicadorUtilBem"
    Public Const itemManutencao As String = "itemManutencao"
    Public Const marcaModelo As String = "marcaModelo"
    Public Const NCM As String = "NCM"
    Public Const numeroDeCompras As String = "numeroDeCompras"
    Public Const numeroPagamentos As String = "numeroPagamentos"
    Public Const pagamentoSobre As String = "pagamentoSobre"
    Public Const patrimonio As String = "patrimonio"
    Public Const preco As String = "preco"
    Public Const rateioParaMecanicos As String = "rateioParaMecanicos"
    Public Const status As String = "status"
    Public Const subgrupo As String = "subgrupo"
    Public Const tipoPagamento As String = "tipoPagamento"
    ''' <summary>
    ''' unidade, unidadeAtiva and unidadePadrao line up with the fields of UnidadeInsumo; not every
    ''' constant here has a matching field in the classes shown.
    ''' </summary>
    Public Const unidade As String = "unidade"
    Public Const unidadeAtiva As String = "unidadeAtiva"
    Public Const unidadePadrao As String = "unidadePadrao"
    Public Const usuario As String = "usuario"
    Public Const usuarioAlteracao As String = "usuarioAlteracao"
    Public Const controlaFVM As String = "controlaFVM"
    Public Const categoriaIns As String = "categoriaIns"
    Public Const codigoInsumoSubstituirNasComposicoes As String = "codigoInsumoSubstituirNasComposicoes"
    Public Const porcQtdeExcedidaEntrega As String = "porcQtdeExcedidaEntrega"
    Public Const porcPrecoExcedidoEntrega As String = "porcPrecoExcedidoEntrega"
    Public Const porcPrecoReduzidoEntrega As String = "porcPrecoReduzidoEntrega"
    Public Const criterioVerificacaoSGQ As String = "criterioVerificacaoSGQ"
    Public Const especificacaoSGQ As String = "especificacaoSGQ"
    Public Const identificacaoSGQ As String = "identificacaoSGQ"
    Public Const orientacaoSGQ As String = "orientacaoSGQ"
    Public Const observacaoSGQ As String = "observacaoSGQ"
    Public Const verificacaoSGQ As String = "verificacaoSGQ"
    ''' <summary>
    ''' These two match the fields of ComposicaoSubstituir and are the names to pass to its
    ''' SetValueColumnFromRS.
    ''' </summary>
    Public Const codigoInsumo As String = "codigoInsumo"
    Public Const codigoComposicao As String = "codigoComposicao"
    Public Const inativarVincUnidPadraoSubstituida As String = "inativarVincUnidPadraoSubstituida"

End Class
