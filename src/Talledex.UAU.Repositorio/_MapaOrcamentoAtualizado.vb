' Maps one row of the MapaOrcamentoAtualizado table onto typed properties, on top of the
' SqlClientEntity base class. The constructor stores the table name in QuerySource, and both load
' methods read it to build their SELECT text. Each load passes its text to MyBase.LoadFromSql as
' an ad hoc command. LoadByPrimaryKey filters on the two key columns DataSaldo_moa and
' NumMpprj_moa and sends their values as named parameters. Every property reads or writes its
' column through the base class: it looks up the matching entry of the fields object with
' GetField, then converts it with the typed Get or Set helper.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _MapaOrcamentoAtualizado
	Inherits SqlClientEntity

		''' <summary>
		''' Holds one member per column. Each property passes its member, together with the literal
		''' column name, to GetField, so a new column needs both a member here and a property below
		''' that uses it.
		''' </summary>
		Private fields As New MyFields
		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing
		Private _joins As JoinsProxy = Nothing
		''' <summary>
		''' Stays Nothing until the first ColumnNamesCOM call, which creates it; later calls reuse
		''' that same object.
		''' </summary>
		Private acq As MapaOrcamentoAtualizadoColumnNames

		''' <summary>
		''' QuerySource must hold the table name before any load, because LoadAll and
		''' LoadByPrimaryKey both concatenate it directly into their FROM clause.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "MapaOrcamentoAtualizado"
		End Sub

		''' <summary>
		''' Only forwards to the base AddNew, so any setup for a new row comes from SqlClientEntity.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Reads every row and column of the table. paramValues is left as Nothing, so the base
		''' receives no parameters and the text is just SELECT * FROM MapaOrcamentoAtualizado.
		''' Unlike in LoadByPrimaryKey, the table name here is not bracketed. The Boolean returned
		''' is whatever LoadFromSql reports.
		''' </summary>
		Function LoadAll() As Boolean
	
			Dim paramValues As ListDictionary = Nothing
	
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramValues, CommandTypeEnum.adCmdText)
	
		End Function

		''' <summary>
		''' Builds one parameterised query for the row identified by both arguments. For example,
		''' with a date and 42 the dictionary gets two entries, and CriaDeclaracaoParametros turns
		''' them into a declaration prefix. The final text is that prefix, then SELECT * FROM
		''' [MapaOrcamentoAtualizado] WHERE, then the condition returned by GetWherePrimaryKey.
		''' Neither argument is checked here.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal DataSaldo_moa As DateTime, ByVal NumMpprj_moa As Integer) As Boolean

			Dim paramValues As ListDictionary = New ListDictionary
			Dim wherePrimaryKey As String = ""

			' Keyed by the names in _MapaOrcamentoAtualizado.Parameters. The same dictionary feeds
			' both the declaration prefix and LoadFromSql, so each name stays paired with its
			' value.
			paramValues.Add(_MapaOrcamentoAtualizado.Parameters.DataSaldo_moa, DataSaldo_moa)
			paramValues.Add(_MapaOrcamentoAtualizado.Parameters.NumMpprj_moa, NumMpprj_moa)
			
			Dim parameters As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros (paramValues)
			
			' wherePrimaryKey is still empty at this point, so this appends only the SELECT text
			' ending in WHERE. The key condition is attached later, in the concatenation passed to
			' LoadFromSql.
			parameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

			' Must run before the concatenation below, because the text from the base is what
			' completes the WHERE clause started above.
			wherePrimaryKey = MyBase.GetWherePrimaryKey ()
	
			Return MyBase.LoadFromSql(parameters + wherePrimaryKey, paramValues, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Returns one MapaOrcamentoAtualizadoColumnNames per entity, built only on the first call,
		''' so callers get the same instance every time.
		''' </summary>
		Public Function ColumnNamesCOM() As MapaOrcamentoAtualizadoColumnNames
			If acq Is Nothing Then
				acq = New MapaOrcamentoAtualizadoColumnNames
			End If
			
			Return acq
		End Function
	
		''' <summary>
		''' First key column used by LoadByPrimaryKey. Like every property below, its getter
		''' resolves the column with GetField from the fields member and the literal column name,
		''' then converts the value with the typed base helper. The setter writes through the
		''' matching Set helper. The name string must match the column exactly.
		''' </summary>
		Public Overridable Property NumMpprj_moa As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMpprj_moa, "NumMpprj_moa"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumMpprj_moa, "NumMpprj_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Second key column, held as a DateTime through GetDateTime and SetDateTime.
		''' LoadByPrimaryKey takes the same type for its DataSaldo_moa parameter.
		''' </summary>
		Public Overridable Property DataSaldo_moa As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataSaldo_moa, "DataSaldo_moa"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataSaldo_moa, "DataSaldo_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' The only String column, read and written through GetString and SetString. How a database
		''' null shows up here depends on the base helper.
		''' </summary>
		Public Overridable Property UsrCad_moa As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_moa, "UsrCad_moa"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_moa, "UsrCad_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' A second DateTime column that is not part of the key. It uses the same helpers as
		''' DataSaldo_moa.
		''' </summary>
		Public Overridable Property DataCad_moa As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_moa, "DataCad_moa"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_moa, "DataCad_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' First of the Double columns. Each of them follows the same GetDouble and SetDouble
		''' pattern, and only the field member and the name string change from one to the next.
		''' </summary>
		Public Overridable Property PorcCorrecao_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCorrecao_moa, "PorcCorrecao_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCorrecao_moa, "PorcCorrecao_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValCustoOrcado_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCustoOrcado_moa, "ValCustoOrcado_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValCustoOrcado_moa, "ValCustoOrcado_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValCustoIncorrido_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCustoIncorrido_moa, "ValCustoIncorrido_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValCustoIncorrido_moa, "ValCustoIncorrido_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValCustoOrcadoAjuste_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCustoOrcadoAjuste_moa, "ValCustoOrcadoAjuste_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValCustoOrcadoAjuste_moa, "ValCustoOrcadoAjuste_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValCustoOrcadoAtualizado_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCustoOrcadoAtualizado_moa, "ValCustoOrcadoAtualizado_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValCustoOrcadoAtualizado_moa, "ValCustoOrcadoAtualizado_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcObraComplet_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcObraComplet_moa, "PorcObraComplet_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcObraComplet_moa, "PorcObraComplet_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValSaldoImovConst_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValSaldoImovConst_moa, "ValSaldoImovConst_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValSaldoImovConst_moa, "ValSaldoImovConst_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValConstComisMes_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValConstComisMes_moa, "ValConstComisMes_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValConstComisMes_moa, "ValConstComisMes_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValSaldoComis_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValSaldoComis_moa, "ValSaldoComis_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValSaldoComis_moa, "ValSaldoComis_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcCustoImovelVend_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCustoImovelVend_moa, "PorcCustoImovelVend_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCustoImovelVend_moa, "PorcCustoImovelVend_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValPermutaTer_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValPermutaTer_moa, "ValPermutaTer_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValPermutaTer_moa, "ValPermutaTer_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValPermutaBaixa_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValPermutaBaixa_moa, "ValPermutaBaixa_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValPermutaBaixa_moa, "ValPermutaBaixa_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValSaldoIniComis_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValSaldoIniComis_moa, "ValSaldoIniComis_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValSaldoIniComis_moa, "ValSaldoIniComis_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValCustoIncorridoAcum_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCustoIncorridoAcum_moa, "ValCustoIncorridoAcum_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValCustoIncorridoAcum_moa, "ValCustoIncorridoAcum_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' The only Boolean column, converted by GetBoolean and SetBoolean.
		''' </summary>
		Public Overridable Property AvpAteHabite_moa As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AvpAteHabite_moa, "AvpAteHabite_moa"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.AvpAteHabite_moa, "AvpAteHabite_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Held as a Short, so any value set here must fit the 16-bit range of -32768 to 32767.
		''' </summary>
		Public Overridable Property AvpTipoDesc_moa As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.AvpTipoDesc_moa, "AvpTipoDesc_moa"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.AvpTipoDesc_moa, "AvpTipoDesc_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' A Double column, unlike the Short column AvpTipoDesc_moa just above it; code that moves
		''' values between the two must convert the type explicitly.
		''' </summary>
		Public Overridable Property ValAvpTaxaDesc_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAvpTaxaDesc_moa, "ValAvpTaxaDesc_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValAvpTaxaDesc_moa, "ValAvpTaxaDesc_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTotClienteResolucao_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotClienteResolucao_moa, "ValTotClienteResolucao_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotClienteResolucao_moa, "ValTotClienteResolucao_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTotFimCliente_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotFimCliente_moa, "ValTotFimCliente_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotFimCliente_moa, "ValTotFimCliente_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTotFimAdiantCli_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotFimAdiantCli_moa, "ValTotFimAdiantCli_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotFimAdiantCli_moa, "ValTotFimAdiantCli_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcBaseIRPJ_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseIRPJ_moa, "PorcBaseIRPJ_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseIRPJ_moa, "PorcBaseIRPJ_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcBaseCSLL_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCSLL_moa, "PorcBaseCSLL_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseCSLL_moa, "PorcBaseCSLL_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcAliqIRPJ_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcAliqIRPJ_moa, "PorcAliqIRPJ_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcAliqIRPJ_moa, "PorcAliqIRPJ_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValIrpjImpDif_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIrpjImpDif_moa, "ValIrpjImpDif_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValIrpjImpDif_moa, "ValIrpjImpDif_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcAliqCSLL_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcAliqCSLL_moa, "PorcAliqCSLL_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcAliqCSLL_moa, "PorcAliqCSLL_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValCSLLImpDif_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCSLLImpDif_moa, "ValCSLLImpDif_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValCSLLImpDif_moa, "ValCSLLImpDif_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcAliqPIS_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcAliqPIS_moa, "PorcAliqPIS_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcAliqPIS_moa, "PorcAliqPIS_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValPISImpDif_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValPISImpDif_moa, "ValPISImpDif_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValPISImpDif_moa, "ValPISImpDif_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcAliqCOFINS_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcAliqCOFINS_moa, "PorcAliqCOFINS_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcAliqCOFINS_moa, "PorcAliqCOFINS_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValCOFINSImpDif_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCOFINSImpDif_moa, "ValCOFINSImpDif_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValCOFINSImpDif_moa, "ValCOFINSImpDif_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTotRecContrAcumulada_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotRecContrAcumulada_moa, "ValTotRecContrAcumulada_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotRecContrAcumulada_moa, "ValTotRecContrAcumulada_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValLimiteAdicIRPJ_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValLimiteAdicIRPJ_moa, "ValLimiteAdicIRPJ_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValLimiteAdicIRPJ_moa, "ValLimiteAdicIRPJ_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcAliqAdicIRPJ_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcAliqAdicIRPJ_moa, "PorcAliqAdicIRPJ_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcAliqAdicIRPJ_moa, "PorcAliqAdicIRPJ_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValAdicIrpjImpDif_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAdicIrpjImpDif_moa, "ValAdicIrpjImpDif_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValAdicIrpjImpDif_moa, "ValAdicIrpjImpDif_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTotRecContrMes_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotRecContrMes_moa, "ValTotRecContrMes_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotRecContrMes_moa, "ValTotRecContrMes_moa"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTotFimClienteMes_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotFimClienteMes_moa, "ValTotFimClienteMes_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotFimClienteMes_moa, "ValTotFimClienteMes_moa"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Last column mapped. Adding a column to the table takes a new member in fields, a
		''' property in this same pattern, and the exact column name string.
		''' </summary>
		Public Overridable Property ValTotRecContrMesDistrato_moa As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotRecContrMesDistrato_moa, "ValTotRecContrMesDistrato_moa"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotRecContrMesDistrato_moa, "ValTotRecContrMesDistrato_moa"), Value)
			End Set
		End Property

End Class
