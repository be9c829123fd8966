' Carries one company-group record of sales settings as a flat set of typed values, inheriting
' from Talledex.UAU.DAL.Info and exposed to COM through an AutoDual class interface. Most settings
' are Byte; the rest are Short, Integer, Double or String, with CodGrpEmp_cvge as the String key
' field. Six backing fields are Nullable, yet their properties expose the plain type and unwrap
' with Value, so each of those must be given a value before it is read. Values come in through the
' 34-argument constructor, which routes each one through the overridable setters, or one property
' at a time after the empty constructor.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigVendasGrupoDeEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Backing fields are Protected, not Private, so a derived class can write them directly and
    ''' skip the property setters. That is also the only way a Nullable field can be put back to
    ''' Nothing, because no setter accepts Nothing.
    ''' </summary>
    Protected _CodGrpEmp_cvge As String

    ''' <summary>
    ''' A Byte field reads as 0 until it is assigned. Converting a number above 255 or below 0 to
    ''' Byte throws OverflowException under Visual Basic's default overflow checking.
    ''' </summary>
    Protected _ReservarComProposta_cvge As Byte

    Protected _ConfirmarReservaAluguelComTaxa_cvge As Byte

    Protected _UmaPropostaPorUnidade_cvge As Byte

    Protected _VendaEstruturaComissao_cvge As Byte

    Protected _AlterarComissaoDuranteLanc_cvge As Byte

    Protected _ReceberParcialParcelaOrigem_cvge As Byte

    Protected _MntParcelaEmBanco_cvge As Byte

    Protected _NaoReenviarParcelasEmBanco_cvge As Byte

    ''' <summary>
    ''' Short holds -32768 to 32767 and reads as 0 until it is assigned.
    ''' </summary>
    Protected _DiasExpiracaoBoletoProposta_cvge As Short

    Protected _NaoMostarParcelaEmBanco_cvge As Byte

    Protected _EditarDescontoBoletoAvulso_cvge As Byte

    Protected _BoletoSomenteComIdxLancado_cvge As Byte

    Protected _ExcluirBoletoAoGerarNovo_cvge As Byte

    Protected _DiasExpiracaoBoletoVenda_cvge As Short

    ''' <summary>
    ''' Double reads as 0.0 until it is assigned. A decimal fraction such as 0.1 is stored as binary
    ''' floating point, so it may not compare exactly after arithmetic.
    ''' </summary>
    Protected _TaxaDeBoleto_cvge As Double

    Protected _MesAposCorrecaoResiduo_cvge As Byte

    ''' <summary>
    ''' Integer reads as 0 until it is assigned.
    ''' </summary>
    Protected _StatusPersonCancelaVenda_cvge As Integer

    Protected _OcultarPrecoExtrato_cvge As Byte

    Protected _OcultarTotalExtrato_cvge As Byte

    Protected _OcultarContratoExtrato_cvge As Byte

    ''' <summary>
    ''' Reads as Nothing, not as an empty string, until it is assigned.
    ''' </summary>
    Protected _FreqPadraoVendaRapida_cvge As String

    ''' <summary>
    ''' This is the first of the six Nullable fields. After the empty constructor it holds no value,
    ''' and its property getter throws InvalidOperationException on any read until a value has been
    ''' set.
    ''' </summary>
    Protected _MesesAlterarRespTributos_cvge As Nullable(Of Byte)

    Protected _AlcadaAprovRenegociacao_cvge As Byte

    Protected _NumeroParcelaManutencao_cvge As Byte

    Protected _NaoUtilizarAprovacaoMntVendas_cvge As Byte

    Protected _PermitirBoletoRenegociadoWeb_cvge As Byte

    Protected _DescMoraAlteracaoVencBol_cvge As Byte

    ''' <summary>
    ''' Nullable like the field above, so the same rule applies: set it before reading it through
    ''' the property.
    ''' </summary>
    Protected _PorcentDescMulta_cvge As Nullable(Of Double)

    Protected _PorcentDescJuros_cvge As Nullable(Of Double)

    ''' <summary>
    ''' Nullable Short. Its property returns the unwrapped Short, so an unset field throws on read
    ''' instead of giving 0.
    ''' </summary>
    Protected _DiasParaDescAposVencimento_cvge As Nullable(Of Short)

    Protected _DiasCarenciaDescBoletoAvulso_cvge As Nullable(Of Short)

    Protected _ControlarDiasCarenciaDesconto_cvge As Byte

    ''' <summary>
    ''' This is the last Nullable field. After the full constructor it always holds a value, and
    ''' after the empty constructor it holds none until set.
    ''' </summary>
    Protected _NumCampanhaDesconto_cvge As Nullable(Of Integer)

    ''' <summary>
    ''' Cache for ColumnNames. It stays Nothing until the first call.
    ''' </summary>
    Private _columnNames As _ConfigVendasGrupoDeEmpresa.ConfigVendasGrupoDeEmpresaColumnNames

    ''' <summary>
    ''' Leaves each field at its type default: 0 for Byte, Short, Integer and Double, Nothing for
    ''' the two Strings, and no value for the six Nullable fields.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes each of the 34 settings in field order, using plain non-nullable types. As a result,
    ''' all six Nullable fields hold a value once this overload returns, and it cannot build an
    ''' object with any of them empty.
    ''' </summary>
    Public Sub New(ByVal CodGrpEmp_cvge As String, ByVal ReservarComProposta_cvge As Byte, ByVal ConfirmarReservaAluguelComTaxa_cvge As Byte, ByVal UmaPropostaPorUnidade_cvge As Byte, ByVal VendaEstruturaComissao_cvge As Byte, ByVal AlterarComissaoDuranteLanc_cvge As Byte, ByVal ReceberParcialParcelaOrigem_cvge As Byte, ByVal MntParcelaEmBanco_cvge As Byte, ByVal NaoReenviarParcelasEmBanco_cvge As Byte, ByVal DiasExpiracaoBoletoProposta_cvge As Short, ByVal NaoMostarParcelaEmBanco_cvge As Byte, ByVal EditarDescontoBoletoAvulso_cvge As Byte, ByVal BoletoSomenteComIdxLancado_cvge As Byte, ByVal ExcluirBoletoAoGerarNovo_cvge As Byte, ByVal DiasExpiracaoBoletoVenda_cvge As Short, ByVal TaxaDeBoleto_cvge As Double, ByVal MesAposCorrecaoResiduo_cvge As Byte, ByVal StatusPersonCancelaVenda_cvge As Integer, ByVal OcultarPrecoExtrato_cvge As Byte, ByVal OcultarTotalExtrato_cvge As Byte, ByVal OcultarContratoExtrato_cvge As Byte, ByVal FreqPadraoVendaRapida_cvge As String, ByVal MesesAlterarRespTributos_cvge As Byte, ByVal AlcadaAprovRenegociacao_cvge As Byte, ByVal NumeroParcelaManutencao_cvge As Byte, ByVal NaoUtilizarAprovacaoMntVendas_cvge As Byte, ByVal PermitirBoletoRenegociadoWeb_cvge As Byte, ByVal DescMoraAlteracaoVencBol_cvge As Byte, ByVal PorcentDescMulta_cvge As Double, ByVal PorcentDescJuros_cvge As Double, ByVal DiasParaDescAposVencimento_cvge As Short, ByVal DiasCarenciaDescBoletoAvulso_cvge As Short, ByVal ControlarDiasCarenciaDesconto_cvge As Byte, ByVal NumCampanhaDesconto_cvge As Integer)
        ' Each assignment goes through an Overridable property, so a derived class's overriding
        ' setter runs during this constructor, before the derived constructor body has executed.
        Me.CodGrpEmp_cvge = CodGrpEmp_cvge
        Me.ReservarComProposta_cvge = ReservarComProposta_cvge
        Me.ConfirmarReservaAluguelComTaxa_cvge = ConfirmarReservaAluguelComTaxa_cvge
        Me.UmaPropostaPorUnidade_cvge = UmaPropostaPorUnidade_cvge
        Me.VendaEstruturaComissao_cvge = VendaEstruturaComissao_cvge
        Me.AlterarComissaoDuranteLanc_cvge = AlterarComissaoDuranteLanc_cvge
        Me.ReceberParcialParcelaOrigem_cvge = ReceberParcialParcelaOrigem_cvge
        Me.MntParcelaEmBanco_cvge = MntParcelaEmBanco_cvge
        Me.NaoReenviarParcelasEmBanco_cvge = NaoReenviarParcelasEmBanco_cvge
        Me.DiasExpiracaoBoletoProposta_cvge = DiasExpiracaoBoletoProposta_cvge
        Me.NaoMostarParcelaEmBanco_cvge = NaoMostarParcelaEmBanco_cvge
        Me.EditarDescontoBoletoAvulso_cvge = EditarDescontoBoletoAvulso_cvge
        Me.BoletoSomenteComIdxLancado_cvge = BoletoSomenteComIdxLancado_cvge
        Me.ExcluirBoletoAoGerarNovo_cvge = ExcluirBoletoAoGerarNovo_cvge
        Me.DiasExpiracaoBoletoVenda_cvge = DiasExpiracaoBoletoVenda_cvge
        Me.TaxaDeBoleto_cvge = TaxaDeBoleto_cvge
        Me.MesAposCorrecaoResiduo_cvge = MesAposCorrecaoResiduo_cvge
        Me.StatusPersonCancelaVenda_cvge = StatusPersonCancelaVenda_cvge
        Me.OcultarPrecoExtrato_cvge = OcultarPrecoExtrato_cvge
        Me.OcultarTotalExtrato_cvge = OcultarTotalExtrato_cvge
        Me.OcultarContratoExtrato_cvge = OcultarContratoExtrato_cvge
        Me.FreqPadraoVendaRapida_cvge = FreqPadraoVendaRapida_cvge
        ' The Byte argument is widened implicitly to Nullable(Of Byte) by the setter, so after
        ' this line the field has a value.
        Me.MesesAlterarRespTributos_cvge = MesesAlterarRespTributos_cvge
        Me.AlcadaAprovRenegociacao_cvge = AlcadaAprovRenegociacao_cvge
        Me.NumeroParcelaManutencao_cvge = NumeroParcelaManutencao_cvge
        Me.NaoUtilizarAprovacaoMntVendas_cvge = NaoUtilizarAprovacaoMntVendas_cvge
        Me.PermitirBoletoRenegociadoWeb_cvge = PermitirBoletoRenegociadoWeb_cvge
        Me.DescMoraAlteracaoVencBol_cvge = DescMoraAlteracaoVencBol_cvge
        ' This line and the next five fill the remaining Nullable fields the same way. For
        ' example, passing 2.5 here stores a Nullable(Of Double) holding 2.5.
        Me.PorcentDescMulta_cvge = PorcentDescMulta_cvge
        Me.PorcentDescJuros_cvge = PorcentDescJuros_cvge
        Me.DiasParaDescAposVencimento_cvge = DiasParaDescAposVencimento_cvge
        Me.DiasCarenciaDescBoletoAvulso_cvge = DiasCarenciaDescBoletoAvulso_cvge
        Me.ControlarDiasCarenciaDesconto_cvge = ControlarDiasCarenciaDesconto_cvge
        Me.NumCampanhaDesconto_cvge = NumCampanhaDesconto_cvge
    End Sub

    ''' <summary>
    ''' This and the other properties are Overridable, so derived classes can intercept reads and
    ''' writes. The base versions only copy to and from the backing field.
    ''' </summary>
    Public Overridable Property CodGrpEmp_cvge() As String
        Get
            Return _CodGrpEmp_cvge
        End Get
        Set(ByVal value As String)
            _CodGrpEmp_cvge = value
        End Set
    End Property

    Public Overridable Property ReservarComProposta_cvge() As Byte
        Get
            Return _ReservarComProposta_cvge
        End Get
        Set(ByVal value As Byte)
            _ReservarComProposta_cvge = value
        End Set
    End Property

    Public Overridable Property ConfirmarReservaAluguelComTaxa_cvge() As Byte
        Get
            Return _ConfirmarReservaAluguelComTaxa_cvge
        End Get
        Set(ByVal value As Byte)
            _ConfirmarReservaAluguelComTaxa_cvge = value
        End Set
    End Property

    Public Overridable Property UmaPropostaPorUnidade_cvge() As Byte
        Get
            Return _UmaPropostaPorUnidade_cvge
        End Get
        Set(ByVal value As Byte)
            _UmaPropostaPorUnidade_cvge = value
        End Set
    End Property

    Public Overridable Property VendaEstruturaComissao_cvge() As Byte
        Get
            Return _VendaEstruturaComissao_cvge
        End Get
        Set(ByVal value As Byte)
            _VendaEstruturaComissao_cvge = value
        End Set
    End Property

    Public Overridable Property AlterarComissaoDuranteLanc_cvge() As Byte
        Get
            Return _AlterarComissaoDuranteLanc_cvge
        End Get
        Set(ByVal value As Byte)
            _AlterarComissaoDuranteLanc_cvge = value
        End Set
    End Property

    Public Overridable Property ReceberParcialParcelaOrigem_cvge() As Byte
        Get
            Return _ReceberParcialParcelaOrigem_cvge
        End Get
        Set(ByVal value As Byte)
            _ReceberParcialParcelaOrigem_cvge = value
        End Set
    End Property

    Public Overridable Property MntParcelaEmBanco_cvge() As Byte
        Get
            Return _MntParcelaEmBanco_cvge
        End Get
        Set(ByVal value As Byte)
            _MntParcelaEmBanco_cvge = value
        End Set
    End Property

    Public Overridable Property NaoReenviarParcelasEmBanco_cvge() As Byte
        Get
            Return _NaoReenviarParcelasEmBanco_cvge
        End Get
        Set(ByVal value As Byte)
            _NaoReenviarParcelasEmBanco_cvge = value
        End Set
    End Property

    Public Overridable Property DiasExpiracaoBoletoProposta_cvge() As Short
        Get
            Return _DiasExpiracaoBoletoProposta_cvge
        End Get
        Set(ByVal value As Short)
            _DiasExpiracaoBoletoProposta_cvge = value
        End Set
    End Property

    Public Overridable Property NaoMostarParcelaEmBanco_cvge() As Byte
        Get
            Return _NaoMostarParcelaEmBanco_cvge
        End Get
        Set(ByVal value As Byte)
            _NaoMostarParcelaEmBanco_cvge = value
        End Set
    End Property

    Public Overridable Property EditarDescontoBoletoAvulso_cvge() As Byte
        Get
            Return _EditarDescontoBoletoAvulso_cvge
        End Get
        Set(ByVal value As Byte)
            _EditarDescontoBoletoAvulso_cvge = value
        End Set
    End Property

    Public Overridable Property BoletoSomenteComIdxLancado_cvge() As Byte
        Get
            Return _BoletoSomenteComIdxLancado_cvge
        End Get
        Set(ByVal value As Byte)
            _BoletoSomenteComIdxLancado_cvge = value
        End Set
    End Property

    Public Overridable Property ExcluirBoletoAoGerarNovo_cvge() As Byte
        Get
            Return _ExcluirBoletoAoGerarNovo_cvge
        End Get
        Set(ByVal value As Byte)
            _ExcluirBoletoAoGerarNovo_cvge = value
        End Set
    End Property

    Public Overridable Property DiasExpiracaoBoletoVenda_cvge() As Short
        Get
            Return _DiasExpiracaoBoletoVenda_cvge
        End Get
        Set(ByVal value As Short)
            _DiasExpiracaoBoletoVenda_cvge = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double. For example, 3.75 round-trips exactly, but 0.1 does not have an exact
    ''' binary form.
    ''' </summary>
    Public Overridable Property TaxaDeBoleto_cvge() As Double
        Get
            Return _TaxaDeBoleto_cvge
        End Get
        Set(ByVal value As Double)
            _TaxaDeBoleto_cvge = value
        End Set
    End Property

    Public Overridable Property MesAposCorrecaoResiduo_cvge() As Byte
        Get
            Return _MesAposCorrecaoResiduo_cvge
        End Get
        Set(ByVal value As Byte)
            _MesAposCorrecaoResiduo_cvge = value
        End Set
    End Property

    Public Overridable Property StatusPersonCancelaVenda_cvge() As Integer
        Get
            Return _StatusPersonCancelaVenda_cvge
        End Get
        Set(ByVal value As Integer)
            _StatusPersonCancelaVenda_cvge = value
        End Set
    End Property

    Public Overridable Property OcultarPrecoExtrato_cvge() As Byte
        Get
            Return _OcultarPrecoExtrato_cvge
        End Get
        Set(ByVal value As Byte)
            _OcultarPrecoExtrato_cvge = value
        End Set
    End Property

    Public Overridable Property OcultarTotalExtrato_cvge() As Byte
        Get
            Return _OcultarTotalExtrato_cvge
        End Get
        Set(ByVal value As Byte)
            _OcultarTotalExtrato_cvge = value
        End Set
    End Property

    Public Overridable Property OcultarContratoExtrato_cvge() As Byte
        Get
            Return _OcultarContratoExtrato_cvge
        End Get
        Set(ByVal value As Byte)
            _OcultarContratoExtrato_cvge = value
        End Set
    End Property

    Public Overridable Property FreqPadraoVendaRapida_cvge() As String
        Get
            Return _FreqPadraoVendaRapida_cvge
        End Get
        Set(ByVal value As String)
            _FreqPadraoVendaRapida_cvge = value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as plain Byte, so the property's type does not show that the stored field is
    ''' Nullable.
    ''' </summary>
    Public Overridable Property MesesAlterarRespTributos_cvge() As Byte
        Get
            ' Value throws InvalidOperationException when the field is empty. That happens, for
            ' example, on an object from the empty constructor whose property was never set.
            Return _MesesAlterarRespTributos_cvge.Value
        End Get
        Set(ByVal value As Byte)
            ' Wraps the Byte in a Nullable that holds it. This property has no path back to an
            ' empty value.
            _MesesAlterarRespTributos_cvge = value
        End Set
    End Property

    Public Overridable Property AlcadaAprovRenegociacao_cvge() As Byte
        Get
            Return _AlcadaAprovRenegociacao_cvge
        End Get
        Set(ByVal value As Byte)
            _AlcadaAprovRenegociacao_cvge = value
        End Set
    End Property

    Public Overridable Property NumeroParcelaManutencao_cvge() As Byte
        Get
            Return _NumeroParcelaManutencao_cvge
        End Get
        Set(ByVal value As Byte)
            _NumeroParcelaManutencao_cvge = value
        End Set
    End Property

    Public Overridable Property NaoUtilizarAprovacaoMntVendas_cvge() As Byte
        Get
            Return _NaoUtilizarAprovacaoMntVendas_cvge
        End Get
        Set(ByVal value As Byte)
            _NaoUtilizarAprovacaoMntVendas_cvge = value
        End Set
    End Property

    Public Overridable Property PermitirBoletoRenegociadoWeb_cvge() As Byte
        Get
            Return _PermitirBoletoRenegociadoWeb_cvge
        End Get
        Set(ByVal value As Byte)
            _PermitirBoletoRenegociadoWeb_cvge = value
        End Set
    End Property

    Public Overridable Property DescMoraAlteracaoVencBol_cvge() As Byte
        Get
            Return _DescMoraAlteracaoVencBol_cvge
        End Get
        Set(ByVal value As Byte)
            _DescMoraAlteracaoVencBol_cvge = value
        End Set
    End Property

    Public Overridable Property PorcentDescMulta_cvge() As Double
        Get
            ' Unwraps like MesesAlterarRespTributos_cvge: a read before any set throws
            ' InvalidOperationException instead of returning 0.0.
            Return _PorcentDescMulta_cvge.Value
        End Get
        Set(ByVal value As Double)
            ' The Double is widened into the Nullable field, which then has a value.
            _PorcentDescMulta_cvge = value
        End Set
    End Property

    Public Overridable Property PorcentDescJuros_cvge() As Double
        Get
            ' Same unwrap-and-throw behaviour as PorcentDescMulta_cvge.
            Return _PorcentDescJuros_cvge.Value
        End Get
        Set(ByVal value As Double)
            _PorcentDescJuros_cvge = value
        End Set
    End Property

    Public Overridable Property DiasParaDescAposVencimento_cvge() As Short
        Get
            ' Returns the Short held in the Nullable field, or throws if nothing has been stored
            ' there yet.
            Return _DiasParaDescAposVencimento_cvge.Value
        End Get
        Set(ByVal value As Short)
            _DiasParaDescAposVencimento_cvge = value
        End Set
    End Property

    Public Overridable Property DiasCarenciaDescBoletoAvulso_cvge() As Short
        Get
            ' Like the getter above: unset means an exception on read, not 0.
            Return _DiasCarenciaDescBoletoAvulso_cvge.Value
        End Get
        Set(ByVal value As Short)
            _DiasCarenciaDescBoletoAvulso_cvge = value
        End Set
    End Property

    Public Overridable Property ControlarDiasCarenciaDesconto_cvge() As Byte
        Get
            Return _ControlarDiasCarenciaDesconto_cvge
        End Get
        Set(ByVal value As Byte)
            _ControlarDiasCarenciaDesconto_cvge = value
        End Set
    End Property

    Public Overridable Property NumCampanhaDesconto_cvge() As Integer
        Get
            ' Unwraps the Nullable(Of Integer). On an object from the empty constructor this
            ' throws until the setter below has run once.
            Return _NumCampanhaDesconto_cvge.Value
        End Get
        Set(ByVal value As Integer)
            _NumCampanhaDesconto_cvge = value
        End Set
    End Property

    Public Function ColumnNames() As _ConfigVendasGrupoDeEmpresa.ConfigVendasGrupoDeEmpresaColumnNames
        ' Created only on the first call. Later calls on the same object return the cached
        ' instance.
        If _columnNames Is Nothing Then
            _columnNames = New _ConfigVendasGrupoDeEmpresa.ConfigVendasGrupoDeEmpresaColumnNames
        End If
        Return _columnNames
    End Function

End Class
