Namespace ObjetosDeNegocio.Venda
    Partial Public Class Venda
        Implements IDisposable

#Region "Propriedades da venda (regras de negócios)"

        Public Property ObraFiscal As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoDeVenda() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeVenda

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property AluguelShopping() As AluguelDeShopping

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DiaDoRepasse() As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorProvisaoCurto() As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorProvisaoLongo() As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapProvisaoCurto() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapProvisaoLongo() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DiasCarenciaCorrecaoPorAtraso() As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property AnteciparCorrecao() As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarJurosPosChave() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataInicioContrato As Date?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataFimContrato As Date?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoDeFianca() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeFianca

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DadosDaFianca1() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DadosDaFianca2() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DadosDaFianca3() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataDaFianca() As Date?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDaFianca() As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NomeSeguroIncendio() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ApoliceSeguroIncendio() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorSeguroIncendio() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataVencimentoSeguroIncendio As Date?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarMultaFracionada() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property AnteciparJurosLinear() As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoImposto() As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PeriodoDeReajuste() As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property HistoricoLancamentoContabilVenda() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property HistoricoLancamentoContabilParcela() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property HistoricoLancamentoContabilJurosCorrecao() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ZerarCorrecaoNegativa() As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarJurosPorAtrasoMensal() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CorrecaoCrescente() As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property EnviarSpedPisCofins() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContratoCaixaEconomicaFederal() As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Atividade() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.Atividade

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorProvisaoCurtoBaixa() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorProvisaoLongoBaixa() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorProvisaoCurtoCessao() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorProvisaoLongoCessao() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapProvisaoCurtoBaixa() As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapProvisaoLongoBaixa() As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property HistoricoLancamentoBaixaProvisao() As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarCorrecaoMaisProrataMesRecebimento() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarJurosAnual() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PeriodoCobrancaDeJuros() As Integer

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorPrestacaoDeServicos() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property AnteciparCorrecaoProximoPeriodo() As Short

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property VendaVinculada() As VendaVinculada

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoUltimaManutencao As Integer?

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TributadoPeloRet() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TributacaoRET() As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoServico() As Integer?

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UtilizarDescontoUltimaParcela() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

#End Region

#Region "Outras propriedades"

        Public ReadOnly Property ValorTotalImposto() As Decimal
            Get
                Return Impostos.Sum(Function(imposto) imposto.ValorImposto())
            End Get
        End Property

        Public ReadOnly Property ValorTotalComissao() As Decimal
            Get
                Return Comissoes.Sum(Function(comissao) comissao.ValorDaComissao)
            End Get
        End Property

#End Region

#Region "Coleções"

        ''' <summary>
        ''' Representa a lista de parâmetros da venda
        ''' </summary>
        Public Property Parametros() As List(Of ParametrosDaVenda)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("Cliente", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Clientes() As List(Of ClienteDaVenda)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("Item", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Itens() As List(Of ItemDaVenda)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("Parcela", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Parcelas() As List(Of Parcela)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("Imposto", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Impostos() As List(Of ImpostoDaVenda)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("Comissao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Comissoes() As List(Of ControleDeComissaoDaVenda)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("VendaFianca", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Fiancas() As List(Of FiancasDaVenda)

        ''' <summary>
        ''' Coleção de seguros da venda.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        <System.Xml.Serialization.XmlArrayItemAttribute("Seguro", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Seguros() As List(Of Seguro)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("PlanoIndexador", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property PlanosIndexadores() As List(Of PlanoIndexadorDaVenda)

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
        System.Xml.Serialization.XmlArrayItemAttribute("Comentario", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Comentarios() As List(Of ComentarioDaVenda)

#End Region

#Region "Novas propriedades referentes a menor valor"
        ''' <summary>
        ''' Informa se a venda veio da importação
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property OrigemImportacao() As Boolean
#End Region

#Region "Novas propriedades referentes ao Financiamento Imobiliario"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property FinanciamentoImobiliario() As VendasFinancImob

#End Region

    End Class
End Namespace
