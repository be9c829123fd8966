' Provides the `_pven` fields of the `_PropostaVenda` entity in two forms. The nested `Parameters`
' class returns ready-built ADO parameters for a group of those fields, and
' `PropostaVendaColumnNames` returns the plain column names as strings to .NET and COM callers.
' Each parameter name is a column name from the second class with an `@` prefix, for example
' `"@Atividade_pven"` against `"Atividade_pven"`. When a field is added or renamed, both lists
' have to be changed together. No state is kept and no call order is needed, because every
' property only returns the result of a single expression.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Imports Talledex.UAU.Repositorio.StoredProcedures

Imports UAUADODB


Partial Public MustInherit Class _PropostaVenda 
  Inherits SqlClientEntity

  Partial Public Class Parameters

    ''' <summary>
    ''' This is a Shared read-only property with no backing field, so every read runs the factory
    ''' call again and nothing caches its result. A caller that needs to reuse one parameter object
    ''' across steps should keep the returned reference itself.
    ''' </summary>
    Public Shared ReadOnly Property Atividade_pven() As UAUADODB.Parameter
      Get
        ' `SqlDbType.TinyInt` maps to SQL Server `tinyint`, which holds whole numbers from 0 to
        ' 255. A value such as 256 or -1 cannot be stored in it.
        Return UAUADODBUtil.CriaADODBAParameter("@Atividade_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    ''' <summary>
    ''' This follows the same tinyint pattern as the property above, so any value bound through it
    ''' must also fit in 0 to 255.
    ''' </summary>
    Public Shared ReadOnly Property DiaRepasse_pven() As UAUADODB.Parameter
      Get
        ' The third argument is 0 here, as it is for every `SqlDbType` parameter in this class,
        ' whether the type is TinyInt, Int or Bit.
        Return UAUADODBUtil.CriaADODBAParameter("@DiaRepasse_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    ''' <summary>
    ''' This is another tinyint parameter, so the 0 to 255 range holds here too.
    ''' </summary>
    Public Shared ReadOnly Property CobrarImposto_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CobrarImposto_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property CobrarTaxaAdm_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CobrarTaxaAdm_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    ''' <summary>
    ''' This is the only parameter in the group typed `SqlDbType.Int`.
    ''' </summary>
    Public Shared ReadOnly Property NumPcb_pven() As UAUADODB.Parameter
      Get
        ' SQL Server `int` is a 32-bit signed integer with a range of -2,147,483,648 to
        ' 2,147,483,647. A value of 300, for instance, fits here but would not fit the tinyint
        ' parameters around it.
        Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_pven", SqlDbType.Int, 0)
      End Get
    End Property
    ''' <summary>
    ''' This is the only Bit parameter in the group.
    ''' </summary>
    Public Shared ReadOnly Property UtilizarDescUltimaParc_pven() As UAUADODB.Parameter
      Get
        ' SQL Server `bit` stores only 0 or 1, so a Boolean maps directly, with False becoming 0
        ' and True becoming 1.
        Return UAUADODBUtil.CriaADODBAParameter("@UtilizarDescUltimaParc_pven", SqlDbType.Bit, 0)
      End Get
    End Property
    ''' <summary>
    ''' This is tinyint again, with the same 0 to 255 range and the same 0 third argument.
    ''' </summary>
    Public Shared ReadOnly Property TipoContrato_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@TipoContrato_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property MetodoAmortizacao_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@MetodoAmortizacao_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property IndicPrecoPreObra_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@IndicPrecoPreObra_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property IndicePrecoPosObra_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@IndicePrecoPosObra_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    ''' <summary>
    ''' This is the only parameter here built from `UAUADODB.DataTypeEnum` instead of `SqlDbType`,
    ''' so it reaches a different overload of the factory.
    ''' </summary>
    Public Shared ReadOnly Property JurosAnualPercent_pven() As UAUADODB.Parameter
      Get
        ' `adDouble` is ADO's 8-byte floating-point type, so fractional values are accepted here,
        ' unlike in the tinyint parameters. This is also the only call with a fourth argument: the
        ' Short literal 15S follows 18.
        Return UAUADODBUtil.CriaADODBAParameter("@JurosAnualPercent_pven", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
      End Get
    End Property
    Public Shared ReadOnly Property AplicacaoJuros_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@AplicacaoJuros_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property
    ''' <summary>
    ''' This is the last parameter of the group. Its name matches the last column name returned by
    ''' `PropostaVendaColumnNames`.
    ''' </summary>
    Public Shared ReadOnly Property TermoReserva_pven() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@TermoReserva_pven", SqlDbType.TinyInt, 0)
      End Get
    End Property

  End Class

  ''' <summary>
  ''' `ComClassAttribute` has Visual Basic generate the COM class and interfaces for the public
  ''' instance members below. Shared members are not reachable through COM, so these name properties
  ''' are declared as instance properties, and a COM client must create an object before reading
  ''' them.
  ''' </summary>
  <Microsoft.VisualBasic.ComClass()> _
  Public Class PropostaVendaColumnNames

    ''' <summary>
    ''' COM clients can only create a `ComClass` type through a public constructor that takes no
    ''' parameters. This one does nothing beyond calling the base constructor.
    ''' </summary>
    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Each getter returns a string literal that happens to equal its own property name. The
    ''' literal, not the property name, is what identifies the column, so renaming a property alone
    ''' leaves the returned text unchanged.
    ''' </summary>
    Public ReadOnly Property NumProp_pven() As String
      Get
        Return "NumProp_pven"
      End Get
    End Property
    Public ReadOnly Property Empresa_pven() As String
      Get
        Return "Empresa_pven"
      End Get
    End Property
    Public ReadOnly Property Obra_pven() As String
      Get
        Return "Obra_pven"
      End Get
    End Property
    Public ReadOnly Property NumPptCliente_pven() As String
      Get
        Return "NumPptCliente_pven"
      End Get
    End Property
    Public ReadOnly Property CodPesVendedor_pven() As String
      Get
        Return "CodPesVendedor_pven"
      End Get
    End Property
    ''' <summary>
    ''' As with the others, only the string literal needs to match the column. Correcting a column
    ''' name means editing the quoted text.
    ''' </summary>
    Public ReadOnly Property ValorTot_pven() As String
      Get
        Return "ValorTot_pven"
      End Get
    End Property
    Public ReadOnly Property Juros_pven() As String
      Get
        Return "Juros_pven"
      End Get
    End Property
    Public ReadOnly Property Multa_pven() As String
      Get
        Return "Multa_pven"
      End Get
    End Property
    Public ReadOnly Property Desconto_pven() As String
      Get
        Return "Desconto_pven"
      End Get
    End Property
    Public ReadOnly Property Acrescimo_pven() As String
      Get
        Return "Acrescimo_pven"
      End Get
    End Property
    Public ReadOnly Property Periodo_pven() As String
      Get
        Return "Periodo_pven"
      End Get
    End Property
    Public ReadOnly Property UsrCad_pven() As String
      Get
        Return "UsrCad_pven"
      End Get
    End Property
    ''' <summary>
    ''' This is an instance property, not Shared, so .NET callers also need an object, for example
    ''' `New PropostaVendaColumnNames().DataCad_pven`.
    ''' </summary>
    Public ReadOnly Property DataCad_pven() As String
      Get
        Return "DataCad_pven"
      End Get
    End Property
    Public ReadOnly Property UsrAprov_pven() As String
      Get
        Return "UsrAprov_pven"
      End Get
    End Property
    Public ReadOnly Property DataAprov_pven() As String
      Get
        Return "DataAprov_pven"
      End Get
    End Property
    Public ReadOnly Property UsrCancel_pven() As String
      Get
        Return "UsrCancel_pven"
      End Get
    End Property
    Public ReadOnly Property DataCancel_pven() As String
      Get
        Return "DataCancel_pven"
      End Get
    End Property
    Public ReadOnly Property UsrConf_pven() As String
      Get
        Return "UsrConf_pven"
      End Get
    End Property
    Public ReadOnly Property DataConf_pven() As String
      Get
        Return "DataConf_pven"
      End Get
    End Property
    Public ReadOnly Property StatusAprov_pven() As String
      Get
        Return "StatusAprov_pven"
      End Get
    End Property
    Public ReadOnly Property Status_pven() As String
      Get
        Return "Status_pven"
      End Get
    End Property
    Public ReadOnly Property PlanoIndexador_pven() As String
      Get
        Return "PlanoIndexador_pven"
      End Get
    End Property
    Public ReadOnly Property JurContrato_pven() As String
      Get
        Return "JurContrato_pven"
      End Get
    End Property
    Public ReadOnly Property Adiantamento_pven() As String
      Get
        Return "Adiantamento_pven"
      End Get
    End Property
    Public ReadOnly Property ReajusteAnual_pven() As String
      Get
        Return "ReajusteAnual_pven"
      End Get
    End Property
    Public ReadOnly Property GerarResiduo_pven() As String
      Get
        Return "GerarResiduo_pven"
      End Get
    End Property
    Public ReadOnly Property CarenciaAtraso_pven() As String
      Get
        Return "CarenciaAtraso_pven"
      End Get
    End Property
    Public ReadOnly Property RetroagirIdx_pven() As String
      Get
        Return "RetroagirIdx_pven"
      End Get
    End Property
    Public ReadOnly Property DataBaseResiduo_pven() As String
      Get
        Return "DataBaseResiduo_pven"
      End Get
    End Property
    Public ReadOnly Property CorrecaoAtr_pven() As String
      Get
        Return "CorrecaoAtr_pven"
      End Get
    End Property
    Public ReadOnly Property CorrecaoProRata_pven() As String
      Get
        Return "CorrecaoProRata_pven"
      End Get
    End Property
    Public ReadOnly Property CobrarTaxaBol_pven() As String
      Get
        Return "CobrarTaxaBol_pven"
      End Get
    End Property
    Public ReadOnly Property ValProvisaoCurto_pven() As String
      Get
        Return "ValProvisaoCurto_pven"
      End Get
    End Property
    Public ReadOnly Property ValProvisaoLongo_pven() As String
      Get
        Return "ValProvisaoLongo_pven"
      End Get
    End Property
    Public ReadOnly Property CarenciaAtrasoCorrecao_pven() As String
      Get
        Return "CarenciaAtrasoCorrecao_pven"
      End Get
    End Property
    Public ReadOnly Property AntecipaCorrecao_pven() As String
      Get
        Return "AntecipaCorrecao_pven"
      End Get
    End Property
    Public ReadOnly Property CobrarJurosRecPosChave_pven() As String
      Get
        Return "CobrarJurosRecPosChave_pven"
      End Get
    End Property
    Public ReadOnly Property TipoVenda_pven() As String
      Get
        Return "TipoVenda_pven"
      End Get
    End Property
    Public ReadOnly Property CodDvg_pven() As String
      Get
        Return "CodDvg_pven"
      End Get
    End Property
    Public ReadOnly Property NumFin_pven() As String
      Get
        Return "NumFin_pven"
      End Get
    End Property
    Public ReadOnly Property CodHrq_pven() As String
      Get
        Return "CodHrq_pven"
      End Get
    End Property
    Public ReadOnly Property NumComissao_pven() As String
      Get
        Return "NumComissao_pven"
      End Get
    End Property
    ''' <summary>
    ''' The literal is returned exactly as written, and the getter performs no trimming or case
    ''' change.
    ''' </summary>
    Public ReadOnly Property Obs_pven() As String
      Get
        Return "Obs_pven"
      End Get
    End Property
    Public ReadOnly Property MultaFracionada_pven() As String
      Get
        Return "MultaFracionada_pven"
      End Get
    End Property
    Public ReadOnly Property AntecipaJurosLinear_pven() As String
      Get
        Return "AntecipaJurosLinear_pven"
      End Get
    End Property
    Public ReadOnly Property PeriodoMesReajuste_pven() As String
      Get
        Return "PeriodoMesReajuste_pven"
      End Get
    End Property
    Public ReadOnly Property DataProposta_pven() As String
      Get
        Return "DataProposta_pven"
      End Get
    End Property
    Public ReadOnly Property ZerarCorrecaoNegativa_pven() As String
      Get
        Return "ZerarCorrecaoNegativa_pven"
      End Get
    End Property
    Public ReadOnly Property JuroAtrasoMensal_pven() As String
      Get
        Return "JuroAtrasoMensal_pven"
      End Get
    End Property
    Public ReadOnly Property CorrecaoCrescente_pven() As String
      Get
        Return "CorrecaoCrescente_pven"
      End Get
    End Property
    Public ReadOnly Property CorrecaoAtrasoPerson_pven() As String
      Get
        Return "CorrecaoAtrasoPerson_pven"
      End Get
    End Property
    Public ReadOnly Property JurosAnual_pven() As String
      Get
        Return "JurosAnual_pven"
      End Get
    End Property
    Public ReadOnly Property PeriodoMesJuros_pven() As String
      Get
        Return "PeriodoMesJuros_pven"
      End Get
    End Property
    Public ReadOnly Property AnteciparCorrecaoProxPer_pven() As String
      Get
        Return "AnteciparCorrecaoProxPer_pven"
      End Get
    End Property
    Public ReadOnly Property Anexos_pven() As String
      Get
        Return "Anexos_pven"
      End Get
    End Property
    Public ReadOnly Property PorcOportunidade_pven() As String
      Get
        Return "PorcOportunidade_pven"
      End Get
    End Property
    Public ReadOnly Property AteHabiteSe_pven() As String
      Get
        Return "AteHabiteSe_pven"
      End Get
    End Property
    ''' <summary>
    ''' The text keeps the mixed casing `"RET_pven"`. Any caller that compares names
    ''' case-sensitively must use this exact spelling.
    ''' </summary>
    Public ReadOnly Property RET_pven() As String
      Get
        Return "RET_pven"
      End Get
    End Property
    Public ReadOnly Property NumRet_pven() As String
      Get
        Return "NumRet_pven"
      End Get
    End Property
    Public ReadOnly Property NumCsf_pven() As String
      Get
        Return "NumCsf_pven"
      End Get
    End Property
    Public ReadOnly Property DataIniContrato_pven() As String
      Get
        Return "DataIniContrato_pven"
      End Get
    End Property
    Public ReadOnly Property DataFimContrato_pven() As String
      Get
        Return "DataFimContrato_pven"
      End Get
    End Property
    Public ReadOnly Property TipoFianca_pven() As String
      Get
        Return "TipoFianca_pven"
      End Get
    End Property
    Public ReadOnly Property Txt1Fianca_pven() As String
      Get
        Return "Txt1Fianca_pven"
      End Get
    End Property
    Public ReadOnly Property Txt2Fianca_pven() As String
      Get
        Return "Txt2Fianca_pven"
      End Get
    End Property
    Public ReadOnly Property Txt3Fianca_pven() As String
      Get
        Return "Txt3Fianca_pven"
      End Get
    End Property
    Public ReadOnly Property DataFianca_pven() As String
      Get
        Return "DataFianca_pven"
      End Get
    End Property
    Public ReadOnly Property ValFianca_pven() As String
      Get
        Return "ValFianca_pven"
      End Get
    End Property
    Public ReadOnly Property NomeSegIncendio_pven() As String
      Get
        Return "NomeSegIncendio_pven"
      End Get
    End Property
    Public ReadOnly Property ApoliceSegIncendio_pven() As String
      Get
        Return "ApoliceSegIncendio_pven"
      End Get
    End Property
    Public ReadOnly Property ValSegIncendio_pven() As String
      Get
        Return "ValSegIncendio_pven"
      End Get
    End Property
    Public ReadOnly Property DataVencSegIncendio_pven() As String
      Get
        Return "DataVencSegIncendio_pven"
      End Get
    End Property
    ''' <summary>
    ''' This is an ordinary column-name getter like its neighbours. It has no matching entry in
    ''' `Parameters` within this file.
    ''' </summary>
    Public ReadOnly Property ContratoCEF_pven() As String
      Get
        Return "ContratoCEF_pven"
      End Get
    End Property
    Public ReadOnly Property HistLanc_pven() As String
      Get
        Return "HistLanc_pven"
      End Get
    End Property
    Public ReadOnly Property HistLancRec_pven() As String
      Get
        Return "HistLancRec_pven"
      End Get
    End Property
    Public ReadOnly Property HistLancJurosCorrecao_pven() As String
      Get
        Return "HistLancJurosCorrecao_pven"
      End Get
    End Property
    ''' <summary>
    ''' Up to this point, the column names have no parameter counterpart in this file's `Parameters`
    ''' class.
    ''' </summary>
    Public ReadOnly Property SPEDPisCofins_pven() As String
      Get
        Return "SPEDPisCofins_pven"
      End Get
    End Property
    ''' <summary>
    ''' From here down to `TermoReserva_pven`, each name corresponds to a property of `Parameters`
    ''' whose parameter name is this literal prefixed with `@`. Both lists appear in the same order.
    ''' </summary>
    Public ReadOnly Property Atividade_pven() As String
      Get
        Return "Atividade_pven"
      End Get
    End Property
    Public ReadOnly Property DiaRepasse_pven() As String
      Get
        Return "DiaRepasse_pven"
      End Get
    End Property
    Public ReadOnly Property CobrarImposto_pven() As String
      Get
        Return "CobrarImposto_pven"
      End Get
    End Property
    Public ReadOnly Property CobrarTaxaAdm_pven() As String
      Get
        Return "CobrarTaxaAdm_pven"
      End Get
    End Property
    ''' <summary>
    ''' The matching parameter is the Int one, so values above 255 are possible for this column when
    ''' it is bound through that parameter.
    ''' </summary>
    Public ReadOnly Property NumPcb_pven() As String
      Get
        Return "NumPcb_pven"
      End Get
    End Property
    ''' <summary>
    ''' The matching parameter is typed Bit, which limits values sent through it to 0 or 1.
    ''' </summary>
    Public ReadOnly Property UtilizarDescUltimaParc_pven() As String
      Get
        Return "UtilizarDescUltimaParc_pven"
      End Get
    End Property
    Public ReadOnly Property TipoContrato_pven() As String
      Get
        Return "TipoContrato_pven"
      End Get
    End Property
    Public ReadOnly Property MetodoAmortizacao_pven() As String
      Get
        Return "MetodoAmortizacao_pven"
      End Get
    End Property
    Public ReadOnly Property IndicPrecoPreObra_pven() As String
      Get
        Return "IndicPrecoPreObra_pven"
      End Get
    End Property
    Public ReadOnly Property IndicePrecoPosObra_pven() As String
      Get
        Return "IndicePrecoPosObra_pven"
      End Get
    End Property
    ''' <summary>
    ''' This name matches the `adDouble` parameter. `JurosAnual_pven` and `Juros_pven`, listed
    ''' earlier, are separate columns, and no parameter in this file is built for either of them.
    ''' </summary>
    Public ReadOnly Property JurosAnualPercent_pven() As String
      Get
        Return "JurosAnualPercent_pven"
      End Get
    End Property
    Public ReadOnly Property AplicacaoJuros_pven() As String
      Get
        Return "AplicacaoJuros_pven"
      End Get
    End Property
    ''' <summary>
    ''' This is the last column name in the class, and it pairs with the last property in
    ''' `Parameters`.
    ''' </summary>
    Public ReadOnly Property TermoReserva_pven() As String
      Get
        Return "TermoReserva_pven"
      End Get
    End Property

  End Class

End Class
