' Describes one automatic-billing configuration table to the data layer, as a MustInherit base
' that extends SqlClientEntity. Each column name is written once, as a constant in ColumnNames.
' The COM class re-exposes those names by returning the same constants. Each Parameters getter
' builds a fresh ADODB parameter named "@" plus the column text and typed with the column's SQL
' type. MyFields, which only code inside this class can reach, keeps one ADODB Field reference per
' column so the entity can read values through it. Apart from the constants no state is shared,
' and no call order is needed except that a MyFields holder returns Nothing until it is assigned.
Partial Public MustInherit Class _ConfigCobrancaAuto
  Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Column Names Class"
  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Classe de mapeamento dos nomes das tabelas e das colunas do banco de dados.
  ''' </summary>
  ''' --------------------------------------------------------------------------------
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class ColumnNames
    ''' <summary>
    ''' Each constant's value is the exact column name used in SQL text and recordset lookups. The
    ''' identifier and the string are kept equal. Editing a string renames the column for every
    ''' caller that builds queries from these constants. The class is ComVisible(False), so COM
    ''' clients reach these names only through ConfigCobrancaAutoColumnNames.
    ''' </summary>
    Public Const Num_cca As String = "Num_cca"
    ''' <summary>
    ''' Descr_cca is the second name in this list. The COM properties and the MyFields holders
    ''' follow the same order, so keeping the three lists aligned makes a missed rename easier to
    ''' spot.
    ''' </summary>
    Public Const Descr_cca As String = "Descr_cca"
    Public Const GerarParcelasDeVendas_cca As String = "GerarParcelasDeVendas_cca"
    Public Const GerarParcelasDeTransFin_cca As String = "GerarParcelasDeTransFin_cca"
    Public Const ExecutarTodoDia_cca As String = "ExecutarTodoDia_cca"
    Public Const ValorMinimoBoleto_cca As String = "ValorMinimoBoleto_cca"
    ''' <summary>
    ''' QtdeMesesVencBoleto_cca and QtdeMesesGeracaoBoleto_cca differ only in their middle word. A
    ''' query that picks the wrong constant still compiles and reads the other column without any
    ''' error.
    ''' </summary>
    Public Const QtdeMesesVencBoleto_cca As String = "QtdeMesesVencBoleto_cca"
    Public Const QtdeMesesGeracaoBoleto_cca As String = "QtdeMesesGeracaoBoleto_cca"
    Public Const GerarBoletosAgrupados_cca As String = "GerarBoletosAgrupados_cca"
    Public Const AgruparBoletosContratosDiferentes_cca As String = "AgruparBoletosContratosDiferentes_cca"
    Public Const DesconsiderarLinksDasVendas_cca As String = "DesconsiderarLinksDasVendas_cca"
    Public Const EnviarBoletosPorEmail_cca As String = "EnviarBoletosPorEmail_cca"
    Public Const ImprimirPersonDoProdNaMsgBoleto_cca As String = "ImprimirPersonDoProdNaMsgBoleto_cca"
    ''' <summary>
    ''' BoletoComReciboSacadoDetalhado_cca is a prefix of the Shop variant on the next line. A text
    ''' search or replace for the shorter name also hits BoletoComReciboSacadoDetalhadoShop_cca, so
    ''' edit these two names separately.
    ''' </summary>
    Public Const BoletoComReciboSacadoDetalhado_cca As String = "BoletoComReciboSacadoDetalhado_cca"
    Public Const BoletoComReciboSacadoDetalhadoShop_cca As String = "BoletoComReciboSacadoDetalhadoShop_cca"
    Public Const EmailRemetente_cca As String = "EmailRemetente_cca"
    Public Const NaoGerarBoletosDadosIncomp_cca As String = "NaoGerarBoletosDadosIncomp_cca"
    Public Const AcrescentarResiduo_cca As String = "AcrescentarResiduo_cca"
    Public Const DataCalculoIgualProrrogacao_cca As String = "DataCalculoIgualProrrogacao_cca"
    Public Const SomenteParcCorrecaoProRata_cca As String = "SomenteParcCorrecaoProRata_cca"
    Public Const NaoIncluirParcStatusEmBanco_cca As String = "NaoIncluirParcStatusEmBanco_cca"
    ''' <summary>
    ''' ExcluirBoletosExpirados_cca is the first name here that also has a typed parameter in the
    ''' Parameters class. From here to the end of the list, the names appear in the same order in
    ''' both places.
    ''' </summary>
    Public Const ExcluirBoletosExpirados_cca As String = "ExcluirBoletosExpirados_cca"
    Public Const UtilizarFiltrosGeracaoCarne_cca As String = "UtilizarFiltrosGeracaoCarne_cca"
    ''' <summary>
    ''' QtdeMesesGeracaoBoletoFiltro_cca is QtdeMesesGeracaoBoleto_cca plus the suffix Filtro. They
    ''' are two separate columns, and the Filtro one is sent as a SmallInt parameter below.
    ''' </summary>
    Public Const QtdeMesesGeracaoBoletoFiltro_cca As String = "QtdeMesesGeracaoBoletoFiltro_cca"
    Public Const NaoInserirVendasComParcAtrasoFiltro_cca As String = "NaoInserirVendasComParcAtrasoFiltro_cca"
    Public Const DiasCarenciaParcEmAtrasoFiltro_cca As String = "DiasCarenciaParcEmAtrasoFiltro_cca"
    Public Const NaoBuscarParcAposViradaFiltro_cca As String = "NaoBuscarParcAposViradaFiltro_cca"
    ''' <summary>
    ''' DataCad_cca and UsrCad_cca are sent as DateTime and as varchar(8). The Parameters class
    ''' carries the width limits that follow from those types.
    ''' </summary>
    Public Const DataCad_cca As String = "DataCad_cca"
    Public Const UsrCad_cca As String = "UsrCad_cca"
    ''' <summary>
    ''' AtInat_cca is sent as a TinyInt. Any value kept in it has to lie between 0 and 255 if it is
    ''' to go out through that parameter.
    ''' </summary>
    Public Const AtInat_cca As String = "AtInat_cca"
    Public Const UtilizarPadraoCobrancaDaObra_cca As String = "UtilizarPadraoCobrancaDaObra_cca"
    Public Const UtilizarPadraoCobrancaAvulsoDaObra_cca As String = "UtilizarPadraoCobrancaAvulsoDaObra_cca"
    Public Const ExecutarRecorrente_cca As String = "ExecutarRecorrente_cca"
    Public Const QtdeDiasVendasCriadas_cca As String = "QtdeDiasVendasCriadas_cca"
    Public Const NaoUtilizaRegistroOnline As String = "NaoUtilizaRegistroOnline"
    Public Const Antecipado_cca As String = "Antecipado_cca"
    Public Const ValidarTermo_cca As String = "ValidarTermo_cca"
    ''' <summary>
    ''' A new column needs a constant here and a matching property in
    ''' ConfigCobrancaAutoColumnNames. A Parameters entry and a MyFields holder are needed only
    ''' where the column is written or read through them.
    ''' </summary>
    Public Const SoAgrupaVendaVinc_cca As String = "SoAgrupaVendaVinc_cca"

  End Class
#End Region
#Region "Column Names ComClass"
  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Classe COM de mapeamento dos nomes das tabelas e das colunas do banco de dados.
  ''' </summary>
  ''' --------------------------------------------------------------------------------
  <Microsoft.VisualBasic.ComClass()> _
  Public Class ConfigCobrancaAutoColumnNames

    ''' <summary>
    ''' Const fields cannot be reached from COM, so this ComClass re-exposes every name as a
    ''' read-only instance property. Each property returns the matching ColumnNames constant, so
    ''' the text lives in one place and the two lists cannot disagree.
    ''' </summary>
    Public ReadOnly Property Num_cca() As String
      Get
        ' Returns the constant rather than a second literal, so a COM caller always sees the same
        ' text as .NET code that uses ColumnNames.
        Return ColumnNames.Num_cca
      End Get
    End Property

    ''' <summary>
    ''' Each property belongs to an instance, so a COM client must first create a
    ''' ConfigCobrancaAutoColumnNames object. The object holds no data, so any instance returns
    ''' identical names. ComClass relies on the implicit public parameterless constructor this class
    ''' has.
    ''' </summary>
    Public ReadOnly Property Descr_cca() As String
      Get
        Return ColumnNames.Descr_cca
      End Get
    End Property

    Public ReadOnly Property GerarParcelasDeVendas_cca() As String
      Get
        Return ColumnNames.GerarParcelasDeVendas_cca
      End Get
    End Property

    Public ReadOnly Property GerarParcelasDeTransFin_cca() As String
      Get
        Return ColumnNames.GerarParcelasDeTransFin_cca
      End Get
    End Property

    Public ReadOnly Property ExecutarTodoDia_cca() As String
      Get
        Return ColumnNames.ExecutarTodoDia_cca
      End Get
    End Property

    Public ReadOnly Property ValorMinimoBoleto_cca() As String
      Get
        Return ColumnNames.ValorMinimoBoleto_cca
      End Get
    End Property

    Public ReadOnly Property QtdeMesesVencBoleto_cca() As String
      Get
        Return ColumnNames.QtdeMesesVencBoleto_cca
      End Get
    End Property

    Public ReadOnly Property QtdeMesesGeracaoBoleto_cca() As String
      Get
        Return ColumnNames.QtdeMesesGeracaoBoleto_cca
      End Get
    End Property

    Public ReadOnly Property GerarBoletosAgrupados_cca() As String
      Get
        Return ColumnNames.GerarBoletosAgrupados_cca
      End Get
    End Property

    ''' <summary>
    ''' This is the longest name in the list. Anything that stores these names in a fixed-width
    ''' buffer or column has to fit all 37 characters of AgruparBoletosContratosDiferentes_cca.
    ''' </summary>
    Public ReadOnly Property AgruparBoletosContratosDiferentes_cca() As String
      Get
        Return ColumnNames.AgruparBoletosContratosDiferentes_cca
      End Get
    End Property

    Public ReadOnly Property DesconsiderarLinksDasVendas_cca() As String
      Get
        Return ColumnNames.DesconsiderarLinksDasVendas_cca
      End Get
    End Property

    Public ReadOnly Property EnviarBoletosPorEmail_cca() As String
      Get
        Return ColumnNames.EnviarBoletosPorEmail_cca
      End Get
    End Property

    Public ReadOnly Property ImprimirPersonDoProdNaMsgBoleto_cca() As String
      Get
        Return ColumnNames.ImprimirPersonDoProdNaMsgBoleto_cca
      End Get
    End Property

    Public ReadOnly Property BoletoComReciboSacadoDetalhado_cca() As String
      Get
        Return ColumnNames.BoletoComReciboSacadoDetalhado_cca
      End Get
    End Property

    Public ReadOnly Property BoletoComReciboSacadoDetalhadoShop_cca() As String
      Get
        Return ColumnNames.BoletoComReciboSacadoDetalhadoShop_cca
      End Get
    End Property

    Public ReadOnly Property EmailRemetente_cca() As String
      Get
        Return ColumnNames.EmailRemetente_cca
      End Get
    End Property

    Public ReadOnly Property NaoGerarBoletosDadosIncomp_cca() As String
      Get
        Return ColumnNames.NaoGerarBoletosDadosIncomp_cca
      End Get
    End Property

    Public ReadOnly Property AcrescentarResiduo_cca() As String
      Get
        Return ColumnNames.AcrescentarResiduo_cca
      End Get
    End Property

    Public ReadOnly Property DataCalculoIgualProrrogacao_cca() As String
      Get
        Return ColumnNames.DataCalculoIgualProrrogacao_cca
      End Get
    End Property

    Public ReadOnly Property SomenteParcCorrecaoProRata_cca() As String
      Get
        Return ColumnNames.SomenteParcCorrecaoProRata_cca
      End Get
    End Property

    Public ReadOnly Property NaoIncluirParcStatusEmBanco_cca() As String
      Get
        Return ColumnNames.NaoIncluirParcStatusEmBanco_cca
      End Get
    End Property

    Public ReadOnly Property ExcluirBoletosExpirados_cca() As String
      Get
        Return ColumnNames.ExcluirBoletosExpirados_cca
      End Get
    End Property

    Public ReadOnly Property UtilizarFiltrosGeracaoCarne_cca() As String
      Get
        Return ColumnNames.UtilizarFiltrosGeracaoCarne_cca
      End Get
    End Property

    ''' <summary>
    ''' The property name carries the Filtro suffix just like the constant. A COM script that asks
    ''' for QtdeMesesGeracaoBoleto_cca gets the other column's name.
    ''' </summary>
    Public ReadOnly Property QtdeMesesGeracaoBoletoFiltro_cca() As String
      Get
        Return ColumnNames.QtdeMesesGeracaoBoletoFiltro_cca
      End Get
    End Property

    Public ReadOnly Property NaoInserirVendasComParcAtrasoFiltro_cca() As String
      Get
        Return ColumnNames.NaoInserirVendasComParcAtrasoFiltro_cca
      End Get
    End Property

    Public ReadOnly Property DiasCarenciaParcEmAtrasoFiltro_cca() As String
      Get
        Return ColumnNames.DiasCarenciaParcEmAtrasoFiltro_cca
      End Get
    End Property

    Public ReadOnly Property NaoBuscarParcAposViradaFiltro_cca() As String
      Get
        Return ColumnNames.NaoBuscarParcAposViradaFiltro_cca
      End Get
    End Property

    Public ReadOnly Property DataCad_cca() As String
      Get
        Return ColumnNames.DataCad_cca
      End Get
    End Property

    Public ReadOnly Property UsrCad_cca() As String
      Get
        Return ColumnNames.UsrCad_cca
      End Get
    End Property

    Public ReadOnly Property AtInat_cca() As String
      Get
        Return ColumnNames.AtInat_cca
      End Get
    End Property

    Public ReadOnly Property UtilizarPadraoCobrancaDaObra_cca() As String
      Get
        Return ColumnNames.UtilizarPadraoCobrancaDaObra_cca
      End Get
    End Property

    Public ReadOnly Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As String
      Get
        Return ColumnNames.UtilizarPadraoCobrancaAvulsoDaObra_cca
      End Get
    End Property

    Public ReadOnly Property ExecutarRecorrente_cca() As String
      Get
        Return ColumnNames.ExecutarRecorrente_cca
      End Get
    End Property

    Public ReadOnly Property QtdeDiasVendasCriadas_cca() As String
      Get
        Return ColumnNames.QtdeDiasVendasCriadas_cca
      End Get
    End Property

    ''' <summary>
    ''' COM callers must use this exact spelling, with no _cca ending, to get the name of this
    ''' column.
    ''' </summary>
    Public ReadOnly Property NaoUtilizaRegistroOnline() As String
      Get
        Return ColumnNames.NaoUtilizaRegistroOnline
      End Get
    End Property

    Public ReadOnly Property Antecipado_cca() As String
      Get
        Return ColumnNames.Antecipado_cca
      End Get
    End Property

    Public ReadOnly Property ValidarTermo_cca() As String
      Get
        Return ColumnNames.ValidarTermo_cca
      End Get
    End Property

    ''' <summary>
    ''' SoAgrupaVendaVinc_cca closes the list, matching its place as the last constant in
    ''' ColumnNames. New properties go after it in the same order.
    ''' </summary>
    Public ReadOnly Property SoAgrupaVendaVinc_cca() As String
      Get
        Return ColumnNames.SoAgrupaVendaVinc_cca
      End Get
    End Property
  End Class
#End Region

#Region "Parameters Class"
  Partial Public Class Parameters

    ''' <summary>
    ''' Each getter calls CriaADODBAParameter on every read and keeps nothing between reads. Every
    ''' parameter name is "@" followed by the column name from ColumnNames. Fixed-width types pass
    ''' size 0; only the varchar passes a length.
    ''' </summary>
    Public Shared ReadOnly Property ExcluirBoletosExpirados_cca() As UAUADODB.Parameter
      Get
        ' Bit carries a single yes/no flag; the same shape repeats for every Bit column in this
        ' class.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ExcluirBoletosExpirados_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    ''' <summary>
    ''' A new Parameter comes back on each read, so assign it to a local variable before setting its
    ''' Value and appending it. Writing Parameters.UtilizarFiltrosGeracaoCarne_cca.Value = True
    ''' changes a throwaway object that no command ever sees.
    ''' </summary>
    Public Shared ReadOnly Property UtilizarFiltrosGeracaoCarne_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UtilizarFiltrosGeracaoCarne_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    Public Shared ReadOnly Property QtdeMesesGeracaoBoletoFiltro_cca() As UAUADODB.Parameter
      Get
        ' SmallInt carries -32768 to 32767. That bounds the month count sent here; for example,
        ' 24 fits but 40000 does not.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeMesesGeracaoBoletoFiltro_cca", SqlDbType.SmallInt, 0)
      End Get
    End Property

    ''' <summary>
    ''' The "@" name is a literal string, not built from
    ''' ColumnNames.NaoInserirVendasComParcAtrasoFiltro_cca. Renaming the constant therefore leaves
    ''' this parameter name unchanged, and both must be edited together.
    ''' </summary>
    Public Shared ReadOnly Property NaoInserirVendasComParcAtrasoFiltro_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NaoInserirVendasComParcAtrasoFiltro_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    ''' <summary>
    ''' The SmallInt type bounds the day count but does not reject negative values. A carencia of -5
    ''' passes through this parameter just as 5 does.
    ''' </summary>
    Public Shared ReadOnly Property DiasCarenciaParcEmAtrasoFiltro_cca() As UAUADODB.Parameter
      Get
        ' SmallInt as well, so the day count sent here is limited to 32767.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasCarenciaParcEmAtrasoFiltro_cca", SqlDbType.SmallInt, 0)
      End Get
    End Property

    ''' <summary>
    ''' This is the last of the four Filtro columns that have a parameter here. Two of the four are
    ''' Bit flags and two are SmallInt counts.
    ''' </summary>
    Public Shared ReadOnly Property NaoBuscarParcAposViradaFiltro_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NaoBuscarParcAposViradaFiltro_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    ''' <summary>
    ''' SQL Server DateTime starts at 1 January 1753. A .NET DateTime.MinValue, which is year 1, is
    ''' outside that range and cannot be stored through this parameter.
    ''' </summary>
    Public Shared ReadOnly Property DataCad_cca() As UAUADODB.Parameter
      Get
        ' DateTime is a fixed-width type, so size 0 is passed as for the other fixed types.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_cca", SqlDbType.DateTime, 0)
      End Get
    End Property

    ''' <summary>
    ''' For example, a login of 9 characters is one over the declared size, while one of exactly 8
    ''' fits.
    ''' </summary>
    Public Shared ReadOnly Property UsrCad_cca() As UAUADODB.Parameter
      Get
        ' 8 is the declared length of this varchar parameter and the only non-zero size in this
        ' class. It stays equal to the width of the UsrCad_cca column.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_cca", SqlDbType.VarChar, 8)
      End Get
    End Property

    ''' <summary>
    ''' AtInat_cca is the only TinyInt parameter in this class. Every other integer count here uses
    ''' SmallInt.
    ''' </summary>
    Public Shared ReadOnly Property AtInat_cca() As UAUADODB.Parameter
      Get
        ' TinyInt carries 0 to 255, so an AtInat_cca value outside that range cannot be sent
        ' through this parameter.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_cca", SqlDbType.TinyInt, 0)
      End Get
    End Property

    ''' <summary>
    ''' The two UtilizarPadrao flags differ only by the word Avulso. Each maps to its own column and
    ''' its own parameter, so setting one never sets the other.
    ''' </summary>
    Public Shared ReadOnly Property UtilizarPadraoCobrancaDaObra_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UtilizarPadraoCobrancaDaObra_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    Public Shared ReadOnly Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UtilizarPadraoCobrancaAvulsoDaObra_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ExecutarRecorrente_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ExecutarRecorrente_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    ''' <summary>
    ''' QtdeDiasVendasCriadas_cca counts days, while the Qtde parameter above it counts months. Both
    ''' share the same SmallInt bounds.
    ''' </summary>
    Public Shared ReadOnly Property QtdeDiasVendasCriadas_cca() As UAUADODB.Parameter
      Get
        ' SmallInt again; a day count above 32767 cannot be sent through this parameter.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeDiasVendasCriadas_cca", SqlDbType.SmallInt, 0)
      End Get
    End Property

    ''' <summary>
    ''' This name follows the unsuffixed ColumnNames.NaoUtilizaRegistroOnline. Adding "_cca" here
    ''' would produce a parameter name that matches no column constant.
    ''' </summary>
    Public Shared ReadOnly Property NaoUtilizaRegistroOnline() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NaoUtilizaRegistroOnline", SqlDbType.Bit, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Antecipado_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Antecipado_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ValidarTermo_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValidarTermo_cca", SqlDbType.Bit, 0)
      End Get
    End Property

    ''' <summary>
    ''' This is the parameter for the last ColumnNames constant. A new column that is written
    ''' through a parameter gets its entry after this one, following the same name and type pattern.
    ''' </summary>
    Public Shared ReadOnly Property SoAgrupaVendaVinc_cca() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SoAgrupaVendaVinc_cca", SqlDbType.Bit, 0)
      End Get
    End Property


  End Class
#End Region

#Region "MyFields Class"
  Partial Private Class MyFields
    ''' <summary>
    ''' MyFields holds one ADODB Field reference per column rather than a copy of its value. Each
    ''' holder stays Nothing until its setter assigns it, so code reading a holder that was never
    ''' assigned gets Nothing.
    ''' </summary>
    Private _Num_cca As UAUADODB.Field
    ''' <summary>
    ''' Holders follow the ColumnNames order, starting from Num_cca. MyFields is a Private nested
    ''' class, so only code inside _ConfigCobrancaAuto can name it. Classes that inherit from this
    ''' MustInherit base cannot reach these holders directly.
    ''' </summary>
    Private _Descr_cca As UAUADODB.Field
    Private _GerarParcelasDeVendas_cca As UAUADODB.Field
    Private _GerarParcelasDeTransFin_cca As UAUADODB.Field
    Private _ExecutarTodoDia_cca As UAUADODB.Field
    Private _ValorMinimoBoleto_cca As UAUADODB.Field
    Private _QtdeMesesVencBoleto_cca As UAUADODB.Field
    Private _QtdeMesesGeracaoBoleto_cca As UAUADODB.Field
    Private _GerarBoletosAgrupados_cca As UAUADODB.Field
    Private _AgruparBoletosContratosDiferentes_cca As UAUADODB.Field
    Private _DesconsiderarLinksDasVendas_cca As UAUADODB.Field
    Private _EnviarBoletosPorEmail_cca As UAUADODB.Field
    Private _ImprimirPersonDoProdNaMsgBoleto_cca As UAUADODB.Field
    Private _BoletoComReciboSacadoDetalhado_cca As UAUADODB.Field
    Private _BoletoComReciboSacadoDetalhadoShop_cca As UAUADODB.Field
    Private _EmailRemetente_cca As UAUADODB.Field

    ''' <summary>
    ''' The getter and setter only store and return the reference. Nothing here checks for Nothing
    ''' or that the Field belongs to the Num_cca column.
    ''' </summary>
    Public Property Num_cca() As UAUADODB.Field
      Get
        ' An ADODB Field reflects its Recordset's current record. Reading Value through this
        ' reference after the recordset moves gives the new row's value, not the value seen when
        ' the reference was stored.
        Return _Num_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        ' Assigning replaces the stored reference; the Field held before is neither closed nor
        ' released here.
        _Num_cca = value
      End Set
    End Property

    ''' <summary>
    ''' Same store-and-return pattern as Num_cca. The property only passes the reference through, so
    ''' replacing the Field here does not touch the recordset it came from.
    ''' </summary>
    Public Property Descr_cca() As UAUADODB.Field
      Get
        Return _Descr_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _Descr_cca = value
      End Set
    End Property

    Public Property GerarParcelasDeVendas_cca() As UAUADODB.Field
      Get
        Return _GerarParcelasDeVendas_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _GerarParcelasDeVendas_cca = value
      End Set
    End Property

    Public Property GerarParcelasDeTransFin_cca() As UAUADODB.Field
      Get
        Return _GerarParcelasDeTransFin_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _GerarParcelasDeTransFin_cca = value
      End Set
    End Property

    ''' <summary>
    ''' ExecutarTodoDia_cca is a holder like the rest. The ExecutarRecorrente_cca column has a
    ''' Parameters entry but no holder in this list.
    ''' </summary>
    Public Property ExecutarTodoDia_cca() As UAUADODB.Field
      Get
        Return _ExecutarTodoDia_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _ExecutarTodoDia_cca = value
      End Set
    End Property

    ''' <summary>
    ''' The holder is typed as Field, not as a number. Code reading the minimum boleto value must
    ''' convert Field.Value itself and handle a database NULL, which arrives as DBNull rather than
    ''' zero.
    ''' </summary>
    Public Property ValorMinimoBoleto_cca() As UAUADODB.Field
      Get
        Return _ValorMinimoBoleto_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _ValorMinimoBoleto_cca = value
      End Set
    End Property

    Public Property QtdeMesesVencBoleto_cca() As UAUADODB.Field
      Get
        Return _QtdeMesesVencBoleto_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _QtdeMesesVencBoleto_cca = value
      End Set
    End Property

    Public Property QtdeMesesGeracaoBoleto_cca() As UAUADODB.Field
      Get
        Return _QtdeMesesGeracaoBoleto_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _QtdeMesesGeracaoBoleto_cca = value
      End Set
    End Property

    Public Property GerarBoletosAgrupados_cca() As UAUADODB.Field
      Get
        Return _GerarBoletosAgrupados_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _GerarBoletosAgrupados_cca = value
      End Set
    End Property

    Public Property AgruparBoletosContratosDiferentes_cca() As UAUADODB.Field
      Get
        Return _AgruparBoletosContratosDiferentes_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _AgruparBoletosContratosDiferentes_cca = value
      End Set
    End Property

    Public Property DesconsiderarLinksDasVendas_cca() As UAUADODB.Field
      Get
        Return _DesconsiderarLinksDasVendas_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _DesconsiderarLinksDasVendas_cca = value
      End Set
    End Property

    ''' <summary>
    ''' EnviarBoletosPorEmail_cca and EmailRemetente_cca are held separately. Reading one gives no
    ''' access to the other, so each needs its own assignment before use.
    ''' </summary>
    Public Property EnviarBoletosPorEmail_cca() As UAUADODB.Field
      Get
        Return _EnviarBoletosPorEmail_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _EnviarBoletosPorEmail_cca = value
      End Set
    End Property

    Public Property ImprimirPersonDoProdNaMsgBoleto_cca() As UAUADODB.Field
      Get
        Return _ImprimirPersonDoProdNaMsgBoleto_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _ImprimirPersonDoProdNaMsgBoleto_cca = value
      End Set
    End Property

    Public Property BoletoComReciboSacadoDetalhado_cca() As UAUADODB.Field
      Get
        Return _BoletoComReciboSacadoDetalhado_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _BoletoComReciboSacadoDetalhado_cca = value
      End Set
    End Property

    Public Property BoletoComReciboSacadoDetalhadoShop_cca() As UAUADODB.Field
      Get
        Return _BoletoComReciboSacadoDetalhadoShop_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        _BoletoComReciboSacadoDetalhadoShop_cca = value
      End Set
    End Property

    ''' <summary>
    ''' EmailRemetente_cca is the last holder here. A holder added for a later ColumnNames name
    ''' follows the same pattern of a private Field, a getter that returns it and a setter that
    ''' replaces it.
    ''' </summary>
    Public Property EmailRemetente_cca() As UAUADODB.Field
      Get
        Return _EmailRemetente_cca
      End Get
      Set(ByVal value As UAUADODB.Field)
        ' Assigning Nothing is accepted. The next read of EmailRemetente_cca then returns Nothing,
        ' the same as a holder that was never set.
        _EmailRemetente_cca = value
      End Set
    End Property

  End Class
#End Region
End Class
