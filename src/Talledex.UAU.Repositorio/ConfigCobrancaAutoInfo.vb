' Holds one automatic billing configuration record as an in-memory object: 38 backing fields, each
' exposed through an Overridable pass-through property, plus a ColumnNames accessor that hands out
' a cached column-name object. An instance is built in one of two ways. It can be built empty and
' then filled property by property, or built in one step by the full constructor, which sends
' every argument through the properties rather than straight to the fields. No setter validates,
' converts or cross-checks anything, so the class enforces no rule tying one setting to another.
' The nullable field behind NaoUtilizaRegistroOnline makes the order of construction matter.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Columns
Imports System.Runtime.InteropServices
Imports System.collections.generic
Imports System.reflection
Imports System.collections.objectmodel
Imports Talledex.UAU.Exceptions

''' <summary>
''' AutoDual makes COM generate a dual interface from the class's public members, so COM clients can
''' bind early or late. Because that interface follows the member layout, adding, removing or
''' reordering public members changes what existing COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigCobrancaAutoInfo
    Inherits Info

    ''' <summary>
    ''' Fields are Protected, unlike the Private fields of the sibling info classes, so a derived
    ''' class can read or write them directly and bypass any override of the matching property.
    ''' </summary>
    Protected _Num_cca As Int32
    ''' <summary>
    ''' String fields start as Nothing after the parameterless constructor, and nothing here
    ''' replaces Nothing with an empty string.
    ''' </summary>
    Protected _Descr_cca As String
    Protected _GerarParcelasDeVendas_cca As Boolean
    Protected _GerarParcelasDeTransFin_cca As Boolean
    ''' <summary>
    ''' Byte allows only 0 to 255, and this class stores whatever value in that range it is given
    ''' without deciding what the value means.
    ''' </summary>
    Protected _ExecutarTodoDia_cca As Byte
    ''' <summary>
    ''' Stored as a binary Double, so decimal amounts such as 0.1 are kept approximately, and no
    ''' rounding to cents happens here.
    ''' </summary>
    Protected _ValorMinimoBoleto_cca As Double
    ''' <summary>
    ''' Int16 limits these month counts to -32768 through 32767, and zero and negative values are
    ''' accepted as they are.
    ''' </summary>
    Protected _QtdeMesesVencBoleto_cca As Int16
    Protected _QtdeMesesGeracaoBoleto_cca As Int16
    Protected _GerarBoletosAgrupados_cca As Boolean
    Protected _AgruparBoletosContratosDiferentes_cca As Boolean
    Protected _DesconsiderarLinksDasVendas_cca As Boolean
    Protected _EnviarBoletosPorEmail_cca As Boolean
    Protected _ImprimirPersonDoProdNaMsgBoleto_cca As Boolean
    Protected _BoletoComReciboSacadoDetalhado_cca As Boolean
    Protected _BoletoComReciboSacadoDetalhadoShop_cca As Boolean
    Protected _EmailRemetente_cca As String
    Protected _NaoGerarBoletosDadosIncomp_cca As Boolean
    Protected _AcrescentarResiduo_cca As Boolean
    Protected _DataCalculoIgualProrrogacao_cca As Boolean
    Protected _SomenteParcCorrecaoProRata_cca As Boolean
    Protected _NaoIncluirParcStatusEmBanco_cca As Boolean
    Protected _ExcluirBoletosExpirados_cca As Boolean
    Protected _UtilizarFiltrosGeracaoCarne_cca As Boolean
    Protected _QtdeMesesGeracaoBoletoFiltro_cca As Int16
    Protected _NaoInserirVendasComParcAtrasoFiltro_cca As Boolean
    Protected _DiasCarenciaParcEmAtrasoFiltro_cca As Int16
    Protected _NaoBuscarParcAposViradaFiltro_cca As Boolean
    ''' <summary>
    ''' Left at DateTime.MinValue by the parameterless constructor; the class never stamps the
    ''' current time itself.
    ''' </summary>
    Protected _DataCad_cca As DateTime
    Protected _UsrCad_cca As String
    ''' <summary>
    ''' AtInat_cca is a Byte like ExecutarTodoDia_cca and is stored without any check on which
    ''' values are allowed.
    ''' </summary>
    Protected _AtInat_cca As Byte
    Protected _UtilizarPadraoCobrancaDaObra_cca As Boolean
    Protected _UtilizarPadraoCobrancaAvulsoDaObra_cca As Boolean
    Protected _ExecutarRecorrente_cca As Boolean
    Protected _QtdeDiasVendasCriadas_cca As Int16
    ''' <summary>
    ''' The only Nullable field, it has no value until something assigns it, unlike the Boolean
    ''' fields, which start as False.
    ''' </summary>
    Protected _NaoUtilizaRegistroOnline As Nullable(Of Boolean)
    Protected _Antecipado_cca As Boolean
    Protected _ValidarTermo_cca As Boolean
    Protected _SoAgrupaVendaVinc_cca As Boolean

    ''' <summary>
    ''' Leaves every field at its type default: False, 0, Nothing or DateTime.MinValue.
    ''' NaoUtilizaRegistroOnline is left with no value, so it must be assigned before its getter is
    ''' read.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes one argument per field in declaration order and assigns each through its property, so
    ''' a derived class's property override runs during construction, before any derived constructor
    ''' body. Many neighbouring parameters share the Boolean or Int16 type, so callers passing them
    ''' by position must keep this exact order; a shifted argument still compiles.
    ''' </summary>
    Public Sub New(Num_cca As Int32, Descr_cca As String, GerarParcelasDeVendas_cca As Boolean, GerarParcelasDeTransFin_cca As Boolean, ExecutarTodoDia_cca As Byte, ValorMinimoBoleto_cca As Double, QtdeMesesVencBoleto_cca As Int16, QtdeMesesGeracaoBoleto_cca As Int16, GerarBoletosAgrupados_cca As Boolean, AgruparBoletosContratosDiferentes_cca As Boolean, DesconsiderarLinksDasVendas_cca As Boolean, EnviarBoletosPorEmail_cca As Boolean, ImprimirPersonDoProdNaMsgBoleto_cca As Boolean, BoletoComReciboSacadoDetalhado_cca As Boolean, BoletoComReciboSacadoDetalhadoShop_cca As Boolean, EmailRemetente_cca As String, NaoGerarBoletosDadosIncomp_cca As Boolean, AcrescentarResiduo_cca As Boolean, DataCalculoIgualProrrogacao_cca As Boolean, SomenteParcCorrecaoProRata_cca As Boolean, NaoIncluirParcStatusEmBanco_cca As Boolean, ExcluirBoletosExpirados_cca As Boolean, UtilizarFiltrosGeracaoCarne_cca As Boolean, QtdeMesesGeracaoBoletoFiltro_cca As Int16, NaoInserirVendasComParcAtrasoFiltro_cca As Boolean, DiasCarenciaParcEmAtrasoFiltro_cca As Int16, NaoBuscarParcAposViradaFiltro_cca As Boolean, DataCad_cca As DateTime, UsrCad_cca As String, AtInat_cca As Byte, UtilizarPadraoCobrancaDaObra_cca As Boolean, UtilizarPadraoCobrancaAvulsoDaObra_cca As Boolean, ExecutarRecorrente_cca As Boolean, QtdeDiasVendasCriadas_cca As Int16, NaoUtilizaRegistroOnline As Boolean, Antecipado_cca As Boolean, ValidarTermo_cca As Boolean, SoAgrupaVendaVinc_cca As Boolean)
        Me.Num_cca = Num_cca
        Me.Descr_cca = Descr_cca
        Me.GerarParcelasDeVendas_cca = GerarParcelasDeVendas_cca
        Me.GerarParcelasDeTransFin_cca = GerarParcelasDeTransFin_cca
        Me.ExecutarTodoDia_cca = ExecutarTodoDia_cca
        Me.ValorMinimoBoleto_cca = ValorMinimoBoleto_cca
        Me.QtdeMesesVencBoleto_cca = QtdeMesesVencBoleto_cca
        Me.QtdeMesesGeracaoBoleto_cca = QtdeMesesGeracaoBoleto_cca
        Me.GerarBoletosAgrupados_cca = GerarBoletosAgrupados_cca
        Me.AgruparBoletosContratosDiferentes_cca = AgruparBoletosContratosDiferentes_cca
        Me.DesconsiderarLinksDasVendas_cca = DesconsiderarLinksDasVendas_cca
        Me.EnviarBoletosPorEmail_cca = EnviarBoletosPorEmail_cca
        Me.ImprimirPersonDoProdNaMsgBoleto_cca = ImprimirPersonDoProdNaMsgBoleto_cca
        Me.BoletoComReciboSacadoDetalhado_cca = BoletoComReciboSacadoDetalhado_cca
        Me.BoletoComReciboSacadoDetalhadoShop_cca = BoletoComReciboSacadoDetalhadoShop_cca
        Me.EmailRemetente_cca = EmailRemetente_cca
        Me.NaoGerarBoletosDadosIncomp_cca = NaoGerarBoletosDadosIncomp_cca
        Me.AcrescentarResiduo_cca = AcrescentarResiduo_cca
        Me.DataCalculoIgualProrrogacao_cca = DataCalculoIgualProrrogacao_cca
        Me.SomenteParcCorrecaoProRata_cca = SomenteParcCorrecaoProRata_cca
        Me.NaoIncluirParcStatusEmBanco_cca = NaoIncluirParcStatusEmBanco_cca
        Me.ExcluirBoletosExpirados_cca = ExcluirBoletosExpirados_cca
        Me.UtilizarFiltrosGeracaoCarne_cca = UtilizarFiltrosGeracaoCarne_cca
        Me.QtdeMesesGeracaoBoletoFiltro_cca = QtdeMesesGeracaoBoletoFiltro_cca
        Me.NaoInserirVendasComParcAtrasoFiltro_cca = NaoInserirVendasComParcAtrasoFiltro_cca
        Me.DiasCarenciaParcEmAtrasoFiltro_cca = DiasCarenciaParcEmAtrasoFiltro_cca
        Me.NaoBuscarParcAposViradaFiltro_cca = NaoBuscarParcAposViradaFiltro_cca
        Me.DataCad_cca = DataCad_cca
        Me.UsrCad_cca = UsrCad_cca
        Me.AtInat_cca = AtInat_cca
        Me.UtilizarPadraoCobrancaDaObra_cca = UtilizarPadraoCobrancaDaObra_cca
        Me.UtilizarPadraoCobrancaAvulsoDaObra_cca = UtilizarPadraoCobrancaAvulsoDaObra_cca
        Me.ExecutarRecorrente_cca = ExecutarRecorrente_cca
        Me.QtdeDiasVendasCriadas_cca = QtdeDiasVendasCriadas_cca
        ' The parameter is a plain Boolean, so after this line the Nullable backing field has a
        ' value and the property getter can be read.
        Me.NaoUtilizaRegistroOnline = NaoUtilizaRegistroOnline
        Me.Antecipado_cca = Antecipado_cca
        Me.ValidarTermo_cca = ValidarTermo_cca
        Me.SoAgrupaVendaVinc_cca = SoAgrupaVendaVinc_cca
    End Sub

    ''' <summary>
    ''' Every property in this class is Overridable and passes its value straight to or from the
    ''' backing field with no validation or conversion.
    ''' </summary>
    Public Overridable Property Num_cca As Int32
        Get
            Return Me._Num_cca
        End Get
        Set(value As Int32)
            Me._Num_cca = value
        End Set
    End Property

    Public Overridable Property Descr_cca As String
        Get
            Return Me._Descr_cca
        End Get
        Set(value As String)
            Me._Descr_cca = value
        End Set
    End Property

    Public Overridable Property GerarParcelasDeVendas_cca As Boolean
        Get
            Return Me._GerarParcelasDeVendas_cca
        End Get
        Set(value As Boolean)
            Me._GerarParcelasDeVendas_cca = value
        End Set
    End Property

    Public Overridable Property GerarParcelasDeTransFin_cca As Boolean
        Get
            Return Me._GerarParcelasDeTransFin_cca
        End Get
        Set(value As Boolean)
            Me._GerarParcelasDeTransFin_cca = value
        End Set
    End Property

    ''' <summary>
    ''' ExecutarTodoDia_cca accepts any Byte: 31 and 200, for example, are stored alike, since no
    ''' range check narrows the value.
    ''' </summary>
    Public Overridable Property ExecutarTodoDia_cca As Byte
        Get
            Return Me._ExecutarTodoDia_cca
        End Get
        Set(value As Byte)
            Me._ExecutarTodoDia_cca = value
        End Set
    End Property

    ''' <summary>
    ''' Negative or zero minimums are stored unchanged; the class itself applies this value to
    ''' nothing.
    ''' </summary>
    Public Overridable Property ValorMinimoBoleto_cca As Double
        Get
            Return Me._ValorMinimoBoleto_cca
        End Get
        Set(value As Double)
            Me._ValorMinimoBoleto_cca = value
        End Set
    End Property

    Public Overridable Property QtdeMesesVencBoleto_cca As Int16
        Get
            Return Me._QtdeMesesVencBoleto_cca
        End Get
        Set(value As Int16)
            Me._QtdeMesesVencBoleto_cca = value
        End Set
    End Property

    Public Overridable Property QtdeMesesGeracaoBoleto_cca As Int16
        Get
            Return Me._QtdeMesesGeracaoBoleto_cca
        End Get
        Set(value As Int16)
            Me._QtdeMesesGeracaoBoleto_cca = value
        End Set
    End Property

    Public Overridable Property GerarBoletosAgrupados_cca As Boolean
        Get
            Return Me._GerarBoletosAgrupados_cca
        End Get
        Set(value As Boolean)
            Me._GerarBoletosAgrupados_cca = value
        End Set
    End Property

    Public Overridable Property AgruparBoletosContratosDiferentes_cca As Boolean
        Get
            Return Me._AgruparBoletosContratosDiferentes_cca
        End Get
        Set(value As Boolean)
            Me._AgruparBoletosContratosDiferentes_cca = value
        End Set
    End Property

    Public Overridable Property DesconsiderarLinksDasVendas_cca As Boolean
        Get
            Return Me._DesconsiderarLinksDasVendas_cca
        End Get
        Set(value As Boolean)
            Me._DesconsiderarLinksDasVendas_cca = value
        End Set
    End Property

    Public Overridable Property EnviarBoletosPorEmail_cca As Boolean
        Get
            Return Me._EnviarBoletosPorEmail_cca
        End Get
        Set(value As Boolean)
            Me._EnviarBoletosPorEmail_cca = value
        End Set
    End Property

    Public Overridable Property ImprimirPersonDoProdNaMsgBoleto_cca As Boolean
        Get
            Return Me._ImprimirPersonDoProdNaMsgBoleto_cca
        End Get
        Set(value As Boolean)
            Me._ImprimirPersonDoProdNaMsgBoleto_cca = value
        End Set
    End Property

    Public Overridable Property BoletoComReciboSacadoDetalhado_cca As Boolean
        Get
            Return Me._BoletoComReciboSacadoDetalhado_cca
        End Get
        Set(value As Boolean)
            Me._BoletoComReciboSacadoDetalhado_cca = value
        End Set
    End Property

    Public Overridable Property BoletoComReciboSacadoDetalhadoShop_cca As Boolean
        Get
            Return Me._BoletoComReciboSacadoDetalhadoShop_cca
        End Get
        Set(value As Boolean)
            ' BoletoComReciboSacadoDetalhadoShop_cca is an independent flag, and setting it does
            ' not change BoletoComReciboSacadoDetalhado_cca.
            Me._BoletoComReciboSacadoDetalhadoShop_cca = value
        End Set
    End Property


    Public Overridable Property EmailRemetente_cca As String
        Get
            Return Me._EmailRemetente_cca
        End Get
        Set(value As String)
            ' EmailRemetente_cca is stored exactly as given, with no address format check.
            Me._EmailRemetente_cca = value
        End Set
    End Property


    Public Overridable Property NaoGerarBoletosDadosIncomp_cca As Boolean
        Get
            Return Me._NaoGerarBoletosDadosIncomp_cca
        End Get
        Set(value As Boolean)
            Me._NaoGerarBoletosDadosIncomp_cca = value
        End Set
    End Property

    Public Overridable Property AcrescentarResiduo_cca As Boolean
        Get
            Return Me._AcrescentarResiduo_cca
        End Get
        Set(value As Boolean)
            Me._AcrescentarResiduo_cca = value
        End Set
    End Property

    Public Overridable Property DataCalculoIgualProrrogacao_cca As Boolean
        Get
            Return Me._DataCalculoIgualProrrogacao_cca
        End Get
        Set(value As Boolean)
            Me._DataCalculoIgualProrrogacao_cca = value
        End Set
    End Property

    Public Overridable Property SomenteParcCorrecaoProRata_cca As Boolean
        Get
            Return Me._SomenteParcCorrecaoProRata_cca
        End Get
        Set(value As Boolean)
            Me._SomenteParcCorrecaoProRata_cca = value
        End Set
    End Property

    Public Overridable Property NaoIncluirParcStatusEmBanco_cca As Boolean
        Get
            Return Me._NaoIncluirParcStatusEmBanco_cca
        End Get
        Set(value As Boolean)
            Me._NaoIncluirParcStatusEmBanco_cca = value
        End Set
    End Property

    Public Overridable Property ExcluirBoletosExpirados_cca As Boolean
        Get
            Return Me._ExcluirBoletosExpirados_cca
        End Get
        Set(value As Boolean)
            Me._ExcluirBoletosExpirados_cca = value
        End Set
    End Property

    Public Overridable Property UtilizarFiltrosGeracaoCarne_cca As Boolean
        Get
            Return Me._UtilizarFiltrosGeracaoCarne_cca
        End Get
        Set(value As Boolean)
            Me._UtilizarFiltrosGeracaoCarne_cca = value
        End Set
    End Property

    ''' <summary>
    ''' QtdeMesesGeracaoBoletoFiltro_cca is kept separately from QtdeMesesGeracaoBoleto_cca, and
    ''' this class never synchronises the two.
    ''' </summary>
    Public Overridable Property QtdeMesesGeracaoBoletoFiltro_cca As Int16
        Get
            Return Me._QtdeMesesGeracaoBoletoFiltro_cca
        End Get
        Set(value As Int16)
            Me._QtdeMesesGeracaoBoletoFiltro_cca = value
        End Set
    End Property

    Public Overridable Property NaoInserirVendasComParcAtrasoFiltro_cca As Boolean
        Get
            Return Me._NaoInserirVendasComParcAtrasoFiltro_cca
        End Get
        Set(value As Boolean)
            Me._NaoInserirVendasComParcAtrasoFiltro_cca = value
        End Set
    End Property

    ''' <summary>
    ''' Int16 day count: a caller could store -5, for example, without error, since only the type
    ''' range limits it.
    ''' </summary>
    Public Overridable Property DiasCarenciaParcEmAtrasoFiltro_cca As Int16
        Get
            Return Me._DiasCarenciaParcEmAtrasoFiltro_cca
        End Get
        Set(value As Int16)
            Me._DiasCarenciaParcEmAtrasoFiltro_cca = value
        End Set
    End Property

    Public Overridable Property NaoBuscarParcAposViradaFiltro_cca As Boolean
        Get
            Return Me._NaoBuscarParcAposViradaFiltro_cca
        End Get
        Set(value As Boolean)
            Me._NaoBuscarParcAposViradaFiltro_cca = value
        End Set
    End Property

    ''' <summary>
    ''' There is no default timestamp: DataCad_cca returns DateTime.MinValue unless a caller or the
    ''' full constructor sets it.
    ''' </summary>
    Public Overridable Property DataCad_cca As DateTime
        Get
            Return Me._DataCad_cca
        End Get
        Set(value As DateTime)
            Me._DataCad_cca = value
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_cca may be Nothing or empty, and no length or format check is made.
    ''' </summary>
    Public Overridable Property UsrCad_cca As String
        Get
            Return Me._UsrCad_cca
        End Get
        Set(value As String)
            Me._UsrCad_cca = value
        End Set
    End Property

    Public Overridable Property AtInat_cca As Byte
        Get
            Return Me._AtInat_cca
        End Get
        Set(value As Byte)
            Me._AtInat_cca = value
        End Set
    End Property

    ''' <summary>
    ''' The empty parentheses after the name declare the same kind of parameterless property as the
    ''' other members and do not change behaviour.
    ''' </summary>
    Public Overridable Property UtilizarPadraoCobrancaDaObra_cca() As Boolean
        Get
            Return Me._UtilizarPadraoCobrancaDaObra_cca
        End Get
        Set(value As Boolean)
            Me._UtilizarPadraoCobrancaDaObra_cca = value
        End Set
    End Property

    Public Overridable Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As Boolean
        Get
            Return Me._UtilizarPadraoCobrancaAvulsoDaObra_cca
        End Get
        Set(value As Boolean)
            Me._UtilizarPadraoCobrancaAvulsoDaObra_cca = value
        End Set
    End Property

    Public Overridable Property ExecutarRecorrente_cca As Boolean
        Get
            Return Me._ExecutarRecorrente_cca
        End Get
        Set(value As Boolean)
            Me._ExecutarRecorrente_cca = value
        End Set
    End Property

    ''' <summary>
    ''' QtdeDiasVendasCriadas_cca is an Int16 count stored with no range check beyond the type's
    ''' -32768 to 32767.
    ''' </summary>
    Public Overridable Property QtdeDiasVendasCriadas_cca As Int16
        Get
            Return Me._QtdeDiasVendasCriadas_cca
        End Get
        Set(value As Int16)
            Me._QtdeDiasVendasCriadas_cca = value
        End Set
    End Property

    ''' <summary>
    ''' The getter calls Value on the Nullable field, which throws InvalidOperationException when no
    ''' value has been assigned, for example right after the parameterless constructor. Read it only
    ''' after the setter or the full constructor has run.
    ''' </summary>
    Public Overridable Property NaoUtilizaRegistroOnline As Boolean
        Get
            Return Me._NaoUtilizaRegistroOnline.Value
        End Get
        Set(value As Boolean)
            ' Assigning a Boolean wraps it into the Nullable field, giving it a value, and nothing
            ' in this class sets it back to having no value.
            Me._NaoUtilizaRegistroOnline = value
        End Set
    End Property

    Public Overridable Property Antecipado_cca As Boolean
        Get
            Return Me._Antecipado_cca
        End Get
        Set(value As Boolean)
            Me._Antecipado_cca = value
        End Set
    End Property

    Public Overridable Property ValidarTermo_cca As Boolean
        Get
            Return Me._ValidarTermo_cca
        End Get
        Set(value As Boolean)
            Me._ValidarTermo_cca = value
        End Set
    End Property

    Public Overridable Property SoAgrupaVendaVinc_cca As Boolean
        Get
            Return Me._SoAgrupaVendaVinc_cca
        End Get
        Set(value As Boolean)
            Me._SoAgrupaVendaVinc_cca = value
        End Set
    End Property

    ''' <summary>
    ''' Holds this instance's column-name object and stays Nothing until ColumnNames is first
    ''' called.
    ''' </summary>
    Private c_c_a_columnNamesField As _ConfigCobrancaAuto.ConfigCobrancaAutoColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same object on every later
    ''' call on this instance, so its callers share one copy per info object.
    ''' </summary>
    Public Function ColumnNames() As _ConfigCobrancaAuto.ConfigCobrancaAutoColumnNames
        If (Me.c_c_a_columnNamesField Is Nothing) Then
            Me.c_c_a_columnNamesField = New _ConfigCobrancaAuto.ConfigCobrancaAutoColumnNames
        End If
        Return Me.c_c_a_columnNamesField
    End Function

End Class
