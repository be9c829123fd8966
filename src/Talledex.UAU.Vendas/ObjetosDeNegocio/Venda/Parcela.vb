' Holds the data of one installment of a sale as fields behind get/set properties, and
' XmlSerializer reads and writes most of them as unqualified elements. Properties marked XmlIgnore
' are left out of that XML, so they come back at their default values after a round-trip. The
' class owns its child collections (DescontosDeCusta, DescontosDeImposto, Recebimentos,
' Prorrogacoes) and a list of inconsistency messages. Dispose cascades to each child and then
' empties every collection. ValorDescontoImposto is the one derived value here. It reads
' ParcelaRecebida to choose whether the tax discount comes from the discount list or from the
' receipts that are not yet deposited.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema
Imports Talledex.UAU.Vendas.Enumeradores

Namespace ObjetosDeNegocio.Venda
Partial Public Class Parcela
    Implements IDisposable
#Region "Atributo de dispose"
    ''' <summary>
    ''' Guard for the dispose pattern. It only becomes True at the end of a Dispose(True) pass, so
    ''' later calls do nothing and children are never disposed twice.
    ''' </summary>
    Private disposed As Boolean = False
#End Region

#Region "Membros"
    ''' <summary>
    ''' Created in the constructor and never reassigned, so it is never Nothing on an instance built
    ''' with New. Dispose empties it but keeps the instance.
    ''' </summary>
    Private _inconsistencias As List(Of String)

    Private _NumeroParcela As Integer
    Private _NumeroParcelaGeral As Integer
    ''' <summary>
    ''' Decides which source ValorDescontoImposto sums. Only the value Nao selects
    ''' DescontosDeImposto; every other value selects Recebimentos.
    ''' </summary>
    Private _ParcelaRecebida As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao
    Private _OrigemParcela As Integer
    Private _NumeroDoGrupoDaParcela As Integer
    Private _TotalParcelasDoGrupo As Integer
    ''' <summary>
    ''' Kept as its own serialized value next to TotalParcelasDoGrupo. Nothing in this class keeps
    ''' the two in step.
    ''' </summary>
    Private _TotalParcelasDoGrupoInformado As Integer
    Private _TipoParcela As String
    Private _TipoRecebimento As String
    Private _NumeroDoRecebimento As String
    ''' <summary>
    ''' Nullable, so a missing receipt date stays Nothing rather than becoming Date.MinValue.
    ''' </summary>
    Private _DataRecebimento As System.Nullable(Of Date)
    Private _DataCalculoReajuste As System.Nullable(Of Date)
    Private _ValorPrincipal As Decimal
    Private _ValorResiduo As Decimal

    ' Datas
    Private _DataCadastro As System.Nullable(Of Date)
    Private _DataVencimento As System.Nullable(Of Date)
    Private _DataPrimeiraParcelaGrupo As System.Nullable(Of Date)
    Private _DataProrrogacao As System.Nullable(Of Date)

    ''' <summary>
    ''' This field and BeginEndPrice only hold enum values here. No logic in this class reads them.
    ''' </summary>
    Private _Amortizacao As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeAmortizacao
    Private _BeginEndPrice As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.ReferenciaDeAmortizacao

    Private _FrequenciaVencimento As String

    ' Juros
    Private _DataInicioPrimeiroJuros As System.Nullable(Of Date)
    ''' <summary>
    ''' Stored as Double, unlike the Decimal money fields. Whatever arithmetic uses these rates
    ''' inherits binary floating-point rounding.
    ''' </summary>
    Private _TaxaPrimeiroJuros As Double
    Private _DataInicioSegundoJuros As System.Nullable(Of Date)
    Private _TaxaSegundoJuros As Double

    ' Reajuste
    Private _DataInicioReajuste As System.Nullable(Of Date)
    Private _IndiceReajuste As String
    Private _GrupoPlanoIndexador As Integer

    ' Campos de cobrança residencia:
    Private _CobrarJurosPrimeiroPeriodo As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao
    ''' <summary>
    ''' Plain Integer with no range check. Negative or zero values are stored as given.
    ''' </summary>
    Private _DiasCarenciaMultaJurosAtraso As Integer
    Private _DiasCarenciaCorrecaoAtraso As Integer

    ' Prata
    Private _CobrarJurosProRata As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao

    ' Campos de parcela Administrativa
    Private _CobrarJurosProRataPrimeiroMes As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao
    Private _MeioRecebimentoPreferencial As Integer
    Private _ClienteCobrancaNum As Integer
    ''' <summary>
    ''' Held as Double although it is a number rather than a money amount. Very large values may not
    ''' keep every digit exactly.
    ''' </summary>
    Private _NumNFVinculada As Double

    ' Campos de CAPs

    ' Custa
    ' _padraoCobranca stands with its property PadraoCobranca in Parcela.2.vb.
#If False Then
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Private _padraoCobranca As Integer
#End If



    'Geradas para uso com o cálculo de price dinamico.

    ' #1033468

    ' Em parcelas de aluguel, existirá um período que este pode ter como referência

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Creating the inconsistency list here is what lets Inconsistencias be read without a null
    ''' check. A parameterless constructor is also what XmlSerializer needs to rebuild the object.
    ''' </summary>
    Public Sub New()
        _inconsistencias = New List(Of String)()
    End Sub

    ' Este Dispose vai chamar o Dispose dos atributos do tipo IDisposable abaixo para liberar
    ' recursos durante o processamento das liberações de memória do .NET
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Makes repeated Dispose calls harmless: after one full pass the whole body is skipped.
        If Not Me.disposed Then
            ' Dispose(False) does nothing at all, not even set the flag. All cleanup is managed
            ' objects, which must not be touched from a finalizer path.
            If disposing Then
                ' Each child is disposed inside the loop and the list is cleared only afterwards.
                ' Clearing during the For Each would change the collection being enumerated and
                ' raise InvalidOperationException. The null test covers a collection that was
                ' never assigned.
                If Me.DescontosDeCusta IsNot Nothing Then
                    For Each item As DescontoDeCustas In Me.DescontosDeCusta
                        item.Dispose()
                    Next
                    ' Emptying the list drops the references to the disposed children, so a later
                    ' read of this collection sees no disposed items.
                    Me.DescontosDeCusta.Clear()
                End If

                ' Same dispose-then-clear sequence as DescontosDeCusta, applied to the tax
                ' discounts.
                If Me.DescontosDeImposto IsNot Nothing Then
                    For Each item As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoDeImposto In Me.DescontosDeImposto
                        item.Dispose()
                    Next
                    Me.DescontosDeImposto.Clear()
                End If

                ' The receipts are disposed and cleared the same way. After this,
                ' ValorDescontoImposto on a received installment sums an empty sequence and
                ' returns 0.
                If Me.Recebimentos IsNot Nothing Then
                    For Each item As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Recebimento In Me.Recebimentos
                        item.Dispose()
                    Next
                    Me.Recebimentos.Clear()
                End If

                ' The extension records follow the same dispose-then-clear sequence.
                If Me.Prorrogacoes IsNot Nothing Then
                    For Each item As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.ProrrogacaoDaParcela In Me.Prorrogacoes
                        item.Dispose()
                    Next
                    Me.Prorrogacoes.Clear()
                End If
                ' Outras coleções
                If (_inconsistencias IsNot Nothing) Then
                    ' Only cleared, never set to Nothing, so Inconsistencias still returns an
                    ' empty list after disposal.
                    _inconsistencias.Clear()
                End If

                ' Set last, so an exception thrown by a child's Dispose leaves the flag False and
                ' a later call retries the whole cascade.
                Me.disposed = True
            End If
        End If
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Runs the full managed cleanup. A derived class that overrides Dispose(Boolean) is
        ' reached through this call.
        Me.Dispose(True)
        ' Tells the GC not to run a finalizer for this object, since the managed cleanup has
        ' already happened.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Propriedades"

    ''' <summary>
    ''' ReadOnly only stops the reference from being replaced. Callers add and remove messages
    ''' directly on the returned list, which is the same instance every time.
    ''' </summary>
    Public ReadOnly Property Inconsistencias As List(Of String)
        Get
            Return _inconsistencias
        End Get

    End Property
#End Region

    ''' <summary>
    ''' Unqualified makes XmlSerializer write the element without a namespace prefix. Every
    ''' serialized property here uses the same form, so the whole object shares one element layout.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroParcela() As Integer
        Get
            Return _NumeroParcela
        End Get
        Set(ByVal value As Integer)
            _NumeroParcela = value

        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroParcelaGeral() As Integer
        Get
            Return _NumeroParcelaGeral
        End Get
        Set(ByVal value As Integer)
            _NumeroParcelaGeral = value

        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ParcelaRecebida() As Enumeradores.EnumeradoresVenda.SimNao
        Get
            Return _ParcelaRecebida
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.SimNao)
            _ParcelaRecebida = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property OrigemParcela() As Integer
        Get
            Return _OrigemParcela
        End Get
        Set(ByVal value As Integer)
            _OrigemParcela = value
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML, so after deserialization the group number is 0 until code sets it again.
    ''' </summary>
    <XmlIgnore()>
    Public Property NumeroDoGrupoDaParcela() As Integer
        Get
            Return _NumeroDoGrupoDaParcela
        End Get
        Set(ByVal value As Integer)
            _NumeroDoGrupoDaParcela = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TotalParcelasDoGrupo() As Integer
        Get
            Return _TotalParcelasDoGrupo
        End Get
        Set(ByVal value As Integer)
            _TotalParcelasDoGrupo = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TotalParcelasDoGrupoInformado() As Integer
        Get
            Return _TotalParcelasDoGrupoInformado
        End Get
        Set(ByVal value As Integer)
            _TotalParcelasDoGrupoInformado = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TipoParcela() As String
        Get
            Return _TipoParcela
        End Get
        Set(ByVal value As String)
            _TipoParcela = value
        End Set
    End Property
    ''' <summary>
    ''' Not serialized. After an XML round-trip this is Nothing.
    ''' </summary>
    <XmlIgnore()>
    Public Property TipoRecebimento() As String
        Get
            Return _TipoRecebimento
        End Get
        Set(ByVal value As String)
            _TipoRecebimento = value
        End Set
    End Property
    ''' <summary>
    ''' Not serialized either, so it is also Nothing after deserialization.
    ''' </summary>
    <XmlIgnore()>
    Public Property NumeroDoRecebimento() As String
        Get
            Return _NumeroDoRecebimento
        End Get
        Set(ByVal value As String)
            _NumeroDoRecebimento = value
        End Set
    End Property
    ''' <summary>
    ''' DataType "date" makes XmlSerializer write only the calendar date, so any time-of-day part is
    ''' lost on a round-trip. A Nothing value is written as an empty element or left out, depending
    ''' on the serializer's nullable handling.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataRecebimento() As System.Nullable(Of Date)
        Get
            Return _DataRecebimento
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataRecebimento = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataCalculoReajuste() As System.Nullable(Of Date)
        Get
            Return _DataCalculoReajuste
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataCalculoReajuste = value
        End Set
    End Property
    ''' <summary>
    ''' Decimal keeps money amounts exact in base ten, unlike the Double rate fields.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorPrincipal() As Decimal
        Get
            Return _ValorPrincipal
        End Get
        Set(ByVal value As Decimal)
            _ValorPrincipal = value
        End Set
    End Property
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorResiduo() As Decimal
        Get
            Return _ValorResiduo
        End Get
        Set(ByVal value As Decimal)
            _ValorResiduo = value
        End Set
    End Property

    ''' <summary>
    ''' Has no backing field and always returns zero, whatever the installment's state. Being
    ''' read-only and ignored, it is neither written nor read by XmlSerializer.
    ''' </summary>
    <XmlIgnore()> ' #1444087 - Objeto body ao receber json deserializado jogava erro  Explicit conversion from type 'System.Int64' to type 'Talledex.UAU.Vendas.Services_dll.DTOs.Parcela' is not valid
    Public ReadOnly Property ValorTaxaBoleto() As Decimal
        Get
            Return Decimal.Zero
        End Get
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataCadastro() As System.Nullable(Of Date)
        Get
            Return _DataCadastro
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataCadastro = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized date-only like the other Date properties. A due date that carries a time
    ''' component loses it in XML.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataVencimento() As System.Nullable(Of Date)
        Get
            Return _DataVencimento
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataVencimento = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataPrimeiraParcelaGrupo() As System.Nullable(Of Date)
        Get
            Return _DataPrimeiraParcelaGrupo
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataPrimeiraParcelaGrupo = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataProrrogacao() As System.Nullable(Of Date)
        Get
            Return _DataProrrogacao
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataProrrogacao = value
        End Set
    End Property


    ''' <summary>
    ''' XmlSerializer writes enum properties by member name, so renaming a member of this enum
    ''' changes the XML and breaks reading older documents.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Amortizacao() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeAmortizacao
        Get
            Return _Amortizacao
        End Get
        Set(ByVal value As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeAmortizacao)
            _Amortizacao = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property BeginEndPrice() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.ReferenciaDeAmortizacao
        Get
            Return _BeginEndPrice
        End Get
        Set(ByVal value As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.ReferenciaDeAmortizacao)
            _BeginEndPrice = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as free text with no format check in this class.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property FrequenciaVencimento() As String
        Get
            Return _FrequenciaVencimento
        End Get
        Set(ByVal value As String)
            _FrequenciaVencimento = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataInicioPrimeiroJuros() As System.Nullable(Of Date)
        Get
            Return _DataInicioPrimeiroJuros
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataInicioPrimeiroJuros = value
        End Set
    End Property

    ''' <summary>
    ''' The unit and scale of the rate are not enforced here. Any Double, including negatives, is
    ''' accepted.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TaxaPrimeiroJuros() As Double
        Get
            Return _TaxaPrimeiroJuros
        End Get
        Set(ByVal value As Double)
            _TaxaPrimeiroJuros = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataInicioSegundoJuros() As System.Nullable(Of Date)
        Get
            Return _DataInicioSegundoJuros
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataInicioSegundoJuros = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TaxaSegundoJuros() As Double
        Get
            Return _TaxaSegundoJuros
        End Get
        Set(ByVal value As Double)
            _TaxaSegundoJuros = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataInicioReajuste() As System.Nullable(Of Date)
        Get
            Return _DataInicioReajuste
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            _DataInicioReajuste = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a string, with no check against a list of known indexes in this class.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property IndiceReajuste() As String
        Get
            Return _IndiceReajuste
        End Get
        Set(ByVal value As String)
            _IndiceReajuste = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property GrupoPlanoIndexador() As Integer
        Get
            Return _GrupoPlanoIndexador
        End Get
        Set(ByVal value As Integer)
            _GrupoPlanoIndexador = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CobrarJurosPrimeiroPeriodo() As Enumeradores.EnumeradoresVenda.SimNao
        Get
            Return _CobrarJurosPrimeiroPeriodo
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.SimNao)
            _CobrarJurosPrimeiroPeriodo = value
        End Set
    End Property
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property DiasCarenciaMultaJurosAtraso() As Integer
        Get
            Return _DiasCarenciaMultaJurosAtraso
        End Get
        Set(ByVal value As Integer)
            _DiasCarenciaMultaJurosAtraso = value
        End Set
    End Property
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property DiasCarenciaCorrecaoAtraso() As Integer
        Get
            Return _DiasCarenciaCorrecaoAtraso
        End Get
        Set(ByVal value As Integer)
            _DiasCarenciaCorrecaoAtraso = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same SimNao enum as ParcelaRecebida, so it serializes by member name as well.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CobrarJurosProRata() As Enumeradores.EnumeradoresVenda.SimNao
        Get
            Return _CobrarJurosProRata
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.SimNao)
            _CobrarJurosProRata = value
        End Set
    End Property
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CobrarJurosProRataPrimeiroMes() As Enumeradores.EnumeradoresVenda.SimNao
        Get
            Return _CobrarJurosProRataPrimeiroMes
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.SimNao)
            _CobrarJurosProRataPrimeiroMes = value
        End Set
    End Property
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property MeioRecebimentoPreferencial() As Integer
        Get
            Return _MeioRecebimentoPreferencial
        End Get
        Set(ByVal value As Integer)
            _MeioRecebimentoPreferencial = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ClienteCobrancaNum() As Integer
        Get
            Return _ClienteCobrancaNum
        End Get
        Set(ByVal value As Integer)
            _ClienteCobrancaNum = value
        End Set
    End Property
    ''' <summary>
    ''' Setter stores the value as given. No rounding or conversion to an integer happens here.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumNFVinculada() As Double
        Get
            Return _NumNFVinculada
        End Get
        Set(ByVal value As Double)
            _NumNFVinculada = value
        End Set
    End Property

    ''' <summary>
    ''' Recomputed on every read from the current collections and never cached. If the installment
    ''' is not received (Nao), it sums ValorDoDescontoDeImposto() over DescontosDeImposto. Otherwise
    ''' it sums ValorPercentualDoDescontoDeImposto over receipts whose Depositado is Nao. Empty
    ''' sequences sum to 0. A collection that is Nothing makes Select or Where throw
    ''' ArgumentNullException. The total is rounded to two places with Math.Round's default to-even
    ''' rule, so 2.125 becomes 2.12 and 2.375 becomes 2.38.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property ValorDescontoImposto As Decimal
        Get
            Return Math.Round(If(Me.ParcelaRecebida = Enumeradores.EnumeradoresVenda.SimNao.Nao,
                                  DescontosDeImposto.Select(Function(desconto) desconto.ValorDoDescontoDeImposto()).Sum,
                                  Recebimentos.Where(Function(recebimento) recebimento.Depositado = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao).
                                      Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeImposto).Sum), 2)
        End Get
    End Property

End Class

End Namespace
