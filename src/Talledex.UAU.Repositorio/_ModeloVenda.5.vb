Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ModeloVenda
	Inherits SqlClientEntity

#Region " MyFields "
	Partial Private Class MyFields
		''' <summary>
		''' Each backing field starts as Nothing and holds whatever UAUADODB.Field was last assigned
		''' through its property; nothing in this class reads a recordset or fills it, so a field
		''' read before assignment gives Nothing.
		''' </summary>
		Private _Num_Mven As UAUADODB.Field
		''' <summary>
		''' These fields follow the same order as the first 17 entries of ColumnNames, which lets a
		''' maintainer line a field up with its column name by position.
		''' </summary>
		Private _Descricao_Mven As UAUADODB.Field
		''' <summary>
		''' The field keeps the mixed-case suffix "_MVen" used by the column name string, so the
		''' name matches GerarResiduo_MVen in both column-name classes.
		''' </summary>
		Private _GerarResiduo_MVen As UAUADODB.Field
		Private _ReajusteAnual_Mven As UAUADODB.Field
		Private _CorrecaoAtr_Mven As UAUADODB.Field
		Private _RetroagirIdx_Mven As UAUADODB.Field
		Private _JurContrato_Mven As UAUADODB.Field
		Private _CorrecaoProRata_Mven As UAUADODB.Field
		Private _Adiantamento_Mven As UAUADODB.Field
		Private _Multa_Mven As UAUADODB.Field
		Private _Juros_Mven As UAUADODB.Field
		Private _CarenciaAtraso_Mven As UAUADODB.Field
		Private _PlanoIndexador_Mven As UAUADODB.Field
		Private _UsrCad_Mven As UAUADODB.Field
		Private _DataCad_Mven As UAUADODB.Field
		Private _Atinat_Mven As UAUADODB.Field
		Private _AniversarioContr_Mven As UAUADODB.Field

		''' <summary>
		''' Each property is a plain pass-through to its backing field, with no validation or
		''' conversion, so assigning Nothing is accepted and returned unchanged.
		''' </summary>
		Public Property Num_Mven As UAUADODB.Field
			Get
				Return _Num_Mven
			End Get
			Set(value As UAUADODB.Field)
				_Num_Mven = value
			End Set
		End Property
		Public Property Descricao_Mven As UAUADODB.Field
			Get
				Return _Descricao_Mven
			End Get
			Set(value As UAUADODB.Field)
				_Descricao_Mven = value
			End Set
		End Property
		Public Property GerarResiduo_MVen As UAUADODB.Field
			Get
				Return _GerarResiduo_MVen
			End Get
			Set(value As UAUADODB.Field)
				_GerarResiduo_MVen = value
			End Set
		End Property
		Public Property ReajusteAnual_Mven As UAUADODB.Field
			Get
				Return _ReajusteAnual_Mven
			End Get
			Set(value As UAUADODB.Field)
				_ReajusteAnual_Mven = value
			End Set
		End Property
		Public Property CorrecaoAtr_Mven As UAUADODB.Field
			Get
				Return _CorrecaoAtr_Mven
			End Get
			Set(value As UAUADODB.Field)
				_CorrecaoAtr_Mven = value
			End Set
		End Property
		Public Property RetroagirIdx_Mven As UAUADODB.Field
			Get
				Return _RetroagirIdx_Mven
			End Get
			Set(value As UAUADODB.Field)
				_RetroagirIdx_Mven = value
			End Set
		End Property
		Public Property JurContrato_Mven As UAUADODB.Field
			Get
				Return _JurContrato_Mven
			End Get
			Set(value As UAUADODB.Field)
				_JurContrato_Mven = value
			End Set
		End Property
		Public Property CorrecaoProRata_Mven As UAUADODB.Field
			Get
				Return _CorrecaoProRata_Mven
			End Get
			Set(value As UAUADODB.Field)
				_CorrecaoProRata_Mven = value
			End Set
		End Property
		Public Property Adiantamento_Mven As UAUADODB.Field
			Get
				Return _Adiantamento_Mven
			End Get
			Set(value As UAUADODB.Field)
				_Adiantamento_Mven = value
			End Set
		End Property
		Public Property Multa_Mven As UAUADODB.Field
			Get
				Return _Multa_Mven
			End Get
			Set(value As UAUADODB.Field)
				_Multa_Mven = value
			End Set
		End Property
		Public Property Juros_Mven As UAUADODB.Field
			Get
				Return _Juros_Mven
			End Get
			Set(value As UAUADODB.Field)
				_Juros_Mven = value
			End Set
		End Property
		Public Property CarenciaAtraso_Mven As UAUADODB.Field
			Get
				Return _CarenciaAtraso_Mven
			End Get
			Set(value As UAUADODB.Field)
				_CarenciaAtraso_Mven = value
			End Set
		End Property
		Public Property PlanoIndexador_Mven As UAUADODB.Field
			Get
				Return _PlanoIndexador_Mven
			End Get
			Set(value As UAUADODB.Field)
				_PlanoIndexador_Mven = value
			End Set
		End Property
		Public Property UsrCad_Mven As UAUADODB.Field
			Get
				Return _UsrCad_Mven
			End Get
			Set(value As UAUADODB.Field)
				_UsrCad_Mven = value
			End Set
		End Property
		Public Property DataCad_Mven As UAUADODB.Field
			Get
				Return _DataCad_Mven
			End Get
			Set(value As UAUADODB.Field)
				_DataCad_Mven = value
			End Set
		End Property
		Public Property Atinat_Mven As UAUADODB.Field
			Get
				Return _Atinat_Mven
			End Get
			Set(value As UAUADODB.Field)
				_Atinat_Mven = value
			End Set
		End Property
		Public Property AniversarioContr_Mven As UAUADODB.Field
			Get
				Return _AniversarioContr_Mven
			End Get
			Set(value As UAUADODB.Field)
				_AniversarioContr_Mven = value
			End Set
		End Property
	End Class
#End Region

	Partial Public Class Parameters

		''' <summary>
		''' Parameter names are the column names with the "@" prefix used for named SQL Server
		''' command parameters, so they must stay in step with the matching ColumnNames entry. This
		''' overload takes a SqlDbType and a single size argument of 0.
		''' </summary>
		Public Shared ReadOnly Property IndicePrecoPreObra_Mven As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@IndicePrecoPreObra_Mven", SqlDbType.TinyInt, 0)
			End Get
		End Property
		''' <summary>
		''' This parameter is built exactly like IndicePrecoPreObra_Mven: a TinyInt with size
		''' argument 0, differing only in its name.
		''' </summary>
		Public Shared ReadOnly Property IndicePrecoPosObra_Mven As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@IndicePrecoPosObra_Mven", SqlDbType.TinyInt, 0)
			End Get
		End Property
		''' <summary>
		''' Unlike the other three, this parameter is typed with UAUADODB.DataTypeEnum.adDouble
		''' rather than a SqlDbType and passes two numbers, 18 and 15, so it goes through a
		''' different CriaADODBAParameter overload. Switching it to the SqlDbType form would change
		''' which overload runs.
		''' </summary>
		Public Shared ReadOnly Property JurosAnualPercent_Mven As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@JurosAnualPercent_Mven", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		''' <summary>
		''' This is the third TinyInt parameter. Because the getter is Shared and builds its result
		''' on every read, two reads of this property do not share any state set on an earlier
		''' result.
		''' </summary>
		Public Shared ReadOnly Property AplicacaoJuros_Mven As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@AplicacaoJuros_Mven", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' ComClass exposes the class's public instance members through COM. Const fields would not
	''' appear on that interface, so each name is a read-only property here instead. Any column
	''' added to ColumnNames needs a matching property here for COM callers to see it.
	''' </summary>
	<ComClass()> _
	Public Class ModeloVendaColumnNames
		''' <summary>
		''' Each getter returns a fixed string literal equal to the property's own name, so a COM
		''' caller can ask for a column name without hard-coding the text.
		''' </summary>
		Public ReadOnly Property Num_Mven As String
			Get
				Return "Num_Mven"
			End Get
		End Property
		Public ReadOnly Property Descricao_Mven As String
			Get
				Return "Descricao_Mven"
			End Get
		End Property
		''' <summary>
		''' The returned text is case-exact, for example "GerarResiduo_MVen" with a capital V.
		''' Normalising the casing of these literals would change the strings callers receive.
		''' </summary>
		Public ReadOnly Property GerarResiduo_MVen As String
			Get
				Return "GerarResiduo_MVen"
			End Get
		End Property
		Public ReadOnly Property ReajusteAnual_Mven As String
			Get
				Return "ReajusteAnual_Mven"
			End Get
		End Property
		Public ReadOnly Property CorrecaoAtr_Mven As String
			Get
				Return "CorrecaoAtr_Mven"
			End Get
		End Property
		Public ReadOnly Property RetroagirIdx_Mven As String
			Get
				Return "RetroagirIdx_Mven"
			End Get
		End Property
		Public ReadOnly Property JurContrato_Mven As String
			Get
				Return "JurContrato_Mven"
			End Get
		End Property
		Public ReadOnly Property CorrecaoProRata_Mven As String
			Get
				Return "CorrecaoProRata_Mven"
			End Get
		End Property
		Public ReadOnly Property Adiantamento_Mven As String
			Get
				Return "Adiantamento_Mven"
			End Get
		End Property
		Public ReadOnly Property Multa_Mven As String
			Get
				Return "Multa_Mven"
			End Get
		End Property
		Public ReadOnly Property Juros_Mven As String
			Get
				Return "Juros_Mven"
			End Get
		End Property
		Public ReadOnly Property CarenciaAtraso_Mven As String
			Get
				Return "CarenciaAtraso_Mven"
			End Get
		End Property
		Public ReadOnly Property PlanoIndexador_Mven As String
			Get
				Return "PlanoIndexador_Mven"
			End Get
		End Property
		Public ReadOnly Property UsrCad_Mven As String
			Get
				Return "UsrCad_Mven"
			End Get
		End Property
		Public ReadOnly Property DataCad_Mven As String
			Get
				Return "DataCad_Mven"
			End Get
		End Property
		Public ReadOnly Property Atinat_Mven As String
			Get
				Return "Atinat_Mven"
			End Get
		End Property
		Public ReadOnly Property AniversarioContr_Mven As String
			Get
				Return "AniversarioContr_Mven"
			End Get
		End Property
		''' <summary>
		''' From here on, the columns have no counterpart in MyFields; only their names are
		''' published.
		''' </summary>
		Public ReadOnly Property CobrarTaxaBol_Mven As String
			Get
				Return "CobrarTaxaBol_Mven"
			End Get
		End Property
		Public ReadOnly Property CapProvisaoCurto_Mven As String
			Get
				Return "CapProvisaoCurto_Mven"
			End Get
		End Property
		Public ReadOnly Property CapProvisaoLongo_Mven As String
			Get
				Return "CapProvisaoLongo_Mven"
			End Get
		End Property
		Public ReadOnly Property CarenciaAtrasoCorrecao_Mven As String
			Get
				Return "CarenciaAtrasoCorrecao_Mven"
			End Get
		End Property
		Public ReadOnly Property AntecipaCorrecao_Mven As String
			Get
				Return "AntecipaCorrecao_Mven"
			End Get
		End Property
		Public ReadOnly Property CobrarJurosRecPosChave_Mven As String
			Get
				Return "CobrarJurosRecPosChave_Mven"
			End Get
		End Property
		Public ReadOnly Property MultaFracionada_Mven As String
			Get
				Return "MultaFracionada_Mven"
			End Get
		End Property
		''' <summary>
		''' Several names end in a lowercase "_mven", for example AntecipaJurosLinear_mven and
		''' JuroAtrasoMensal_mven. The property names and returned strings keep that casing exactly
		''' as written.
		''' </summary>
		Public ReadOnly Property AntecipaJurosLinear_mven As String
			Get
				Return "AntecipaJurosLinear_mven"
			End Get
		End Property
		Public ReadOnly Property PeriodoMesReajuste_Mven As String
			Get
				Return "PeriodoMesReajuste_Mven"
			End Get
		End Property
		Public ReadOnly Property ZerarCorrecaoNegativa_Mven As String
			Get
				Return "ZerarCorrecaoNegativa_Mven"
			End Get
		End Property
		Public ReadOnly Property JuroAtrasoMensal_mven As String
			Get
				Return "JuroAtrasoMensal_mven"
			End Get
		End Property
		Public ReadOnly Property CorrecaoCrescente_Mven As String
			Get
				Return "CorrecaoCrescente_Mven"
			End Get
		End Property
		Public ReadOnly Property CorrecaoAtrasoPerson_mven As String
			Get
				Return "CorrecaoAtrasoPerson_mven"
			End Get
		End Property
		Public ReadOnly Property DiaRepasse_Mven As String
			Get
				Return "DiaRepasse_Mven"
			End Get
		End Property
		Public ReadOnly Property Anexos_mven As String
			Get
				Return "Anexos_mven"
			End Get
		End Property
		Public ReadOnly Property PendAprov_mven As String
			Get
				Return "PendAprov_mven"
			End Get
		End Property
		Public ReadOnly Property JurosAnual_Mven As String
			Get
				Return "JurosAnual_Mven"
			End Get
		End Property
		Public ReadOnly Property PeriodoMesJuros_Mven As String
			Get
				Return "PeriodoMesJuros_Mven"
			End Get
		End Property
		''' <summary>
		''' A few of these names are long, such as BuscaDtContrDataBaseResiduo_mven, and are
		''' returned verbatim like the rest; none is shortened or derived from another.
		''' </summary>
		Public ReadOnly Property BuscaDtContrDataBaseResiduo_mven As String
			Get
				Return "BuscaDtContrDataBaseResiduo_mven"
			End Get
		End Property
		Public ReadOnly Property DataBaseResiduo_mven As String
			Get
				Return "DataBaseResiduo_mven"
			End Get
		End Property
		Public ReadOnly Property QtdDifMesesDataBaseResiduo_mven As String
			Get
				Return "QtdDifMesesDataBaseResiduo_mven"
			End Get
		End Property
		Public ReadOnly Property AnteciparCorrecaoProxPer_Mven As String
			Get
				Return "AnteciparCorrecaoProxPer_Mven"
			End Get
		End Property
		Public ReadOnly Property HistLancVenda_mven As String
			Get
				Return "HistLancVenda_mven"
			End Get
		End Property
		Public ReadOnly Property HistLancRecebidas_mven As String
			Get
				Return "HistLancRecebidas_mven"
			End Get
		End Property
		Public ReadOnly Property HistLancProvJurosCorre_mven As String
			Get
				Return "HistLancProvJurosCorre_mven"
			End Get
		End Property
		Public ReadOnly Property HistLancImposto_mven As String
			Get
				Return "HistLancImposto_mven"
			End Get
		End Property
		Public ReadOnly Property CobrarHonorario_Mven As String
			Get
				Return "CobrarHonorario_Mven"
			End Get
		End Property
		Public ReadOnly Property PercentHonorario_Mven As String
			Get
				Return "PercentHonorario_Mven"
			End Get
		End Property
		Public ReadOnly Property TipoContrato_Mven As String
			Get
				Return "TipoContrato_Mven"
			End Get
		End Property
		Public ReadOnly Property MetodoAmortizacao_Mven As String
			Get
				Return "MetodoAmortizacao_Mven"
			End Get
		End Property
		Public ReadOnly Property IndicePrecoPreObra_Mven As String
			Get
				Return "IndicePrecoPreObra_Mven"
			End Get
		End Property
		Public ReadOnly Property IndicePrecoPosObra_Mven As String
			Get
				Return "IndicePrecoPosObra_Mven"
			End Get
		End Property
		Public ReadOnly Property JurosAnualPercent_Mven As String
			Get
				Return "JurosAnualPercent_Mven"
			End Get
		End Property
		''' <summary>
		''' This is the final entry, and it matches the last constant in ColumnNames, so both lists
		''' end on AplicacaoJuros_Mven.
		''' </summary>
		Public ReadOnly Property AplicacaoJuros_Mven As String
			Get
				Return "AplicacaoJuros_Mven"
			End Get
		End Property
	End Class

	''' <summary>
	''' ComVisible(False) keeps this constant-only class off the COM surface, leaving
	''' ModeloVendaColumnNames as the COM-facing copy of the same names.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Being Const, these values are compiled into any code that references them. If a value
		''' here is edited, assemblies built against the old text keep it until they are rebuilt.
		''' </summary>
		Public Const Num_Mven As String = "Num_Mven"
		Public Const Descricao_Mven As String = "Descricao_Mven"
		''' <summary>
		''' The casing matches the GerarResiduo_MVen property above; the two classes must return
		''' identical text for the same column.
		''' </summary>
		Public Const GerarResiduo_MVen As String = "GerarResiduo_MVen"
		Public Const ReajusteAnual_Mven As String = "ReajusteAnual_Mven"
		Public Const CorrecaoAtr_Mven As String = "CorrecaoAtr_Mven"
		Public Const RetroagirIdx_Mven As String = "RetroagirIdx_Mven"
		Public Const JurContrato_Mven As String = "JurContrato_Mven"
		Public Const CorrecaoProRata_Mven As String = "CorrecaoProRata_Mven"
		Public Const Adiantamento_Mven As String = "Adiantamento_Mven"
		Public Const Multa_Mven As String = "Multa_Mven"
		Public Const Juros_Mven As String = "Juros_Mven"
		Public Const CarenciaAtraso_Mven As String = "CarenciaAtraso_Mven"
		Public Const PlanoIndexador_Mven As String = "PlanoIndexador_Mven"
		Public Const UsrCad_Mven As String = "UsrCad_Mven"
		Public Const DataCad_Mven As String = "DataCad_Mven"
		Public Const Atinat_Mven As String = "Atinat_Mven"
		Public Const AniversarioContr_Mven As String = "AniversarioContr_Mven"
		''' <summary>
		''' The constants from here to the end have no field in MyFields, mirroring the split in
		''' ModeloVendaColumnNames.
		''' </summary>
		Public Const CobrarTaxaBol_Mven As String = "CobrarTaxaBol_Mven"
		Public Const CapProvisaoCurto_Mven As String = "CapProvisaoCurto_Mven"
		Public Const CapProvisaoLongo_Mven As String = "CapProvisaoLongo_Mven"
		Public Const CarenciaAtrasoCorrecao_Mven As String = "CarenciaAtrasoCorrecao_Mven"
		Public Const AntecipaCorrecao_Mven As String = "AntecipaCorrecao_Mven"
		Public Const CobrarJurosRecPosChave_Mven As String = "CobrarJurosRecPosChave_Mven"
		Public Const MultaFracionada_Mven As String = "MultaFracionada_Mven"
		''' <summary>
		''' The lowercase "_mven" suffix is kept as in the property version, so string comparisons
		''' against these constants depend on that exact case.
		''' </summary>
		Public Const AntecipaJurosLinear_mven As String = "AntecipaJurosLinear_mven"
		Public Const PeriodoMesReajuste_Mven As String = "PeriodoMesReajuste_Mven"
		Public Const ZerarCorrecaoNegativa_Mven As String = "ZerarCorrecaoNegativa_Mven"
		Public Const JuroAtrasoMensal_mven As String = "JuroAtrasoMensal_mven"
		Public Const CorrecaoCrescente_Mven As String = "CorrecaoCrescente_Mven"
		Public Const CorrecaoAtrasoPerson_mven As String = "CorrecaoAtrasoPerson_mven"
		Public Const DiaRepasse_Mven As String = "DiaRepasse_Mven"
		Public Const Anexos_mven As String = "Anexos_mven"
		Public Const PendAprov_mven As String = "PendAprov_mven"
		Public Const JurosAnual_Mven As String = "JurosAnual_Mven"
		Public Const PeriodoMesJuros_Mven As String = "PeriodoMesJuros_Mven"
		Public Const BuscaDtContrDataBaseResiduo_mven As String = "BuscaDtContrDataBaseResiduo_mven"
		Public Const DataBaseResiduo_mven As String = "DataBaseResiduo_mven"
		Public Const QtdDifMesesDataBaseResiduo_mven As String = "QtdDifMesesDataBaseResiduo_mven"
		Public Const AnteciparCorrecaoProxPer_Mven As String = "AnteciparCorrecaoProxPer_Mven"
		Public Const HistLancVenda_mven As String = "HistLancVenda_mven"
		Public Const HistLancRecebidas_mven As String = "HistLancRecebidas_mven"
		Public Const HistLancProvJurosCorre_mven As String = "HistLancProvJurosCorre_mven"
		Public Const HistLancImposto_mven As String = "HistLancImposto_mven"
		Public Const CobrarHonorario_Mven As String = "CobrarHonorario_Mven"
		Public Const PercentHonorario_Mven As String = "PercentHonorario_Mven"
		Public Const TipoContrato_Mven As String = "TipoContrato_Mven"
		Public Const MetodoAmortizacao_Mven As String = "MetodoAmortizacao_Mven"
		''' <summary>
		''' These last four constants pair with the Parameters factories: prefixing a value here
		''' with "@" gives the name passed to CriaADODBAParameter.
		''' </summary>
		Public Const IndicePrecoPreObra_Mven As String = "IndicePrecoPreObra_Mven"
		Public Const IndicePrecoPosObra_Mven As String = "IndicePrecoPosObra_Mven"
		''' <summary>
		''' The Parameters entry for this column is the only one built with adDouble and the numbers
		''' 18 and 15; the others use TinyInt.
		''' </summary>
		Public Const JurosAnualPercent_Mven As String = "JurosAnualPercent_Mven"
		''' <summary>
		''' This is the last of the 51 constants. A column appended here should also be appended to
		''' ModeloVendaColumnNames so the two lists stay aligned.
		''' </summary>
		Public Const AplicacaoJuros_Mven As String = "AplicacaoJuros_Mven"
	End Class

End Class
