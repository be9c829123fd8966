' Supplies column names and database parameter definitions for a table of sales configuration
' settings, split across nested classes of an abstract entity that derives from SqlClientEntity.
' Parameters returns one parameter per column on each property read. It builds each one by calling
' UAUADODBUtil.CriaADODBAParameter with the column name prefixed by @, a type and size arguments.
' ConfigVendasGrupoDeEmpresaColumnNames and ColumnNames both give the same thirty-four names, one
' as COM-visible instance properties and the other as constants hidden from COM. MyFields holds a
' Field slot for each of the first twenty-two names, and Parameters covers the last thirteen
' names, starting at FreqPadraoVendaRapida_cvge.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
    Inherits SqlClientEntity

#Region " Parameters "
    Partial Public Class Parameters

        ''' <summary>
        ''' Each read of this shared property calls the factory again, so callers get the result of
        ''' a new call rather than a stored value. Here the type is VarChar with 5 as the size
        ''' argument, unlike the integer entries below, which all pass 0.
        ''' </summary>
        Public Shared ReadOnly Property FreqPadraoVendaRapida_cvge() As Parameter
            Get
                ' The parameter name is the matching ColumnNames value with an @ in front, so a
                ' column rename has to change both strings together.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@FreqPadraoVendaRapida_cvge", _
                    Data.SqlDbType.VarChar, _
                    5 _
                )
            End Get
        End Property

        ''' <summary>
        ''' TinyInt holds whole numbers from 0 to 255, so a month count outside that range cannot
        ''' travel through this parameter.
        ''' </summary>
        Public Shared ReadOnly Property MesesAlterarRespTributos_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@MesesAlterarRespTributos_cvge", _
                    Data.SqlDbType.TinyInt, _
                    0 _
                )
            End Get
        End Property

        ''' <summary>
        ''' Built the same way as the other TinyInt entries, with 0 as the size argument because the
        ''' type has a fixed width.
        ''' </summary>
        Public Shared ReadOnly Property AlcadaAprovRenegociacao_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@AlcadaAprovRenegociacao_cvge", _
                    Data.SqlDbType.TinyInt, _
                    0 _
                )
            End Get
        End Property

        Public Shared ReadOnly Property NumeroParcelaManutencao_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@NumeroParcelaManutencao_cvge", _
                    Data.SqlDbType.TinyInt, _
                    0 _
                )
            End Get
        End Property

        ''' <summary>
        ''' Same TinyInt shape as the entries around it. Only the name string tells these parameters
        ''' apart, so a copied block with a stale name would bind to the wrong placeholder.
        ''' </summary>
        Public Shared ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@NaoUtilizarAprovacaoMntVendas_cvge", _
                    Data.SqlDbType.TinyInt, _
                    0 _
                )
            End Get
        End Property

        Public Shared ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@PermitirBoletoRenegociadoWeb_cvge", _
                    Data.SqlDbType.TinyInt, _
                    0 _
                )
            End Get
        End Property

        Public Shared ReadOnly Property DescMoraAlteracaoVencBol_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@DescMoraAlteracaoVencBol_cvge", _
                    Data.SqlDbType.TinyInt, _
                    0 _
                )
            End Get
        End Property

        ''' <summary>
        ''' Unlike every other entry here, this one uses ADODB's DataTypeEnum.adDouble instead of a
        ''' Data.SqlDbType value. It also calls the overload that takes two trailing numbers, 18 and
        ''' 6, instead of one size.
        ''' </summary>
        Public Shared ReadOnly Property PorcentDescMulta_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@PorcentDescMulta_cvge", _
                    DataTypeEnum.adDouble, _
                    18, _
                    6 _
                )
            End Get
        End Property

        ''' <summary>
        ''' Mirrors PorcentDescMulta_cvge exactly, with adDouble and the pair 18 and 6, so a change
        ''' to the type arguments of one usually belongs in both.
        ''' </summary>
        Public Shared ReadOnly Property PorcentDescJuros_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@PorcentDescJuros_cvge", _
                    DataTypeEnum.adDouble, _
                    18, _
                    6 _
                )
            End Get
        End Property

        ''' <summary>
        ''' SmallInt covers -32768 to 32767. A day count above 32767, roughly ninety years, would
        ''' overflow this type.
        ''' </summary>
        Public Shared ReadOnly Property DiasParaDescAposVencimento_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@DiasParaDescAposVencimento_cvge", _
                    Data.SqlDbType.SmallInt, _
                    0 _
                )
            End Get
        End Property

        ''' <summary>
        ''' Another SmallInt day count with 0 as the size argument, kept in the same shape as
        ''' DiasParaDescAposVencimento_cvge.
        ''' </summary>
        Public Shared ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@DiasCarenciaDescBoletoAvulso_cvge", _
                    Data.SqlDbType.SmallInt, _
                    0 _
                )
            End Get
        End Property

        ''' <summary>
        ''' TinyInt again, sized 0 like the other single-byte settings in this class.
        ''' </summary>
        Public Shared ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@ControlarDiasCarenciaDesconto_cvge", _
                    Data.SqlDbType.TinyInt, _
                    0 _
                )
            End Get
        End Property

        ''' <summary>
        ''' This is the only Int entry in the class, covering the signed 32-bit range. Its name also
        ''' matches the last constant in ColumnNames.
        ''' </summary>
        Public Shared ReadOnly Property NumCampanhaDesconto_cvge() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@NumCampanhaDesconto_cvge", _
                    Data.SqlDbType.Int, _
                    0 _
                )
            End Get
        End Property

    End Class
#End Region

#Region " ConfigVendasGrupoDeEmpresaColumnNames "

    ''' <summary>
    ''' ComClass has Visual Basic expose this class and its public members to COM. Constants cannot
    ''' be part of a COM interface, so COM clients read the column names through these instance
    ''' properties instead.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ConfigVendasGrupoDeEmpresaColumnNames

        ''' <summary>
        ''' Each property returns a literal equal to its own name and to the matching constant in
        ''' ColumnNames. The class keeps no state, so every instance gives the same answers.
        ''' </summary>
        ReadOnly Property CodGrpEmp_cvge() As String
            Get
                Return "CodGrpEmp_cvge"
            End Get
        End Property

        ReadOnly Property ReservarComProposta_cvge() As String
            Get
                Return "ReservarComProposta_cvge"
            End Get
        End Property

        ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As String
            Get
                Return "ConfirmarReservaAluguelComTaxa_cvge"
            End Get
        End Property

        ReadOnly Property UmaPropostaPorUnidade_cvge() As String
            Get
                Return "UmaPropostaPorUnidade_cvge"
            End Get
        End Property

        ReadOnly Property VendaEstruturaComissao_cvge() As String
            Get
                Return "VendaEstruturaComissao_cvge"
            End Get
        End Property

        ReadOnly Property AlterarComissaoDuranteLanc_cvge() As String
            Get
                Return "AlterarComissaoDuranteLanc_cvge"
            End Get
        End Property

        ReadOnly Property ReceberParcialParcelaOrigem_cvge() As String
            Get
                Return "ReceberParcialParcelaOrigem_cvge"
            End Get
        End Property

        ReadOnly Property MntParcelaEmBanco_cvge() As String
            Get
                Return "MntParcelaEmBanco_cvge"
            End Get
        End Property

        ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As String
            Get
                Return "NaoReenviarParcelasEmBanco_cvge"
            End Get
        End Property

        ''' <summary>
        ''' The properties follow the same order as the constants in ColumnNames, which lets the two
        ''' lists be compared line by line when one of them changes.
        ''' </summary>
        ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As String
            Get
                Return "DiasExpiracaoBoletoProposta_cvge"
            End Get
        End Property

        ReadOnly Property NaoMostarParcelaEmBanco_cvge() As String
            Get
                Return "NaoMostarParcelaEmBanco_cvge"
            End Get
        End Property

        ReadOnly Property EditarDescontoBoletoAvulso_cvge() As String
            Get
                Return "EditarDescontoBoletoAvulso_cvge"
            End Get
        End Property

        ReadOnly Property BoletoSomenteComIdxLancado_cvge() As String
            Get
                Return "BoletoSomenteComIdxLancado_cvge"
            End Get
        End Property

        ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As String
            Get
                Return "ExcluirBoletoAoGerarNovo_cvge"
            End Get
        End Property

        ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As String
            Get
                Return "DiasExpiracaoBoletoVenda_cvge"
            End Get
        End Property

        ReadOnly Property TaxaDeBoleto_cvge() As String
            Get
                Return "TaxaDeBoleto_cvge"
            End Get
        End Property

        ''' <summary>
        ''' Like every property here, this one has no setter and no field behind it, so reading it
        ''' never fails and never changes.
        ''' </summary>
        ReadOnly Property MesAposCorrecaoResiduo_cvge() As String
            Get
                Return "MesAposCorrecaoResiduo_cvge"
            End Get
        End Property

        ReadOnly Property StatusPersonCancelaVenda_cvge() As String
            Get
                Return "StatusPersonCancelaVenda_cvge"
            End Get
        End Property

        ReadOnly Property OcultarPrecoExtrato_cvge() As String
            Get
                Return "OcultarPrecoExtrato_cvge"
            End Get
        End Property

        ReadOnly Property OcultarTotalExtrato_cvge() As String
            Get
                Return "OcultarTotalExtrato_cvge"
            End Get
        End Property

        ReadOnly Property OcultarContratoExtrato_cvge() As String
            Get
                Return "OcultarContratoExtrato_cvge"
            End Get
        End Property

        ''' <summary>
        ''' From this property to the end of the class, each name also has a parameter in Parameters
        ''' above, with an @ prefix added there.
        ''' </summary>
        ReadOnly Property FreqPadraoVendaRapida_cvge() As String
            Get
                Return "FreqPadraoVendaRapida_cvge"
            End Get
        End Property

        ReadOnly Property MesesAlterarRespTributos_cvge() As String
            Get
                Return "MesesAlterarRespTributos_cvge"
            End Get
        End Property

        ReadOnly Property AlcadaAprovRenegociacao_cvge() As String
            Get
                Return "AlcadaAprovRenegociacao_cvge"
            End Get
        End Property

        ReadOnly Property NumeroParcelaManutencao_cvge() As String
            Get
                Return "NumeroParcelaManutencao_cvge"
            End Get
        End Property

        ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As String
            Get
                Return "NaoUtilizarAprovacaoMntVendas_cvge"
            End Get
        End Property

        ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As String
            Get
                Return "PermitirBoletoRenegociadoWeb_cvge"
            End Get
        End Property

        ReadOnly Property DescMoraAlteracaoVencBol_cvge() As String
            Get
                Return "DescMoraAlteracaoVencBol_cvge"
            End Get
        End Property

        ''' <summary>
        ''' PorcentDescMulta_cvge and PorcentDescJuros_cvge are the two names whose parameters use
        ''' adDouble rather than an integer or VarChar type.
        ''' </summary>
        ReadOnly Property PorcentDescMulta_cvge() As String
            Get
                Return "PorcentDescMulta_cvge"
            End Get
        End Property

        ReadOnly Property PorcentDescJuros_cvge() As String
            Get
                Return "PorcentDescJuros_cvge"
            End Get
        End Property

        ReadOnly Property DiasParaDescAposVencimento_cvge() As String
            Get
                Return "DiasParaDescAposVencimento_cvge"
            End Get
        End Property

        ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As String
            Get
                Return "DiasCarenciaDescBoletoAvulso_cvge"
            End Get
        End Property

        ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As String
            Get
                Return "ControlarDiasCarenciaDesconto_cvge"
            End Get
        End Property

        ''' <summary>
        ''' This is the last of thirty-four properties, the same count as the constants in
        ''' ColumnNames.
        ''' </summary>
        ReadOnly Property NumCampanhaDesconto_cvge() As String
            Get
                Return "NumCampanhaDesconto_cvge"
            End Get
        End Property

    End Class
#End Region

#Region " ColumnNames "
    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM. Public Const values are fixed at compile time
    ''' and copied into the assemblies that use them, so callers only see a changed value here after
    ''' they are rebuilt.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' This is the first of thirty-four constants, in the same order as the properties above,
        ''' and each value equals its own name. Constants can also be used where Visual Basic needs
        ''' a compile-time value, such as Select Case labels or attribute arguments.
        ''' </summary>
        Public Const CodGrpEmp_cvge As String = "CodGrpEmp_cvge"
        Public Const ReservarComProposta_cvge As String = "ReservarComProposta_cvge"
        Public Const ConfirmarReservaAluguelComTaxa_cvge As String = "ConfirmarReservaAluguelComTaxa_cvge"
        Public Const UmaPropostaPorUnidade_cvge As String = "UmaPropostaPorUnidade_cvge"
        Public Const VendaEstruturaComissao_cvge As String = "VendaEstruturaComissao_cvge"
        Public Const AlterarComissaoDuranteLanc_cvge As String = "AlterarComissaoDuranteLanc_cvge"
        Public Const ReceberParcialParcelaOrigem_cvge As String = "ReceberParcialParcelaOrigem_cvge"
        Public Const MntParcelaEmBanco_cvge As String = "MntParcelaEmBanco_cvge"
        Public Const NaoReenviarParcelasEmBanco_cvge As String = "NaoReenviarParcelasEmBanco_cvge"
        Public Const DiasExpiracaoBoletoProposta_cvge As String = "DiasExpiracaoBoletoProposta_cvge"
        Public Const NaoMostarParcelaEmBanco_cvge As String = "NaoMostarParcelaEmBanco_cvge"
        Public Const EditarDescontoBoletoAvulso_cvge As String = "EditarDescontoBoletoAvulso_cvge"
        Public Const BoletoSomenteComIdxLancado_cvge As String = "BoletoSomenteComIdxLancado_cvge"
        Public Const ExcluirBoletoAoGerarNovo_cvge As String = "ExcluirBoletoAoGerarNovo_cvge"
        Public Const DiasExpiracaoBoletoVenda_cvge As String = "DiasExpiracaoBoletoVenda_cvge"
        Public Const TaxaDeBoleto_cvge As String = "TaxaDeBoleto_cvge"
        Public Const MesAposCorrecaoResiduo_cvge As String = "MesAposCorrecaoResiduo_cvge"
        Public Const StatusPersonCancelaVenda_cvge As String = "StatusPersonCancelaVenda_cvge"
        Public Const OcultarPrecoExtrato_cvge As String = "OcultarPrecoExtrato_cvge"
        Public Const OcultarTotalExtrato_cvge As String = "OcultarTotalExtrato_cvge"
        Public Const OcultarContratoExtrato_cvge As String = "OcultarContratoExtrato_cvge"
        ''' <summary>
        ''' From here on, each constant lines up with an entry in Parameters, whose parameter name
        ''' is this value with an @ prefix.
        ''' </summary>
        Public Const FreqPadraoVendaRapida_cvge As String = "FreqPadraoVendaRapida_cvge"
        Public Const MesesAlterarRespTributos_cvge As String = "MesesAlterarRespTributos_cvge"
        Public Const AlcadaAprovRenegociacao_cvge As String = "AlcadaAprovRenegociacao_cvge"
        Public Const NumeroParcelaManutencao_cvge As String = "NumeroParcelaManutencao_cvge"
        Public Const NaoUtilizarAprovacaoMntVendas_cvge As String = "NaoUtilizarAprovacaoMntVendas_cvge"
        Public Const PermitirBoletoRenegociadoWeb_cvge As String = "PermitirBoletoRenegociadoWeb_cvge"
        Public Const DescMoraAlteracaoVencBol_cvge As String = "DescMoraAlteracaoVencBol_cvge"
        ''' <summary>
        ''' Both percentage constants here correspond to the adDouble parameters, the only entries
        ''' built with the two-number overload.
        ''' </summary>
        Public Const PorcentDescMulta_cvge As String = "PorcentDescMulta_cvge"
        Public Const PorcentDescJuros_cvge As String = "PorcentDescJuros_cvge"
        Public Const DiasParaDescAposVencimento_cvge As String = "DiasParaDescAposVencimento_cvge"
        Public Const DiasCarenciaDescBoletoAvulso_cvge As String = "DiasCarenciaDescBoletoAvulso_cvge"
        Public Const ControlarDiasCarenciaDesconto_cvge As String = "ControlarDiasCarenciaDesconto_cvge"
        ''' <summary>
        ''' This is the last constant, and it is also the only name whose parameter uses
        ''' SqlDbType.Int.
        ''' </summary>
        Public Const NumCampanhaDesconto_cvge As String = "NumCampanhaDesconto_cvge"

    End Class
#End Region

#Region " MyFields "
    Partial Private Class MyFields

        ''' <summary>
        ''' MyFields is private and nested, so only code inside _ConfigVendasGrupoDeEmpresa can
        ''' reach these slots. Each auto-implemented property is Nothing until a Field is assigned,
        ''' so reading one earlier yields Nothing.
        ''' </summary>
        Public Property CodGrpEmp_cvge As Field
        Public Property ReservarComProposta_cvge As Field
        Public Property ConfirmarReservaAluguelComTaxa_cvge As Field
        Public Property UmaPropostaPorUnidade_cvge As Field
        Public Property VendaEstruturaComissao_cvge As Field
        Public Property AlterarComissaoDuranteLanc_cvge As Field
        Public Property ReceberParcialParcelaOrigem_cvge As Field
        Public Property MntParcelaEmBanco_cvge As Field
        Public Property NaoReenviarParcelasEmBanco_cvge As Field
        ''' <summary>
        ''' The slots follow the ColumnNames order one for one, which makes it easy to see which
        ''' names have a slot.
        ''' </summary>
        Public Property DiasExpiracaoBoletoProposta_cvge As Field
        Public Property NaoMostarParcelaEmBanco_cvge As Field
        Public Property EditarDescontoBoletoAvulso_cvge As Field
        Public Property BoletoSomenteComIdxLancado_cvge As Field
        Public Property ExcluirBoletoAoGerarNovo_cvge As Field
        Public Property DiasExpiracaoBoletoVenda_cvge As Field
        Public Property TaxaDeBoleto_cvge As Field
        Public Property MesAposCorrecaoResiduo_cvge As Field
        Public Property StatusPersonCancelaVenda_cvge As Field
        Public Property OcultarPrecoExtrato_cvge As Field
        Public Property OcultarTotalExtrato_cvge As Field
        Public Property OcultarContratoExtrato_cvge As Field
        ''' <summary>
        ''' This is the last slot declared in this class, so MyFields covers the first twenty-two
        ''' names of ColumnNames, ending at FreqPadraoVendaRapida_cvge. The twelve names after it
        ''' have no slot in this block.
        ''' </summary>
        Public Property FreqPadraoVendaRapida_cvge As Field

    End Class
#End Region

End Class
