' Holds the sale-side data of an installment (Parcela) for XML serialization, with every element
' written unqualified, plus a few totals computed from its lists. Most members are plain
' auto-properties. The computed totals read Recebimentos or DescontosDeCusta each time they are
' accessed, so whichever list a getter uses must be non-null first, or the LINQ call throws. Each
' sum is rounded to two decimals only after adding. The Depositado flag of each Recebimento splits
' the totals: deposited receipts (Sim) feed the confirmed discount totals, and undeposited ones
' (Nao) feed the unconfirmed custas discount.
Imports System.Xml.Serialization

Namespace ObjetosDeNegocio.Venda
    Partial Public Class Parcela
        Implements IDisposable


#Region " Dados de Venda "

#Region "Capas"

        ''' <summary>
        ''' The Cap properties are free-form strings. Nothing in this part of the class reads,
        ''' parses or validates them; they only travel through serialization.
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapPrincipal As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapAcrescimo As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapCorrecao As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapCorrecaoAtraso As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapDesconto As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapDescontoAntecipacao As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapDescontoCondicional As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapDescontoCusta As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapJuros As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapJurosAtraso As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapMulta As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapRepasse As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CapTaxaBoleto As String
#End Region

        ''' <summary>
        ''' TipoDaCusta is a raw Integer, while the custa flags below use the SimNao and OrigemCusta
        ''' enums, which XmlSerializer writes by member name rather than by number.
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoDaCusta As Integer
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property OrigemCusta As Enumeradores.EnumeradoresVenda.OrigemCusta
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarMultaCusta As Enumeradores.EnumeradoresVenda.SimNao
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarJurosAtrasoCusta As Enumeradores.EnumeradoresVenda.SimNao
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarTaxaAdministracaoCusta As Enumeradores.EnumeradoresVenda.SimNao
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarImpostoCusta As Enumeradores.EnumeradoresVenda.SimNao
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarCorrecaoCusta As Enumeradores.EnumeradoresVenda.SimNao
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property RepassarValorLocadorCusta As Enumeradores.EnumeradoresVenda.SimNao
        ''' <summary>
        ''' Unconfirmed custas discount, recomputed on every read and never stored. For a received
        ''' installment it is taken from the receipts; otherwise it comes from the planned
        ''' DescontosDeCusta. A receipt whose Depositado is neither Sim nor Nao counts in neither
        ''' this total nor ValorDescontoCustaConfirmado.
        ''' </summary>
        <XmlIgnore>
        Public ReadOnly Property ValorDescontoCusta As Decimal
            Get
                ' Any ParcelaRecebida value other than Nao takes the receipt branch, not just Sim.
                ' Only undeposited receipts are summed, so this total together with
                ' ValorDescontoCustaConfirmado covers each Sim or Nao receipt exactly once.
                ' Example: undeposited shares of 10.005 and 5.00 sum to 15.005, which Math.Round's
                ' default to-even rounding turns into 15.00.
                If ParcelaRecebida <> Enumeradores.EnumeradoresVenda.SimNao.Nao Then
                    Return Math.Round(Me.Recebimentos.Where(Function(recebimento) recebimento.Depositado = Enumeradores.EnumeradoresVenda.SimNao.Nao).Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeCustas).Sum(), 2)
                Else
                    ' With no receipts to draw on, the planned discounts are summed instead. An
                    ' empty list sums to 0, but a null DescontosDeCusta throws here.
                    Return Math.Round(Me.DescontosDeCusta.Select(Function(desconto) desconto.Valor).Sum(), 2)
                End If
            End Get
        End Property

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ObservacaoCusta As String

        ''' <summary>
        ''' Backing store for PadraoCobranca. The property's getter and setter pass the value
        ''' through unchanged, so reading and writing either one is equivalent.
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Private _padraoCobranca As Integer

        ''' <summary>
        ''' Neste campo é armazenado o padrão de cobrança da parcela. Seu tipo é o enum UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoParcela
        ''' </summary>
        ''' <remarks>
        ''' Utilizado para retornar o campo ConfigPadraoCobranca da tabela PARCELAS do UAU.
        ''' </remarks>
        Public Property PadraoCobranca As Integer
            Get
                Return _padraoCobranca
            End Get
            Set(value As Integer)
                _padraoCobranca = value
            End Set
        End Property

        ''' <summary>
        ''' Neste campo é armazenado o Tipo de Seguro da Parcela.
        ''' </summary>
        ''' <remarks>
        ''' Utilizado para retornar o campo CODIGOTIPODESEGURO da tabela PARCELAS do UAU.
        ''' - 0 - Consumidor
        ''' - 1 - Empresarial
        ''' - 2 - Misto
        ''' - 3 - Nenhum
        ''' </remarks>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoSeguro As Enumeradores.EnumeradoresVenda.TipoDeSeguro?

        ''' <summary>
        ''' Neste campo são armazenadas as custas que serão descontadas da parcela
        ''' </summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        <XmlArrayItem("DescontoDeCusta", Form:=Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property DescontosDeCusta As List(Of DescontoDeCustas)

        ''' <summary>
        ''' Neste campo sao armazenados os impostos descontados da parcela
        ''' </summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        <XmlArrayItem("DescontoDeImposto", Form:=Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property DescontosDeImposto As List(Of DescontoDeImposto)

        ''' <summary>
        ''' Neste campo são armazenadas as informações pertinentes ao Desconto Condicional
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DadosDescontoCondicional As DescontoCondicional

        ''' <summary>
        ''' Neste campo é armazenado o valor do desconto condicional
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoCondicional As Decimal

        ''' <summary>
        ''' Neste campo é armazenado o valor do desconto condicional confirmado
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoCondicionalConfirmado As Decimal

        ''' <summary>
        ''' Sums the custas-discount share of deposited receipts only, so the value rises as
        ''' receipts are marked Sim and moves out of ValorDescontoCusta. Example: deposited shares
        ''' of 3.10 and 2.20 give 5.30. It is read-only and computed, never persisted.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property ValorDescontoCustaConfirmado() As Decimal
            Get
                Return Math.Round(Me.Recebimentos.Where(Function(recebimento) recebimento.Depositado = Enumeradores.EnumeradoresVenda.SimNao.Sim).Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeCustas).Sum(), 2)
            End Get
        End Property

        ''' <summary>
        ''' Same rule as ValorDescontoCustaConfirmado but over the tax-discount share. No
        ''' unconfirmed counterpart is computed here; DescontosDeImposto is not read by any getter
        ''' in this part of the class.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property ValorDescontoImpostoConfirmado() As Decimal
            Get
                Return Math.Round(Me.Recebimentos.Where(Function(recebimento) recebimento.Depositado = Enumeradores.EnumeradoresVenda.SimNao.Sim).Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeImposto).Sum(), 2)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the confirmed discount totals, this and the other Confirmado values below are
        ''' stored values. Whatever sets them must keep them consistent with the receipts, because
        ''' nothing here derives them.
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorPrincipalConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorAcrescimo As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorAcrescimoConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDesconto As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCorrecaoAtraso As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCorrecaoAtrasoConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCorrecaoEmbutida As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCorrecaoEmbutidaConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorJurosAtraso As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorJurosAtrasoConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorJurosContrato As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorJurosContratoConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorJurosContratoEmbutido As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorJurosContratoEmbutidoConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorMulta As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorMultaConfirmado As Decimal

        ''' <summary>
        ''' ValorPrincipalPrice and ValorJurosPrice are excluded from XML, so they exist only in
        ''' memory and come back as 0 after a serialize and deserialize round trip.
        ''' </summary>
        <XmlIgnore>
        Public Property ValorPrincipalPrice As Decimal

        <XmlIgnore>
        Public Property ValorJurosPrice As Decimal

        <XmlIgnore>
        Public ReadOnly Property ValorTaxaBoletoConfirmado As Decimal
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Propriedade para demarcar o valor de correção de uma parcela em relatórios
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCorrecao As Decimal

        ''' <summary>
        ''' Propriedade para demarcar o valor de correção confirmado de uma parcela em relatórios
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCorrecaoConfirmado As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoAdiantamento As Decimal

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoAdiantamentoConfirmado As Decimal

        ''' <summary>
        ''' Source list for TotalRecebimentos and both confirmed discount totals; it must be
        ''' assigned before those getters run. With IsNullable False, a null entry gets no nil
        ''' element.
        ''' </summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        <XmlArrayItem("Recebimento", Form:=Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Recebimentos As List(Of Recebimento)

        ''' <summary>
        ''' Serialized as a wrapper element holding one Prorrogacao element per extension; no getter
        ''' in this part of the class reads the list.
        ''' </summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        <XmlArrayItem("Prorrogacao", Form:=Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Prorrogacoes As List(Of ProrrogacaoDaParcela)

        ''' <summary>
        ''' Usuário que quitou o recebimento da parcela.
        ''' </summary>
        ''' <remarks>
        ''' Usado para a exibição de recebimentos.
        ''' </remarks>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UsuarioRecebeu As String

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UsuarioCedeuDesconto As String

        ''' <summary>
        ''' The "date" data type writes only the calendar date, so any time-of-day part is dropped
        ''' when serialized.
        ''' </summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataInicioPeriodoAluguel As Date?

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property GrupoDescontoPontuacao As Integer?

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property RecebimentoPontuacao As Int16?

#End Region

#Region " Geradas Através do CalculoParcelas "

        ''' <summary>
        ''' Adds the Valor of every receipt, deposited or not, then rounds to two decimals. Example:
        ''' 100.004 and 50.003 sum to 150.007, which becomes 150.01. As a read-only property that is
        ''' not a collection, XmlSerializer leaves it out even without XmlIgnore, and a null
        ''' Recebimentos makes the Sum call throw.
        ''' </summary>
        Public ReadOnly Property TotalRecebimentos As Decimal
            Get
                Return Math.Round(Me.Recebimentos.Sum(Function(recebimento) recebimento.Valor), 2)
            End Get
        End Property

#End Region

    End Class 'Parcela
End Namespace 'Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
