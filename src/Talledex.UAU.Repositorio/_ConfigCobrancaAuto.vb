' Maps the ConfigCobrancaAuto source onto the SqlClientEntity base class so that a row of it can
' be read and written as typed properties. LoadAll and LoadByPrimaryKey build SQL text against
' QuerySource. They pass it, with any parameter dictionary, to the base LoadFromSql and return its
' Boolean result. Each property accessor pairs a member of the fields object with the literal
' column name, passes both to GetField, and lets a base typed getter or setter convert the value.
' s_Num_cca adds a string view over Num_cca in which an empty string stands for a null column.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _ConfigCobrancaAuto
	Inherits SqlClientEntity

	''' <summary>
	''' Every accessor below hands the matching member of this object to GetField together with the
	''' column name, so adding a column means adding both a member here and its exact name string.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' Both load methods splice this value straight into their FROM clause, so it decides which
		' table or view is queried; LoadAll uses it bare and LoadByPrimaryKey wraps it in square
		' brackets.
		Me.QuerySource = "ConfigCobrancaAuto"
	End Sub

	''' <summary>
	''' Overrides only to call the base version, so adding a row behaves as in SqlClientEntity;
	''' since an Overrides member stays overridable, a derived class can still replace it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' There is no filter and no parameter, so Nothing is passed in place of a dictionary and
		' the query text is just SELECT * over QuerySource; the Boolean comes straight from
		' LoadFromSql.
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds its query in three pieces: a parameter declaration prefix made from the params
	''' dictionary, then the SELECT with an open WHERE, then the primary-key condition from the base
	''' class appended last.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_cca As Integer) As Boolean
		Dim params As New ListDictionary()
		Dim sWhere As String = ""
		' The key value travels in the dictionary under the Parameters.Num_cca name rather than
		' being concatenated into the SQL text, and the same dictionary goes to LoadFromSql, so
		' the declared names and the supplied values come from one source.
		params.Add(Parameters.Num_cca, Num_cca)
		' The declaration text comes first, so whatever CriaDeclaracaoParametros produces precedes
		' the SELECT in one command string.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' sWhere is still empty here, so this line leaves the text ending in "WHERE "; for
		' QuerySource ConfigCobrancaAuto it becomes the declarations followed by SELECT * FROM
		' [ConfigCobrancaAuto] WHERE, and the condition is added only in the Return.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		' Reassigning sWhere after its use above does not change sql; the condition reaches the
		' query only through the concatenation sql & sWhere below.
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' In Visual Basic a Static local inside an instance method is kept per instance, so each
	''' entity creates its column-names object on the first call and returns that same object on
	''' every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigCobrancaAutoColumnNames
		Static cachedColumnNames As ConfigCobrancaAutoColumnNames
		If cachedColumnNames Is Nothing Then
			cachedColumnNames = New ConfigCobrancaAutoColumnNames()
		End If
		Return cachedColumnNames
	End Function

	''' <summary>
	''' Key column, read and written through GetInteger and SetInteger; it is also the target of the
	''' s_Num_cca setter, so both views share one stored value.
	''' </summary>
	Public Overridable Property Num_cca() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_cca, "Num_cca"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_cca, "Num_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns like this one go through GetString and SetString, and what they return for a
	''' null column is decided by the base class.
	''' </summary>
	Public Overridable Property Descr_cca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_cca, "Descr_cca"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_cca, "Descr_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' The Boolean flag properties from here on follow the same two steps: GetField resolves the
	''' field from its member and column name, then GetBoolean or SetBoolean converts the value.
	''' </summary>
	Public Overridable Property GerarParcelasDeVendas_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.GerarParcelasDeVendas_cca, "GerarParcelasDeVendas_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GerarParcelasDeVendas_cca, "GerarParcelasDeVendas_cca"), Value)
		End Set
	End Property

	Public Overridable Property GerarParcelasDeTransFin_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.GerarParcelasDeTransFin_cca, "GerarParcelasDeTransFin_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GerarParcelasDeTransFin_cca, "GerarParcelasDeTransFin_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' The Value parameter is itself a Byte, so only 0 to 255 can be passed in; GetByte and SetByte
	''' do the conversion.
	''' </summary>
	Public Overridable Property ExecutarTodoDia_cca() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ExecutarTodoDia_cca, "ExecutarTodoDia_cca"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ExecutarTodoDia_cca, "ExecutarTodoDia_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' Typed as Double, so amounts here are binary floating point rather than Decimal; GetDouble
	''' and SetDouble handle the conversion.
	''' </summary>
	Public Overridable Property ValorMinimoBoleto_cca() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMinimoBoleto_cca, "ValorMinimoBoleto_cca"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorMinimoBoleto_cca, "ValorMinimoBoleto_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' Short-typed count columns like this one take -32768 to 32767 through the Value parameter;
	''' the class itself makes no further range check.
	''' </summary>
	Public Overridable Property QtdeMesesVencBoleto_cca() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeMesesVencBoleto_cca, "QtdeMesesVencBoleto_cca"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeMesesVencBoleto_cca, "QtdeMesesVencBoleto_cca"), Value)
		End Set
	End Property

	Public Overridable Property QtdeMesesGeracaoBoleto_cca() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeMesesGeracaoBoleto_cca, "QtdeMesesGeracaoBoleto_cca"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeMesesGeracaoBoleto_cca, "QtdeMesesGeracaoBoleto_cca"), Value)
		End Set
	End Property

	Public Overridable Property GerarBoletosAgrupados_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.GerarBoletosAgrupados_cca, "GerarBoletosAgrupados_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GerarBoletosAgrupados_cca, "GerarBoletosAgrupados_cca"), Value)
		End Set
	End Property

	Public Overridable Property AgruparBoletosContratosDiferentes_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AgruparBoletosContratosDiferentes_cca, "AgruparBoletosContratosDiferentes_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.AgruparBoletosContratosDiferentes_cca, "AgruparBoletosContratosDiferentes_cca"), Value)
		End Set
	End Property

	Public Overridable Property DesconsiderarLinksDasVendas_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.DesconsiderarLinksDasVendas_cca, "DesconsiderarLinksDasVendas_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.DesconsiderarLinksDasVendas_cca, "DesconsiderarLinksDasVendas_cca"), Value)
		End Set
	End Property

	Public Overridable Property EnviarBoletosPorEmail_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EnviarBoletosPorEmail_cca, "EnviarBoletosPorEmail_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.EnviarBoletosPorEmail_cca, "EnviarBoletosPorEmail_cca"), Value)
		End Set
	End Property

	Public Overridable Property ImprimirPersonDoProdNaMsgBoleto_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ImprimirPersonDoProdNaMsgBoleto_cca, "ImprimirPersonDoProdNaMsgBoleto_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ImprimirPersonDoProdNaMsgBoleto_cca, "ImprimirPersonDoProdNaMsgBoleto_cca"), Value)
		End Set
	End Property

	Public Overridable Property BoletoComReciboSacadoDetalhado_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.BoletoComReciboSacadoDetalhado_cca, "BoletoComReciboSacadoDetalhado_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.BoletoComReciboSacadoDetalhado_cca, "BoletoComReciboSacadoDetalhado_cca"), Value)
		End Set
	End Property

	Public Overridable Property BoletoComReciboSacadoDetalhadoShop_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.BoletoComReciboSacadoDetalhadoShop_cca, "BoletoComReciboSacadoDetalhadoShop_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.BoletoComReciboSacadoDetalhadoShop_cca, "BoletoComReciboSacadoDetalhadoShop_cca"), Value)
		End Set
	End Property

	Public Overridable Property EmailRemetente_cca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EmailRemetente_cca, "EmailRemetente_cca"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.EmailRemetente_cca, "EmailRemetente_cca"), Value)
		End Set
	End Property

	Public Overridable Property NaoGerarBoletosDadosIncomp_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.NaoGerarBoletosDadosIncomp_cca, "NaoGerarBoletosDadosIncomp_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.NaoGerarBoletosDadosIncomp_cca, "NaoGerarBoletosDadosIncomp_cca"), Value)
		End Set
	End Property

	Public Overridable Property AcrescentarResiduo_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AcrescentarResiduo_cca, "AcrescentarResiduo_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.AcrescentarResiduo_cca, "AcrescentarResiduo_cca"), Value)
		End Set
	End Property

	Public Overridable Property DataCalculoIgualProrrogacao_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.DataCalculoIgualProrrogacao_cca, "DataCalculoIgualProrrogacao_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.DataCalculoIgualProrrogacao_cca, "DataCalculoIgualProrrogacao_cca"), Value)
		End Set
	End Property

	Public Overridable Property SomenteParcCorrecaoProRata_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SomenteParcCorrecaoProRata_cca, "SomenteParcCorrecaoProRata_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SomenteParcCorrecaoProRata_cca, "SomenteParcCorrecaoProRata_cca"), Value)
		End Set
	End Property

	Public Overridable Property NaoIncluirParcStatusEmBanco_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.NaoIncluirParcStatusEmBanco_cca, "NaoIncluirParcStatusEmBanco_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.NaoIncluirParcStatusEmBanco_cca, "NaoIncluirParcStatusEmBanco_cca"), Value)
		End Set
	End Property

	Public Overridable Property ExcluirBoletosExpirados_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ExcluirBoletosExpirados_cca, "ExcluirBoletosExpirados_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ExcluirBoletosExpirados_cca, "ExcluirBoletosExpirados_cca"), Value)
		End Set
	End Property

	Public Overridable Property UtilizarFiltrosGeracaoCarne_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarFiltrosGeracaoCarne_cca, "UtilizarFiltrosGeracaoCarne_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.UtilizarFiltrosGeracaoCarne_cca, "UtilizarFiltrosGeracaoCarne_cca"), Value)
		End Set
	End Property

	Public Overridable Property QtdeMesesGeracaoBoletoFiltro_cca() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeMesesGeracaoBoletoFiltro_cca, "QtdeMesesGeracaoBoletoFiltro_cca"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeMesesGeracaoBoletoFiltro_cca, "QtdeMesesGeracaoBoletoFiltro_cca"), Value)
		End Set
	End Property

	Public Overridable Property NaoInserirVendasComParcAtrasoFiltro_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.NaoInserirVendasComParcAtrasoFiltro_cca, "NaoInserirVendasComParcAtrasoFiltro_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.NaoInserirVendasComParcAtrasoFiltro_cca, "NaoInserirVendasComParcAtrasoFiltro_cca"), Value)
		End Set
	End Property

	Public Overridable Property DiasCarenciaParcEmAtrasoFiltro_cca() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.DiasCarenciaParcEmAtrasoFiltro_cca, "DiasCarenciaParcEmAtrasoFiltro_cca"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.DiasCarenciaParcEmAtrasoFiltro_cca, "DiasCarenciaParcEmAtrasoFiltro_cca"), Value)
		End Set
	End Property

	Public Overridable Property NaoBuscarParcAposViradaFiltro_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.NaoBuscarParcAposViradaFiltro_cca, "NaoBuscarParcAposViradaFiltro_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.NaoBuscarParcAposViradaFiltro_cca, "NaoBuscarParcAposViradaFiltro_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' A DateTime column, read and written with GetDateTime and SetDateTime through the same
	''' GetField lookup as the other properties.
	''' </summary>
	Public Overridable Property DataCad_cca() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cca, "DataCad_cca"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cca, "DataCad_cca"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_cca() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cca, "UsrCad_cca"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_cca, "UsrCad_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' Another Byte column, handled by GetByte and SetByte like ExecutarTodoDia_cca.
	''' </summary>
	Public Overridable Property AtInat_cca() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cca, "AtInat_cca"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_cca, "AtInat_cca"), Value)
		End Set
	End Property

	Public Overridable Property UtilizarPadraoCobrancaDaObra_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarPadraoCobrancaDaObra_cca, "UtilizarPadraoCobrancaDaObra_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.UtilizarPadraoCobrancaDaObra_cca, "UtilizarPadraoCobrancaDaObra_cca"), Value)
		End Set
	End Property

	Public Overridable Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarPadraoCobrancaAvulsoDaObra_cca, "UtilizarPadraoCobrancaAvulsoDaObra_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.UtilizarPadraoCobrancaAvulsoDaObra_cca, "UtilizarPadraoCobrancaAvulsoDaObra_cca"), Value)
		End Set
	End Property

	Public Overridable Property ExecutarRecorrente_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ExecutarRecorrente_cca, "ExecutarRecorrente_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ExecutarRecorrente_cca, "ExecutarRecorrente_cca"), Value)
		End Set
	End Property

	Public Overridable Property QtdeDiasVendasCriadas_cca() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeDiasVendasCriadas_cca, "QtdeDiasVendasCriadas_cca"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeDiasVendasCriadas_cca, "QtdeDiasVendasCriadas_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' Unlike its neighbours, this name and its column string carry no _cca suffix; the string
	''' passed to GetField must match the column exactly, so it stays as written.
	''' </summary>
	Public Overridable Property NaoUtilizaRegistroOnline() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.NaoUtilizaRegistroOnline, "NaoUtilizaRegistroOnline"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.NaoUtilizaRegistroOnline, "NaoUtilizaRegistroOnline"), Value)
		End Set
	End Property

	Public Overridable Property Antecipado_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Antecipado_cca, "Antecipado_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Antecipado_cca, "Antecipado_cca"), Value)
		End Set
	End Property

	Public Overridable Property ValidarTermo_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ValidarTermo_cca, "ValidarTermo_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ValidarTermo_cca, "ValidarTermo_cca"), Value)
		End Set
	End Property

	Public Overridable Property SoAgrupaVendaVinc_cca() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SoAgrupaVendaVinc_cca, "SoAgrupaVendaVinc_cca"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SoAgrupaVendaVinc_cca, "SoAgrupaVendaVinc_cca"), Value)
		End Set
	End Property

	''' <summary>
	''' Text view of Num_cca for callers that work with strings: an empty string stands for a null
	''' column in both directions.
	''' </summary>
	Public Overridable Property s_Num_cca() As String
		Get
			' Null is checked by column name before any conversion, so a null key reads as
			' String.Empty instead of going through GetIntegerAsString.
			If MyBase.IsColumnNull("Num_cca") Then
				Return String.Empty
			Else
				' Non-null values go through the same GetField lookup as Num_cca and are turned
				' into text by GetIntegerAsString.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cca, "Num_cca"))
			End If
		End Get
		Set(ByVal Value As String)
			' The Visual Basic string = operator treats Nothing as equal to String.Empty, so both
			' an empty string and Nothing set the column to null; a string of spaces does not take
			' this branch.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_cca")
			Else
				' Any other text is converted by SetIntegerAsString and stored through the Num_cca
				' property, so the write takes the same SetInteger path as assigning Num_cca
				' directly.
				Me.Num_cca = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

End Class
