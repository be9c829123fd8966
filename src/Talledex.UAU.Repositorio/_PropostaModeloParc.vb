' Maps rows of the PropostaModeloParc table onto typed properties of a recordset-backed entity and
' builds the SQL it runs: loading all rows or one composite key, and insert, update and delete
' commands whose columns and positional placeholders come from a single ordered parameter list.
' Info objects reach AddNew, Insert and Alter only after ValidaDados has checked the required
' columns, and GetInfoData copies the current row back out. The nested Parameters, ColumnNames and
' MyFields classes describe the same 23 columns and must change together, because insert column
' names are derived from parameter names. WhereClause, AggregateClause and JoinClause expose one
' property per column that registers a condition or aggregate in the entity's Query; each caches
' what it creates, and the Reset methods clear those caches and the query's lists together.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text

''' <summary>
''' Typed access to PropostaModeloParc rows keyed by NumParam_pmp and NumProp_pmp. It is
''' MustInherit, so callers work through a derived class.
''' </summary>
Public MustInherit Class _PropostaModeloParc
	Inherits SqlClientEntity

	''' <summary>
	''' One instance per entity, created with it and never replaced, so every getter and setter of a
	''' column hands the same MyFields slot to GetField along with the column name. Adding a column
	''' means adding a slot in MyFields, a typed and a text property here, an entry in Parameters,
	''' ColumnNames and CreateParameters, and the matching where, aggregate and join properties, all
	''' in step.
	''' </summary>
	Private fields As MyFields = New MyFields()

		''' <summary>
		''' QuerySource is set here because LoadAll, LoadByPrimaryKey, GetInsertCommand and
		''' GetDeleteCommand read it, and so does WhereClause, which passes it to AddWhereParemeter
		''' as the table each condition belongs to.
		''' </summary>
		Public Sub New() 
			' Every SQL string built here uses QuerySource as the table name.
			Me.QuerySource = "PropostaModeloParc"
		End Sub

	''' <summary>
	''' Adds no behavior to the base AddNew. The AddNew(Info) overload below calls MyBase.AddNew
	''' directly, so code placed here would run only for callers of this parameterless form and not
	''' for rows created from an Info.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub

	''' <summary>
	''' With no parameters, every row of the table is loaded.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
	
		' The SELECT has no placeholders and needs no values, so Nothing is passed in place of a
		' parameter dictionary.
		Dim parameters As ListDictionary = Nothing
	    ' Unlike LoadByPrimaryKey and the insert and delete commands, the table name is not
	    ' wrapped in brackets here, and no prefix from CriaDeclaracaoParametros is added because
	    ' there is nothing to declare. The Boolean comes straight from LoadFromSql with the text
	    ' command type; this method adds no result logic of its own.
	    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' The parameter order NumParam_pmp, NumProp_pmp matches GetPrimaryKeyFields and
	''' GetDeleteCommand.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
		 ByVal NumParam_pmp As Int16, ByVal NumProp_pmp As Int32) As Boolean

		' The dictionary maps each key Parameter to its value. CriaDeclaracaoParametros and
		' LoadFromSql both receive this same object, so the declaration prefix and the bound
		' values come from one source and cannot disagree.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim pk_parameters As string = ""
	
		' Each read of a Parameters property builds a new Parameter, so the keys added here are
		' fresh objects named @NumParam_pmp and @NumProp_pmp. Their order, NumParam_pmp then
		' NumProp_pmp, is the order used in GetDeleteCommand and GetPrimaryKeyFields.
		parameters.Add(_PropostaModeloParc.Parameters.NumParam_pmp, NumParam_pmp )
		parameters.Add(_PropostaModeloParc.Parameters.NumProp_pmp, NumProp_pmp )
		
		' The statement starts with whatever CriaDeclaracaoParametros produces from the two key
		' parameters, and the SELECT is appended after it. GetDeleteCommand uses the same helper,
		' given a Command instead of a dictionary.
		Dim sqlCommand As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' pk_parameters is still empty here, so this text ends at WHERE. The key condition from
		' GetWherePrimaryKey is appended when the command is passed to LoadFromSql.
		sqlCommand = sqlCommand + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pk_parameters

		' Assigned only after the SELECT text has been built, so this value reaches the statement
		' through the concatenation in the LoadFromSql call below and not through the line above.
		pk_parameters = MyBase.GetWherePrimaryKey()

	    ' For keys 3 and 120 the dictionary holds @NumParam_pmp with 3 and @NumProp_pmp with 120,
	    ' and the text is the declaration prefix, then SELECT * FROM [PropostaModeloParc] WHERE,
	    ' then the key condition. The Int16 and Int32 argument types match the SmallInt and Int
	    ' parameter types.
	    Return MyBase.LoadFromSql(sqlCommand + pk_parameters, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	
	''' <summary>
	''' Holds the COM wrapper for column names. It stays Nothing until ColumnNamesCOM is first
	''' called.
	''' </summary>
	Private alt As PropostaModeloParcColumnNames
	''' <summary>
	''' ColumnNames is marked ComVisible(False), so COM clients read the column names through this
	''' wrapper. It is created on the first call and reused after that.
	''' </summary>
	Public Function ColumnNamesCOM() As PropostaModeloParcColumnNames
		' The wrapper has no fields and every property returns a ColumnNames constant, so one
		' instance per entity serves every caller; creating it lazily only delays the allocation.
		If alt Is Nothing Then
			alt = New PropostaModeloParcColumnNames()
		End If

		Return alt
	End Function

	
	''' <summary>
	''' Typed column accessors: each one reads or writes the current row through the Field cached in
	''' fields under its column name.
	''' </summary>
	Public Overridable Property NumParam_pmp As Int16
		Get
			' Int16 matches the SmallInt parameter declared for this column and the Int16 key
			' argument of LoadByPrimaryKey and Delete. The getter reads through MyBase.GetField
			' and the setter calls GetField unqualified; both receive the same slot and column
			' name.
			Return MyBase.GetShort(MyBase.GetField(fields.NumParam_pmp, "NumParam_pmp"))
		End Get
		Set(ByVal Value As Int16 )
			MyBase.SetShort(GetField(fields.NumParam_pmp, "NumParam_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 pairs with the Int parameter type in Parameters.NumProp_pmp. This is the second of the
	''' two key columns listed in GetPrimaryKeyFields, so it is the second value LoadByPrimaryKey
	''' and Delete take.
	''' </summary>
	Public Overridable Property NumProp_pmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProp_pmp, "NumProp_pmp"))
		End Get
		Set(ByVal Value As Int32 )
			MyBase.SetInteger(GetField(fields.NumProp_pmp, "NumProp_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 bound as an Int parameter. It is the third entry in CreateParameters, so it is the
	''' third column and the third placeholder of the INSERT.
	''' </summary>
	Public Overridable Property NumParc_pmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_pmp, "NumParc_pmp"))
		End Get
		Set(ByVal Value As Int32 )
			MyBase.SetInteger(GetField(fields.NumParc_pmp, "NumParc_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' A .NET Double bound as adDouble with the size pair 18 and 6 from Parameters.Valor_pmp. The
	''' getter and setter go through GetDouble and SetDouble on the cached slot.
	''' </summary>
	Public Overridable Property Valor_pmp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_pmp, "Valor_pmp"))
		End Get
		Set(ByVal Value As Double )
			MyBase.SetDouble(GetField(fields.Valor_pmp, "Valor_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Double type and the same 18 and 6 pair as Valor_pmp.
	''' </summary>
	Public Overridable Property PorcParc_pmp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcParc_pmp, "PorcParc_pmp"))
		End Get
		Set(ByVal Value As Double )
			MyBase.SetDouble(GetField(fields.PorcParc_pmp, "PorcParc_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Double type as Valor_pmp, but its parameter passes 18 and 15 instead of 18 and 6.
	''' PorcSegJuros_pmp uses the same 18 and 15 pair.
	''' </summary>
	Public Overridable Property PorcJuros_pmp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcJuros_pmp, "PorcJuros_pmp"))
		End Get
		Set(ByVal Value As Double )
			MyBase.SetDouble(GetField(fields.PorcJuros_pmp, "PorcJuros_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' System.Byte covers 0 to 255, the range of the TinyInt parameter this column uses. Assigning
	''' a larger Integer from Visual Basic code fails at the conversion to Byte, before SetByte is
	''' reached.
	''' </summary>
	Public Overridable Property Amort_pmp As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Amort_pmp, "Amort_pmp"))
		End Get
		Set(ByVal Value As System.Byte )
			MyBase.SetByte(GetField(fields.Amort_pmp, "Amort_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte and TinyInt, like Amort_pmp.
	''' </summary>
	Public Overridable Property BeginEnd_pmp As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BeginEnd_pmp, "BeginEnd_pmp"))
		End Get
		Set(ByVal Value As System.Byte )
			MyBase.SetByte(GetField(fields.BeginEnd_pmp, "BeginEnd_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime values pass through GetDateTime and SetDateTime. ValidaDadosNotNull counts this
	''' column as missing when the Info holds the midnight value it compares against, so that value
	''' is rejected by AddNew, Insert and Alter.
	''' </summary>
	Public Overridable Property DataParc_pmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataParc_pmp, "DataParc_pmp"))
		End Get
		Set(ByVal Value As DateTime )
			MyBase.SetDateTime(GetField(fields.DataParc_pmp, "DataParc_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Checked by ValidaDadosNotNull in the same way as DataParc_pmp.
	''' </summary>
	Public Overridable Property DataJuros_pmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataJuros_pmp, "DataJuros_pmp"))
		End Get
		Set(ByVal Value As DateTime )
			MyBase.SetDateTime(GetField(fields.DataJuros_pmp, "DataJuros_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' The third and last date that ValidaDadosNotNull requires; DataSegJuros_pmp is the one date
	''' it does not check.
	''' </summary>
	Public Overridable Property DataReaj_pmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataReaj_pmp, "DataReaj_pmp"))
		End Get
		Set(ByVal Value As DateTime )
			MyBase.SetDateTime(GetField(fields.DataReaj_pmp, "DataReaj_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte and TinyInt, like Amort_pmp and BeginEnd_pmp, even though the other columns whose names
	''' begin with Dt or Data are DateTime.
	''' </summary>
	Public Overridable Property DtJurosComJuros_pmp As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DtJurosComJuros_pmp, "DtJurosComJuros_pmp"))
		End Get
		Set(ByVal Value As System.Byte )
			MyBase.SetByte(GetField(fields.DtJurosComJuros_pmp, "DtJurosComJuros_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' String column bound as VarChar of length 5. ValidaDadosNotNull rejects Nothing here but
	''' accepts an empty string, while s_CodTv_pmp turns an empty string into null, so the text
	''' property and the Info path treat empty text differently.
	''' </summary>
	Public Overridable Property CodTv_pmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTv_pmp, "CodTv_pmp"))
		End Get
		Set(ByVal Value As String )
			MyBase.SetString(GetField(fields.CodTv_pmp, "CodTv_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' String bound as VarChar of length 3, the shortest text parameter in this class.
	''' </summary>
	Public Overridable Property TipoPar_pmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoPar_pmp, "TipoPar_pmp"))
		End Get
		Set(ByVal Value As String )
			MyBase.SetString(GetField(fields.TipoPar_pmp, "TipoPar_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' String bound as VarChar of length 5, the same size as CodTv_pmp; it is required by
	''' ValidaDadosNotNull like the other two strings.
	''' </summary>
	Public Overridable Property IdxReaj_pmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IdxReaj_pmp, "IdxReaj_pmp"))
		End Get
		Set(ByVal Value As String )
			MyBase.SetString(GetField(fields.IdxReaj_pmp, "IdxReaj_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean bound as a Bit parameter; GetBoolean and SetBoolean do the conversion to and from
	''' the field.
	''' </summary>
	Public Overridable Property TipoValor_pmp As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoValor_pmp, "TipoValor_pmp"))
		End Get
		Set(ByVal Value As Boolean )
			MyBase.SetBoolean(GetField(fields.TipoValor_pmp, "TipoValor_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' One of the two columns that may be null. To tell null from a stored value, check
	''' IsColumnNull first, as GetInfoData does, or read s_DataSegJuros_pmp, which returns an empty
	''' string for null.
	''' </summary>
	Public Overridable Property DataSegJuros_pmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSegJuros_pmp, "DataSegJuros_pmp"))
		End Get
		Set(ByVal Value As DateTime )
			MyBase.SetDateTime(GetField(fields.DataSegJuros_pmp, "DataSegJuros_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable like DataSegJuros_pmp; AddNew(Info) writes null here when the Info's column is null
	''' instead of copying the Info's value.
	''' </summary>
	Public Overridable Property PorcSegJuros_pmp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcSegJuros_pmp, "PorcSegJuros_pmp"))
		End Get
		Set(ByVal Value As Double )
			MyBase.SetDouble(GetField(fields.PorcSegJuros_pmp, "PorcSegJuros_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 with a SmallInt parameter, the same pairing as NumParam_pmp.
	''' </summary>
	Public Overridable Property CarenciaAtraso_pmp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtraso_pmp, "CarenciaAtraso_pmp"))
		End Get
		Set(ByVal Value As Int16 )
			MyBase.SetShort(GetField(fields.CarenciaAtraso_pmp, "CarenciaAtraso_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 and SmallInt, like CarenciaAtraso_pmp above.
	''' </summary>
	Public Overridable Property CarenciaAtrasoCorrecao_pmp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_pmp, "CarenciaAtrasoCorrecao_pmp"))
		End Get
		Set(ByVal Value As Int16 )
			MyBase.SetShort(GetField(fields.CarenciaAtrasoCorrecao_pmp, "CarenciaAtrasoCorrecao_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 and SmallInt, while the next column, CobrarJurosProRataPrimeiroMes_pmp, is Boolean and
	''' Bit; the two are separate columns with different types.
	''' </summary>
	Public Overridable Property CobrarJurosProRata_pmp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CobrarJurosProRata_pmp, "CobrarJurosProRata_pmp"))
		End Get
		Set(ByVal Value As Int16 )
			MyBase.SetShort(GetField(fields.CobrarJurosProRata_pmp, "CobrarJurosProRata_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean bound as Bit, the second Boolean column after TipoValor_pmp.
	''' </summary>
	Public Overridable Property CobrarJurosProRataPrimeiroMes_pmp As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_pmp, "CobrarJurosProRataPrimeiroMes_pmp"))
		End Get
		Set(ByVal Value As Boolean )
			MyBase.SetBoolean(GetField(fields.CobrarJurosProRataPrimeiroMes_pmp, "CobrarJurosProRataPrimeiroMes_pmp"), Value)
		End Set
	End Property

	''' <summary>
	''' The last column in every list in this class: last typed property, last parameter in
	''' CreateParameters, and so last in the INSERT column and placeholder lists.
	''' </summary>
	Public Overridable Property Competencia_pmp As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Competencia_pmp, "Competencia_pmp"))
		End Get
		Set(ByVal Value As System.Byte )
			MyBase.SetByte(GetField(fields.Competencia_pmp, "Competencia_pmp"), Value)
		End Set
	End Property


	''' <summary>
	''' Text form of each column. A null column reads as an empty string, and setting an empty
	''' string stores null. Any other text is parsed through the matching SetXAsString and written
	''' through the typed property.
	''' </summary>
	Public Overridable Property s_NumParam_pmp As String
		Get
			' IsColumnNull is checked before GetField is touched, so a null column is answered
			' with String.Empty and GetShortAsString is never called for it.
			If Me.IsColumnNull("NumParam_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParam_pmp, "NumParam_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			' The Visual Basic = operator treats Nothing as equal to an empty string, so assigning
			' Nothing also stores null. Text made only of spaces is not equal and goes to
			' SetShortAsString.
			If String.Empty = value Then
				MyBase.SetColumnNull("NumParam_pmp")
			Else
				' The parsed value is assigned through the NumParam_pmp property, so the write
				' uses the same SetShort call as a direct typed assignment.
				Me.NumParam_pmp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProp_pmp As String
		Get
			If Me.IsColumnNull("NumProp_pmp") Then
				Return String.Empty
			Else
				' Int32 counterpart of s_NumParam_pmp: GetIntegerAsString to read, and
				' SetIntegerAsString followed by the typed setter to write.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProp_pmp, "NumProp_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumProp_pmp")
			Else
				Me.NumProp_pmp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_pmp As String
		Get
			If Me.IsColumnNull("NumParc_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_pmp, "NumParc_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumParc_pmp")
			Else
				Me.NumParc_pmp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_pmp As String
		Get
			If Me.IsColumnNull("Valor_pmp") Then
				Return String.Empty
			Else
				' Double columns are formatted by GetDoubleAsString and parsed by
				' SetDoubleAsString, so whether a read and write-back keeps every digit depends on
				' those two helpers, not on this property.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_pmp, "Valor_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Valor_pmp")
			Else
				Me.Valor_pmp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcParc_pmp As String
		Get
			If Me.IsColumnNull("PorcParc_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcParc_pmp, "PorcParc_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcParc_pmp")
			Else
				Me.PorcParc_pmp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcJuros_pmp As String
		Get
			If Me.IsColumnNull("PorcJuros_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcJuros_pmp, "PorcJuros_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcJuros_pmp")
			Else
				Me.PorcJuros_pmp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Amort_pmp As String
		Get
			If Me.IsColumnNull("Amort_pmp") Then
				Return String.Empty
			Else
				' Byte columns use GetByteAsString and SetByteAsString; the parsed value lands in
				' a Byte property, so it must fit 0 to 255.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Amort_pmp, "Amort_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Amort_pmp")
			Else
				Me.Amort_pmp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_BeginEnd_pmp As String
		Get
			If Me.IsColumnNull("BeginEnd_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.BeginEnd_pmp, "BeginEnd_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("BeginEnd_pmp")
			Else
				Me.BeginEnd_pmp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataParc_pmp As String
		Get
			If Me.IsColumnNull("DataParc_pmp") Then
				Return String.Empty
			Else
				' Date text is produced by GetDateTimeAsString and parsed back by
				' SetDateTimeAsString; the format written and the format accepted are decided
				' there.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataParc_pmp, "DataParc_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataParc_pmp")
			Else
				Me.DataParc_pmp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataJuros_pmp As String
		Get
			If Me.IsColumnNull("DataJuros_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataJuros_pmp, "DataJuros_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataJuros_pmp")
			Else
				Me.DataJuros_pmp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataReaj_pmp As String
		Get
			If Me.IsColumnNull("DataReaj_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataReaj_pmp, "DataReaj_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataReaj_pmp")
			Else
				Me.DataReaj_pmp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtJurosComJuros_pmp As String
		Get
			If Me.IsColumnNull("DtJurosComJuros_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DtJurosComJuros_pmp, "DtJurosComJuros_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DtJurosComJuros_pmp")
			Else
				Me.DtJurosComJuros_pmp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTv_pmp As String
		Get
			If Me.IsColumnNull("CodTv_pmp") Then
				Return String.Empty
			Else
				' For string columns the text and typed forms hold the same value, except that
				' assigning an empty string stores null instead of an empty value.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_pmp, "CodTv_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodTv_pmp")
			Else
				Me.CodTv_pmp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoPar_pmp As String
		Get
			If Me.IsColumnNull("TipoPar_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_pmp, "TipoPar_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoPar_pmp")
			Else
				Me.TipoPar_pmp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdxReaj_pmp As String
		Get
			If Me.IsColumnNull("IdxReaj_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdxReaj_pmp, "IdxReaj_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("IdxReaj_pmp")
			Else
				Me.IdxReaj_pmp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoValor_pmp As String
		Get
			If Me.IsColumnNull("TipoValor_pmp") Then
				Return String.Empty
			Else
				' Booleans are read as text with GetBooleanAsString and parsed with
				' SetBooleanAsString before reaching the Boolean property.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoValor_pmp, "TipoValor_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoValor_pmp")
			Else
				Me.TipoValor_pmp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataSegJuros_pmp As String
		Get
			If Me.IsColumnNull("DataSegJuros_pmp") Then
				Return String.Empty
			Else
				' For this nullable column the text form is a direct way to see null: an empty
				' result means IsColumnNull was true.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSegJuros_pmp, "DataSegJuros_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataSegJuros_pmp")
			Else
				Me.DataSegJuros_pmp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcSegJuros_pmp As String
		Get
			If Me.IsColumnNull("PorcSegJuros_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSegJuros_pmp, "PorcSegJuros_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcSegJuros_pmp")
			Else
				Me.PorcSegJuros_pmp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CarenciaAtraso_pmp As String
		Get
			If Me.IsColumnNull("CarenciaAtraso_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtraso_pmp, "CarenciaAtraso_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CarenciaAtraso_pmp")
			Else
				Me.CarenciaAtraso_pmp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CarenciaAtrasoCorrecao_pmp As String
		Get
			If Me.IsColumnNull("CarenciaAtrasoCorrecao_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtrasoCorrecao_pmp, "CarenciaAtrasoCorrecao_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CarenciaAtrasoCorrecao_pmp")
			Else
				Me.CarenciaAtrasoCorrecao_pmp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarJurosProRata_pmp As String
		Get
			If Me.IsColumnNull("CobrarJurosProRata_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CobrarJurosProRata_pmp, "CobrarJurosProRata_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CobrarJurosProRata_pmp")
			Else
				Me.CobrarJurosProRata_pmp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarJurosProRataPrimeiroMes_pmp As String
		Get
			If Me.IsColumnNull("CobrarJurosProRataPrimeiroMes_pmp") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_pmp, "CobrarJurosProRataPrimeiroMes_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CobrarJurosProRataPrimeiroMes_pmp")
			Else
				Me.CobrarJurosProRataPrimeiroMes_pmp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Competencia_pmp As String
		Get
			If Me.IsColumnNull("Competencia_pmp") Then
				Return String.Empty
			Else
				' Same byte pattern as s_Amort_pmp, for the last column.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Competencia_pmp, "Competencia_pmp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Competencia_pmp")
			Else
				Me.Competencia_pmp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Nothing until Where is first read, so an entity that never filters never builds a
	''' WhereClause.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first use and then reused, so conditions added through it stay attached to this
	''' entity's query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause receives this entity, so each condition it creates goes into this
				' entity's Query under this entity's QuerySource.
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first use and then reused, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Bound to this entity like the where clause; its parameters go into the same
				' Query through AddAggregateParameter.
				_aggregateClause = New AggregateClause(Me)
			End If
		
			Return _aggregateClause
			
		End Get

	End Property

	''' <summary>
	''' Column names come from the parameter names with "@" removed, so each Parameters entry must
	''' be named "@" plus its exact column name. The "?" placeholders are positional, so values bind
	''' in CreateParameters order. With two parameters this gives "[NumParam_pmp],[NumProp_pmp]" and
	''' "?,?". The ToString calls drop the trailing comma.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

    	Dim cmd As Command = New Command()
		Dim insertsql As StringBuilder = New StringBuilder()
		Dim parmssql As StringBuilder = New StringBuilder()

		' The statement is built here as a string, so the command is sent as text.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends all 23 parameters before the loop reads them, so the loop sees
		' the full column list in CreateParameters order.
		CreateParameters(cmd)

		Dim p As Parameter
		' Each Parameter name such as @Valor_pmp becomes [Valor_pmp] in the column list and one ?
		' in the values list, so the two lists always have the same length.
		For Each p In cmd.Parameters
			insertsql.Append("[")
			insertsql.Append(p.Name.Replace("@", ""))
			insertsql.Append("],")

			parmssql.Append("?,")
		Next

		' With the 23 parameters this gives INSERT INTO [PropostaModeloParc]
		' ([NumParam_pmp],[NumProp_pmp],...,[Competencia_pmp]) VALUES (?,?,...,?), 23 names and 23
		' placeholders. CreateParameters must append at least one parameter, because ToString(0,
		' Length - 1) on empty builders would be asked for a length of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, insertsql.ToString(0, insertsql.Length - 1), parmssql.ToString(0, parmssql.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' All columns are passed, and GetSQLUpdate builds the statement text from that parameter
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

    	Dim cmd As Command = New Command()

		' Text command, as for the insert.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The update gets the same 23 parameters in the same order as the insert, key columns
		' included.
		CreateParameters(cmd)

		' GetSQLUpdate receives the Parameters collection just filled and returns the statement
		' text; no key condition is added in this method.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the two key parameters are appended, because the WHERE comes from GetWherePrimaryKey.
	''' The DELETE text is appended after the prefix that CriaDeclaracaoParametros builds from these
	''' parameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim deletesql As StringBuilder = New StringBuilder()
    	Dim cmd As Command = New Command()

		' Only the two key parameters are appended, and before CriaDeclaracaoParametros reads the
		' collection, so the prefix covers exactly the key columns.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Same order as the dictionary in LoadByPrimaryKey and the array in GetPrimaryKeyFields:
		' NumParam_pmp first, NumProp_pmp second.
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.NumParam_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.NumProp_pmp)

		' The command text is first set to the prefix built from the two parameters; the DELETE is
		' concatenated onto it in the next step, so this assignment must come first.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The result is the prefix, then DELETE FROM [PropostaModeloParc] WHERE, then the key
		' condition text from GetWherePrimaryKey.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource  + "]" + " WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' This order fixes the insert column order and the positional binding. Add, remove or reorder
	''' columns here together with Parameters and ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		' Changing this list changes the INSERT column order, the order of the ? placeholders and
		' what GetSQLUpdate receives, all at once. The first two entries are the key columns in
		' key order.
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.NumParam_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.NumProp_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.NumParc_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.Valor_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.PorcParc_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.PorcJuros_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.Amort_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.BeginEnd_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.DataParc_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.DataJuros_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.DataReaj_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.DtJurosComJuros_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.CodTv_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.TipoPar_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.IdxReaj_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.TipoValor_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.DataSegJuros_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.PorcSegJuros_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.CarenciaAtraso_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.CarenciaAtrasoCorrecao_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.CobrarJurosProRata_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.CobrarJurosProRataPrimeiroMes_pmp)
		cmd.Parameters.Append(_PropostaModeloParc.Parameters.Competencia_pmp)

	End Sub

	''' <summary>
	''' The key is composite. NumParc_pmp is not part of it, so two rows with the same NumParam_pmp
	''' and NumProp_pmp are the same row to every find, load and delete here.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		' The strings must equal the ColumnNames constants exactly. NumParam_pmp comes first, the
		' same order used for the key parameters elsewhere in this class.
		Return New String() {"NumParam_pmp", "NumProp_pmp"}

	End Function

	''' <summary>
	''' This moves by rewinding and stepping forward, so the cost grows with Index. Index &lt;= 0
	''' lands on the first row. Index &gt;= RowCount steps RowCount - 1 times, which moves to the
	''' last row. For example, with 5 rows, Index 2 makes two MoveNext calls and stops on the third
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)

		' With RowCount 0 and Index 0 this branch is taken: Rewind runs and the loop 0 To -2 does
		' not execute. A negative Index with zero rows goes to the Index <= 0 branch instead,
		' which also only rewinds.
		If Index >= Me.RowCount Then
			Rewind()
			Dim i As Int32 
			' Runs RowCount - 1 times. With 5 rows and Index 9, i goes from 0 to 3, four MoveNext
			' calls, leaving the cursor on the fifth row.
			For i = 0 To Me.RowCount - 2
				MoveNext()
			Next 
				
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind() 
			Dim i As Int32 
			' Used for Index from 1 to RowCount - 1. Index 4 with 5 rows makes four MoveNext calls
			' and lands on the last row, the same place an out-of-range Index reaches.
			For i = 0 To Index - 1
				MoveNext()
			Next 
		End If
		
	End Sub

	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created and registered with the query once. Later reads return that same
	''' instance, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The proxy is handed to the query here, once, so later additions through it are
				' seen by the query without another SetJoins call.
				Query.SetJoins(_joins)
			End If
		
			Return _joins
		End Get
	End Property

	''' <summary>
	''' The single entry point for the checks shared by AddNew, Insert and Alter.
	''' </summary>
	Private Sub ValidaDados(ByVal objPropostaModeloParcInfo As PropostaModeloParcInfo)
		' Exceptions from ValidaDadosNotNull pass through unchanged; Throw with no argument keeps
		' the original stack trace. A further check added here reaches AddNew, Insert and Alter
		' together.
		Try
			ValidaDadosNotNull(objPropostaModeloParcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumParam_pmp As Int16, ByVal NumProp_pmp As Int32)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objPropostaModeloParcInfo As PropostaModeloParcInfo)
		' Collects the names of failing columns, each followed by a comma; it stays empty when
		' every required column is present.
		Dim strCampos As String = ""
		Try
			' A date counts as missing when it equals the midnight value built here, and a string
			' only when it is Nothing, so an empty string passes. DataSegJuros_pmp and
			' PorcSegJuros_pmp are not checked and may stay null.
			If objPropostaModeloParcInfo.DataParc_pmp = CDate("#12:00:00 AM#") Then
				' Appended instead of thrown at once, so the later columns are still checked.
				strCampos += "DataParc_pmp,"
			End If
			If objPropostaModeloParcInfo.DataJuros_pmp = CDate("#12:00:00 AM#") Then
				strCampos += "DataJuros_pmp,"
			End If
			If objPropostaModeloParcInfo.DataReaj_pmp = CDate("#12:00:00 AM#") Then
				strCampos += "DataReaj_pmp,"
			End If
			' CodTv_pmp, TipoPar_pmp and IdxReaj_pmp are the three strings checked, and
			' DataParc_pmp, DataJuros_pmp and DataReaj_pmp the three dates; numeric, byte and
			' Boolean columns are never rejected here.
			If objPropostaModeloParcInfo.CodTv_pmp Is Nothing Then
				strCampos += "CodTv_pmp,"
			End If
			If objPropostaModeloParcInfo.TipoPar_pmp Is Nothing Then
				strCampos += "TipoPar_pmp,"
			End If
			If objPropostaModeloParcInfo.IdxReaj_pmp Is Nothing Then
				strCampos += "IdxReaj_pmp,"
			End If
			' Every failing column is collected before one exception is thrown, so the caller sees
			' all of them at once. The list keeps a trailing comma, e.g.
			' "DataParc_pmp,CodTv_pmp,".
			If strCampos <> "" Then
				' The first constructor argument is an empty string and the second carries the
				' collected list unchanged.
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			' Rethrown as is, so callers catch the same exception type thrown above.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before any row is touched, so invalid input leaves the cached rows as they
	''' were. With rows loaded, FindByPrimaryKey moves to the row with the same key. A new row is
	''' added only when none matches; otherwise that row is overwritten in place. Calling this twice
	''' with one key therefore updates the row and never duplicates it.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPropostaModeloParcInfo As PropostaModeloParcInfo)
		Try
			ValidaDados(objPropostaModeloParcInfo)
			' With no rows loaded there is nothing to search, so a new row is added straight away.
			If MyBase.RowCount <> 0 Then
				' The Info itself is passed as the key holder. The search moves the cursor, and
				' EOF after it means no row matched.
				MyBase.FindByPrimaryKey(objPropostaModeloParcInfo)
				' The recordset is reached by casting DefaultView to RecordsetClass. EOF after the
				' search is the only case in this branch that adds a row.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' From here on every assignment targets the current row, whether just added or found
			' by key. On a found row the two key assignments write back the values that were
			' matched.
			Me.NumParam_pmp = objPropostaModeloParcInfo.NumParam_pmp
			Me.NumProp_pmp = objPropostaModeloParcInfo.NumProp_pmp
			Me.NumParc_pmp = objPropostaModeloParcInfo.NumParc_pmp
			Me.Valor_pmp = objPropostaModeloParcInfo.Valor_pmp
			Me.PorcParc_pmp = objPropostaModeloParcInfo.PorcParc_pmp
			Me.PorcJuros_pmp = objPropostaModeloParcInfo.PorcJuros_pmp
			Me.Amort_pmp = objPropostaModeloParcInfo.Amort_pmp
			Me.BeginEnd_pmp = objPropostaModeloParcInfo.BeginEnd_pmp
			Me.DataParc_pmp = objPropostaModeloParcInfo.DataParc_pmp
			Me.DataJuros_pmp = objPropostaModeloParcInfo.DataJuros_pmp
			Me.DataReaj_pmp = objPropostaModeloParcInfo.DataReaj_pmp
			Me.DtJurosComJuros_pmp = objPropostaModeloParcInfo.DtJurosComJuros_pmp
			Me.CodTv_pmp = objPropostaModeloParcInfo.CodTv_pmp
			Me.TipoPar_pmp = objPropostaModeloParcInfo.TipoPar_pmp
			Me.IdxReaj_pmp = objPropostaModeloParcInfo.IdxReaj_pmp
			Me.TipoValor_pmp = objPropostaModeloParcInfo.TipoValor_pmp
			' These two columns are the nullable ones. Nullness is carried over from the Info
			' rather than copying its default value into the row.
			If objPropostaModeloParcInfo.IsColumnNull(objPropostaModeloParcInfo.ColumnNames().DataSegJuros_pmp) Then
				' The column name comes from the Info's ColumnNames() but is applied to this
				' entity's row, so both must use the same name for the column.
				MyBase.SetColumnNull(objPropostaModeloParcInfo.ColumnNames().DataSegJuros_pmp)
			Else
				Me.DataSegJuros_pmp = objPropostaModeloParcInfo.DataSegJuros_pmp
			End If
			If objPropostaModeloParcInfo.IsColumnNull(objPropostaModeloParcInfo.ColumnNames().PorcSegJuros_pmp) Then
				MyBase.SetColumnNull(objPropostaModeloParcInfo.ColumnNames().PorcSegJuros_pmp)
			Else
				Me.PorcSegJuros_pmp = objPropostaModeloParcInfo.PorcSegJuros_pmp
			End If
			' The remaining columns are copied unconditionally, so a value the caller left at its
			' default in the Info is written as that default.
			Me.CarenciaAtraso_pmp = objPropostaModeloParcInfo.CarenciaAtraso_pmp
			Me.CarenciaAtrasoCorrecao_pmp = objPropostaModeloParcInfo.CarenciaAtrasoCorrecao_pmp
			Me.CobrarJurosProRata_pmp = objPropostaModeloParcInfo.CobrarJurosProRata_pmp
			Me.CobrarJurosProRataPrimeiroMes_pmp = objPropostaModeloParcInfo.CobrarJurosProRataPrimeiroMes_pmp
			Me.Competencia_pmp = objPropostaModeloParcInfo.Competencia_pmp
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so an Info with a missing required column never reaches the base
	''' Insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objPropostaModeloParcInfo As PropostaModeloParcInfo)
		Try
			ValidaDados(objPropostaModeloParcInfo)
			' MyBase.Insert receives the Info directly; this method does not copy fields into the
			' entity's row the way AddNew(Info) does.
			MyBase.Insert(objPropostaModeloParcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, as in Insert.
	''' </summary>
	Public Overloads Sub Alter(ByVal objPropostaModeloParcInfo As PropostaModeloParcInfo)
		Try
			ValidaDados(objPropostaModeloParcInfo)
			' The Info reaches MyBase.Alter unchanged after validation.
			MyBase.Alter(objPropostaModeloParcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Only the two key fields are set on the Info. That is all the delete path uses to find the
	''' row.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumParam_pmp As Int16, ByVal NumProp_pmp As Int32)
		Try
			ValidaDELETE(NumParam_pmp, NumProp_pmp)
			Dim objPropostaModeloParcInfo As PropostaModeloParcInfo = New PropostaModeloParcInfo()
			objPropostaModeloParcInfo.NumParam_pmp = NumParam_pmp
			objPropostaModeloParcInfo.NumProp_pmp = NumProp_pmp
			' Overload resolution picks Delete(Info) because the argument is a
			' PropostaModeloParcInfo, so both overloads share one path from here on.
			Delete(objPropostaModeloParcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The base Delete runs first. The matching cached row is then removed from the local recordset
	''' and accepted, so later reads of this entity do not still see it. Position and filter are
	''' saved before the search and restored after it, because FindByPrimaryKey moves the cursor.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPropostaModeloParcInfo As PropostaModeloParcInfo)
		Dim objPropostaModeloParc As PropostaModeloParc = New PropostaModeloParc()
		Try
			ValidaDELETE(objPropostaModeloParcInfo.NumParam_pmp, objPropostaModeloParcInfo.NumProp_pmp)
			' The base delete runs before the local search, so if it throws, the cached row is
			' left in place and position and filter are never saved or changed.
			MyBase.Delete(objPropostaModeloParcInfo)
			' With no rows loaded there is nothing cached to remove, so the search is skipped.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate Info carrying only the key is used for the search, so the other
				' values in the caller's Info play no part in finding the cached row.
				Dim objInfoPK As PropostaModeloParcInfo = New PropostaModeloParcInfo()
				objInfoPK.NumParam_pmp = objPropostaModeloParcInfo.NumParam_pmp
				objInfoPK.NumProp_pmp = objPropostaModeloParcInfo.NumProp_pmp
				MyBase.FindByPrimaryKey(objInfoPK)
				' EOF after the search means the row is not in the cached recordset; then nothing
				' is removed and only the position and filter are restored.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' adAffectCurrent limits the delete to the row the search landed on, and
					' AcceptChanges with the same flag accepts only that removal in the local
					' recordset.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was removed, so position and filter come back after
				' every call that gets this far.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The test is false when EOF or BOF is true, that is, when there is no current row. In that
	''' case a new Info with default values is returned.
	''' </summary>
	Public Function GetInfoData() As PropostaModeloParcInfo
		' Created before the check, so an Info is returned even when there is no current row.
		Dim objPropostaModeloParcInfo As PropostaModeloParcInfo = New PropostaModeloParcInfo()
		' Both flags are tested, so an empty recordset, where EOF and BOF are both true, also
		' returns the default Info.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' Copied column by column in the same order AddNew(Info) reads them, so for non-null
			' columns an Info taken here and passed back to AddNew writes the same values.
			objPropostaModeloParcInfo.NumParam_pmp = Me.NumParam_pmp
			objPropostaModeloParcInfo.NumProp_pmp = Me.NumProp_pmp
			objPropostaModeloParcInfo.NumParc_pmp = Me.NumParc_pmp
			objPropostaModeloParcInfo.Valor_pmp = Me.Valor_pmp
			objPropostaModeloParcInfo.PorcParc_pmp = Me.PorcParc_pmp
			objPropostaModeloParcInfo.PorcJuros_pmp = Me.PorcJuros_pmp
			objPropostaModeloParcInfo.Amort_pmp = Me.Amort_pmp
			objPropostaModeloParcInfo.BeginEnd_pmp = Me.BeginEnd_pmp
			objPropostaModeloParcInfo.DataParc_pmp = Me.DataParc_pmp
			objPropostaModeloParcInfo.DataJuros_pmp = Me.DataJuros_pmp
			objPropostaModeloParcInfo.DataReaj_pmp = Me.DataReaj_pmp
			objPropostaModeloParcInfo.DtJurosComJuros_pmp = Me.DtJurosComJuros_pmp
			objPropostaModeloParcInfo.CodTv_pmp = Me.CodTv_pmp
			objPropostaModeloParcInfo.TipoPar_pmp = Me.TipoPar_pmp
			objPropostaModeloParcInfo.IdxReaj_pmp = Me.IdxReaj_pmp
			objPropostaModeloParcInfo.TipoValor_pmp = Me.TipoValor_pmp
			' A null column leaves the matching Info field unassigned instead of copying a value.
			If Not MyBase.IsColumnNull("DataSegJuros_pmp") Then
				objPropostaModeloParcInfo.DataSegJuros_pmp = Me.DataSegJuros_pmp
			End If
			If Not MyBase.IsColumnNull("PorcSegJuros_pmp") Then
				objPropostaModeloParcInfo.PorcSegJuros_pmp = Me.PorcSegJuros_pmp
			End If
			objPropostaModeloParcInfo.CarenciaAtraso_pmp = Me.CarenciaAtraso_pmp
			objPropostaModeloParcInfo.CarenciaAtrasoCorrecao_pmp = Me.CarenciaAtrasoCorrecao_pmp
			objPropostaModeloParcInfo.CobrarJurosProRata_pmp = Me.CobrarJurosProRata_pmp
			objPropostaModeloParcInfo.CobrarJurosProRataPrimeiroMes_pmp = Me.CobrarJurosProRataPrimeiroMes_pmp
			objPropostaModeloParcInfo.Competencia_pmp = Me.Competencia_pmp
		End If
		' A new Info on every call, not linked to the row, so edits to it do not reach the
		' recordset.
		Return objPropostaModeloParcInfo
	End Function


	#Region "Parameters"

	''' <summary>
	''' Each parameter is named "@" plus its column name. GetInsertCommand and
	''' JoinClause.AddJoinCondition strip the "@" to get the column, so the names must stay in step
	''' with ColumnNames.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		
		''' <summary>
		''' Each read builds a new Parameter, so no two commands or dictionaries share a Parameter
		''' object. Fixed-size types pass 0 as the third argument, while the VarChar columns pass
		''' their length.
		''' </summary>
		Public Shared ReadOnly Property NumParam_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParam_pmp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProp_pmp() As UAUADODB.Parameter
			Get	
				' Int, matching the Int32 NumProp_pmp property.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProp_pmp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumParc_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_pmp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Valor_pmp() As UAUADODB.Parameter
			Get	
				' adDouble columns pass two size figures, 18 and 6 here, and 18 and 15 for the
				' interest percentages.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_pmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcParc_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcParc_pmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcJuros_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcJuros_pmp", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		
		Public Shared ReadOnly Property Amort_pmp() As UAUADODB.Parameter
			Get	
				' TinyInt for the four Byte columns: Amort_pmp, BeginEnd_pmp, DtJurosComJuros_pmp
				' and Competencia_pmp.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Amort_pmp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property BeginEnd_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BeginEnd_pmp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataParc_pmp() As UAUADODB.Parameter
			Get	
				' DateTime for DataParc_pmp, DataJuros_pmp, DataReaj_pmp and DataSegJuros_pmp.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataParc_pmp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataJuros_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataJuros_pmp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataReaj_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataReaj_pmp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtJurosComJuros_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_pmp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' The VarChar sizes, 5 here and 3 for TipoPar_pmp, set the parameter length for these text
		''' columns.
		''' </summary>
		Public Shared ReadOnly Property CodTv_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTv_pmp", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoPar_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPar_pmp", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property
		
		Public Shared ReadOnly Property IdxReaj_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IdxReaj_pmp", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoValor_pmp() As UAUADODB.Parameter
			Get	
				' Bit for the two Boolean columns, TipoValor_pmp and
				' CobrarJurosProRataPrimeiroMes_pmp.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoValor_pmp", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataSegJuros_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_pmp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcSegJuros_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_pmp", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		
		Public Shared ReadOnly Property CarenciaAtraso_pmp() As UAUADODB.Parameter
			Get	
				' SmallInt, as for NumParam_pmp, CarenciaAtrasoCorrecao_pmp and
				' CobrarJurosProRata_pmp.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_pmp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CarenciaAtrasoCorrecao_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_pmp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarJurosProRata_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_pmp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_pmp", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Competencia_pmp() As UAUADODB.Parameter
			Get	
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Competencia_pmp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
	#End Region	

    ''' <summary>
    ''' A COM-visible mirror of ColumnNames. Each property returns the matching constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class PropostaModeloParcColumnNames

        ''' <summary>
        ''' Returns ColumnNames.NumParam_pmp, so a rename in ColumnNames reaches COM callers with no
        ''' edit here; every property of this class follows the same pattern.
        ''' </summary>
        Public ReadOnly Property NumParam_pmp() As String
			Get
                Return ColumnNames.NumParam_pmp
			End Get
		End Property

		Public ReadOnly Property NumProp_pmp() As String
			Get
                Return ColumnNames.NumProp_pmp
			End Get
		End Property

		Public ReadOnly Property NumParc_pmp() As String
			Get
                Return ColumnNames.NumParc_pmp
			End Get
		End Property

		Public ReadOnly Property Valor_pmp() As String
			Get
                Return ColumnNames.Valor_pmp
			End Get
		End Property

		Public ReadOnly Property PorcParc_pmp() As String
			Get
                Return ColumnNames.PorcParc_pmp
			End Get
		End Property

		Public ReadOnly Property PorcJuros_pmp() As String
			Get
                Return ColumnNames.PorcJuros_pmp
			End Get
		End Property

		Public ReadOnly Property Amort_pmp() As String
			Get
                Return ColumnNames.Amort_pmp
			End Get
		End Property

		Public ReadOnly Property BeginEnd_pmp() As String
			Get
                Return ColumnNames.BeginEnd_pmp
			End Get
		End Property

		Public ReadOnly Property DataParc_pmp() As String
			Get
                Return ColumnNames.DataParc_pmp
			End Get
		End Property

		Public ReadOnly Property DataJuros_pmp() As String
			Get
                Return ColumnNames.DataJuros_pmp
			End Get
		End Property

		Public ReadOnly Property DataReaj_pmp() As String
			Get
                Return ColumnNames.DataReaj_pmp
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_pmp() As String
			Get
                Return ColumnNames.DtJurosComJuros_pmp
			End Get
		End Property

		Public ReadOnly Property CodTv_pmp() As String
			Get
                Return ColumnNames.CodTv_pmp
			End Get
		End Property

		Public ReadOnly Property TipoPar_pmp() As String
			Get
                Return ColumnNames.TipoPar_pmp
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pmp() As String
			Get
                Return ColumnNames.IdxReaj_pmp
			End Get
		End Property

		Public ReadOnly Property TipoValor_pmp() As String
			Get
                Return ColumnNames.TipoValor_pmp
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_pmp() As String
			Get
                Return ColumnNames.DataSegJuros_pmp
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_pmp() As String
			Get
                Return ColumnNames.PorcSegJuros_pmp
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_pmp() As String
			Get
                Return ColumnNames.CarenciaAtraso_pmp
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_pmp() As String
			Get
                Return ColumnNames.CarenciaAtrasoCorrecao_pmp
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_pmp() As String
			Get
                Return ColumnNames.CobrarJurosProRata_pmp
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As String
			Get
                Return ColumnNames.CobrarJurosProRataPrimeiroMes_pmp
			End Get
		End Property

		Public ReadOnly Property Competencia_pmp() As String
			Get
                Return ColumnNames.Competencia_pmp
			End Get
		End Property

    End Class


    ''' <summary>
    ''' These constants are the database column names. The where, aggregate and join builders use
    ''' them as keys.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
        ''' <summary>
        ''' Each constant's value equals its identifier. The string values are what the where,
        ''' aggregate and join properties pass on, and what GetPrimaryKeyFields must match.
        ''' </summary>
        Public Const NumParam_pmp As String = "NumParam_pmp"
        Public Const NumProp_pmp As String = "NumProp_pmp"
        Public Const NumParc_pmp As String = "NumParc_pmp"
        Public Const Valor_pmp As String = "Valor_pmp"
        Public Const PorcParc_pmp As String = "PorcParc_pmp"
        Public Const PorcJuros_pmp As String = "PorcJuros_pmp"
        Public Const Amort_pmp As String = "Amort_pmp"
        Public Const BeginEnd_pmp As String = "BeginEnd_pmp"
        Public Const DataParc_pmp As String = "DataParc_pmp"
        Public Const DataJuros_pmp As String = "DataJuros_pmp"
        Public Const DataReaj_pmp As String = "DataReaj_pmp"
        Public Const DtJurosComJuros_pmp As String = "DtJurosComJuros_pmp"
        Public Const CodTv_pmp As String = "CodTv_pmp"
        Public Const TipoPar_pmp As String = "TipoPar_pmp"
        Public Const IdxReaj_pmp As String = "IdxReaj_pmp"
        Public Const TipoValor_pmp As String = "TipoValor_pmp"
        ''' <summary>
        ''' DataSegJuros_pmp and PorcSegJuros_pmp are also the literal names GetInfoData passes to
        ''' IsColumnNull.
        ''' </summary>
        Public Const DataSegJuros_pmp As String = "DataSegJuros_pmp"
        Public Const PorcSegJuros_pmp As String = "PorcSegJuros_pmp"
        Public Const CarenciaAtraso_pmp As String = "CarenciaAtraso_pmp"
        Public Const CarenciaAtrasoCorrecao_pmp As String = "CarenciaAtrasoCorrecao_pmp"
        Public Const CobrarJurosProRata_pmp As String = "CobrarJurosProRata_pmp"
        Public Const CobrarJurosProRataPrimeiroMes_pmp As String = "CobrarJurosProRataPrimeiroMes_pmp"
        Public Const Competencia_pmp As String = "Competencia_pmp"

	End Class


	''' <summary>
	''' Holds one Field per column. GetField receives it together with the column name on every
	''' access.
	''' </summary>
	Private Class MyFields
		
		''' <summary>
		''' Auto-properties with no initializer, so each slot is Nothing when MyFields is created.
		''' </summary>
		Public Property NumParam_pmp As UAUADODB.Field
		Public Property NumProp_pmp As UAUADODB.Field
		Public Property NumParc_pmp As UAUADODB.Field
		Public Property Valor_pmp As UAUADODB.Field
		Public Property PorcParc_pmp As UAUADODB.Field
		Public Property PorcJuros_pmp As UAUADODB.Field
		Public Property Amort_pmp As UAUADODB.Field
		Public Property BeginEnd_pmp As UAUADODB.Field
		Public Property DataParc_pmp As UAUADODB.Field
		Public Property DataJuros_pmp As UAUADODB.Field
		Public Property DataReaj_pmp As UAUADODB.Field
		Public Property DtJurosComJuros_pmp As UAUADODB.Field
		Public Property CodTv_pmp As UAUADODB.Field
		Public Property TipoPar_pmp As UAUADODB.Field
		Public Property IdxReaj_pmp As UAUADODB.Field
		Public Property TipoValor_pmp As UAUADODB.Field
		Public Property DataSegJuros_pmp As UAUADODB.Field
		Public Property PorcSegJuros_pmp As UAUADODB.Field
		Public Property CarenciaAtraso_pmp As UAUADODB.Field
		Public Property CarenciaAtrasoCorrecao_pmp As UAUADODB.Field
		Public Property CobrarJurosProRata_pmp As UAUADODB.Field
		Public Property CobrarJurosProRataPrimeiroMes_pmp As UAUADODB.Field
		Public Property Competencia_pmp As UAUADODB.Field
	End Class
	#Region "WhereClause"
	''' <summary>
	''' Builds filter conditions on this entity's query, one property per column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so each property can reach its entity's Query and
			''' QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read builds a new WhereParameter and registers it in the query. Reading
			''' TearOff directly twice adds two conditions on the column, for example for a range.
			''' </summary>
			Public ReadOnly Property NumParam_pmp() As WhereParameter
				Get
					' Operand.Equal is the operand the new parameter is created with, and
					' Parameters.NumParam_pmp supplies a fresh Parameter of the column's type.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParam_pmp, Parameters.NumParam_pmp, WhereParameter.Operand.Equal)
					' Registered under the entity's QuerySource before it is returned, so the
					' caller gets an object that is already part of the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProp_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_pmp, Parameters.NumProp_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_pmp, Parameters.NumParc_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_pmp, Parameters.Valor_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcParc_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcParc_pmp, Parameters.PorcParc_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcJuros_pmp, Parameters.PorcJuros_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Amort_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Amort_pmp, Parameters.Amort_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BeginEnd_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BeginEnd_pmp, Parameters.BeginEnd_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataParc_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataParc_pmp, Parameters.DataParc_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataJuros_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataJuros_pmp, Parameters.DataJuros_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReaj_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReaj_pmp, Parameters.DataReaj_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJurosComJuros_pmp, Parameters.DtJurosComJuros_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_pmp() As WhereParameter
				Get
					' CodTv_pmp conditions carry a VarChar parameter of length 5 from
					' Parameters.CodTv_pmp.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTv_pmp, Parameters.CodTv_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_pmp, Parameters.TipoPar_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdxReaj_pmp, Parameters.IdxReaj_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoValor_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoValor_pmp, Parameters.TipoValor_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataSegJuros_pmp, Parameters.DataSegJuros_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcSegJuros_pmp, Parameters.PorcSegJuros_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtraso_pmp, Parameters.CarenciaAtraso_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtrasoCorrecao_pmp, Parameters.CarenciaAtrasoCorrecao_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRata_pmp, Parameters.CobrarJurosProRata_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_pmp, Parameters.CobrarJurosProRataPrimeiroMes_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_pmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Competencia_pmp, Parameters.Competencia_pmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor. The properties read _entity through it, which works
			''' because this class is nested in WhereClause and can see its private fields.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first access creates the WhereParameter through TearOff and caches it. Later
		''' accesses return the same object, so reading this property again adds no second
		''' condition.
		''' </summary>
		Public ReadOnly Property NumParam_pmp() As WhereParameter 
			Get
				' Because the cached value is reused, reading Where.NumParam_pmp twice gives one
				' condition, whereas reading Where.TearOff.NumParam_pmp twice gives two.
				If _NumParam_pmp_W Is Nothing Then
					_NumParam_pmp_W = TearOff.NumParam_pmp
				End If
				Return _NumParam_pmp_W
			End Get
		End Property

		Public ReadOnly Property NumProp_pmp() As WhereParameter 
			Get
				If _NumProp_pmp_W Is Nothing Then
					_NumProp_pmp_W = TearOff.NumProp_pmp
				End If
				Return _NumProp_pmp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pmp() As WhereParameter 
			Get
				If _NumParc_pmp_W Is Nothing Then
					_NumParc_pmp_W = TearOff.NumParc_pmp
				End If
				Return _NumParc_pmp_W
			End Get
		End Property

		Public ReadOnly Property Valor_pmp() As WhereParameter 
			Get
				If _Valor_pmp_W Is Nothing Then
					_Valor_pmp_W = TearOff.Valor_pmp
				End If
				Return _Valor_pmp_W
			End Get
		End Property

		Public ReadOnly Property PorcParc_pmp() As WhereParameter 
			Get
				If _PorcParc_pmp_W Is Nothing Then
					_PorcParc_pmp_W = TearOff.PorcParc_pmp
				End If
				Return _PorcParc_pmp_W
			End Get
		End Property

		Public ReadOnly Property PorcJuros_pmp() As WhereParameter 
			Get
				If _PorcJuros_pmp_W Is Nothing Then
					_PorcJuros_pmp_W = TearOff.PorcJuros_pmp
				End If
				Return _PorcJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property Amort_pmp() As WhereParameter 
			Get
				If _Amort_pmp_W Is Nothing Then
					_Amort_pmp_W = TearOff.Amort_pmp
				End If
				Return _Amort_pmp_W
			End Get
		End Property

		Public ReadOnly Property BeginEnd_pmp() As WhereParameter 
			Get
				If _BeginEnd_pmp_W Is Nothing Then
					_BeginEnd_pmp_W = TearOff.BeginEnd_pmp
				End If
				Return _BeginEnd_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataParc_pmp() As WhereParameter 
			Get
				If _DataParc_pmp_W Is Nothing Then
					_DataParc_pmp_W = TearOff.DataParc_pmp
				End If
				Return _DataParc_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataJuros_pmp() As WhereParameter 
			Get
				If _DataJuros_pmp_W Is Nothing Then
					_DataJuros_pmp_W = TearOff.DataJuros_pmp
				End If
				Return _DataJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataReaj_pmp() As WhereParameter 
			Get
				If _DataReaj_pmp_W Is Nothing Then
					_DataReaj_pmp_W = TearOff.DataReaj_pmp
				End If
				Return _DataReaj_pmp_W
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_pmp() As WhereParameter 
			Get
				If _DtJurosComJuros_pmp_W Is Nothing Then
					_DtJurosComJuros_pmp_W = TearOff.DtJurosComJuros_pmp
				End If
				Return _DtJurosComJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_pmp() As WhereParameter 
			Get
				If _CodTv_pmp_W Is Nothing Then
					_CodTv_pmp_W = TearOff.CodTv_pmp
				End If
				Return _CodTv_pmp_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_pmp() As WhereParameter 
			Get
				If _TipoPar_pmp_W Is Nothing Then
					_TipoPar_pmp_W = TearOff.TipoPar_pmp
				End If
				Return _TipoPar_pmp_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pmp() As WhereParameter 
			Get
				If _IdxReaj_pmp_W Is Nothing Then
					_IdxReaj_pmp_W = TearOff.IdxReaj_pmp
				End If
				Return _IdxReaj_pmp_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_pmp() As WhereParameter 
			Get
				If _TipoValor_pmp_W Is Nothing Then
					_TipoValor_pmp_W = TearOff.TipoValor_pmp
				End If
				Return _TipoValor_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_pmp() As WhereParameter 
			Get
				If _DataSegJuros_pmp_W Is Nothing Then
					_DataSegJuros_pmp_W = TearOff.DataSegJuros_pmp
				End If
				Return _DataSegJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_pmp() As WhereParameter 
			Get
				If _PorcSegJuros_pmp_W Is Nothing Then
					_PorcSegJuros_pmp_W = TearOff.PorcSegJuros_pmp
				End If
				Return _PorcSegJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_pmp() As WhereParameter 
			Get
				If _CarenciaAtraso_pmp_W Is Nothing Then
					_CarenciaAtraso_pmp_W = TearOff.CarenciaAtraso_pmp
				End If
				Return _CarenciaAtraso_pmp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_pmp() As WhereParameter 
			Get
				If _CarenciaAtrasoCorrecao_pmp_W Is Nothing Then
					_CarenciaAtrasoCorrecao_pmp_W = TearOff.CarenciaAtrasoCorrecao_pmp
				End If
				Return _CarenciaAtrasoCorrecao_pmp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_pmp() As WhereParameter 
			Get
				If _CobrarJurosProRata_pmp_W Is Nothing Then
					_CobrarJurosProRata_pmp_W = TearOff.CobrarJurosProRata_pmp
				End If
				Return _CobrarJurosProRata_pmp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As WhereParameter 
			Get
				If _CobrarJurosProRataPrimeiroMes_pmp_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_pmp_W = TearOff.CobrarJurosProRataPrimeiroMes_pmp
				End If
				Return _CobrarJurosProRataPrimeiroMes_pmp_W
			End Get
		End Property

		Public ReadOnly Property Competencia_pmp() As WhereParameter 
			Get
				If _Competencia_pmp_W Is Nothing Then
					_Competencia_pmp_W = TearOff.Competencia_pmp
				End If
				Return _Competencia_pmp_W
			End Get
		End Property


		''' <summary>
		''' One cache field per column, filled on the first read of the matching property and
		''' cleared only by WhereClauseReset.
		''' </summary>
		Private _NumParam_pmp_W As WhereParameter = Nothing
		Private _NumProp_pmp_W As WhereParameter = Nothing
		Private _NumParc_pmp_W As WhereParameter = Nothing
		Private _Valor_pmp_W As WhereParameter = Nothing
		Private _PorcParc_pmp_W As WhereParameter = Nothing
		Private _PorcJuros_pmp_W As WhereParameter = Nothing
		Private _Amort_pmp_W As WhereParameter = Nothing
		Private _BeginEnd_pmp_W As WhereParameter = Nothing
		Private _DataParc_pmp_W As WhereParameter = Nothing
		Private _DataJuros_pmp_W As WhereParameter = Nothing
		Private _DataReaj_pmp_W As WhereParameter = Nothing
		Private _DtJurosComJuros_pmp_W As WhereParameter = Nothing
		Private _CodTv_pmp_W As WhereParameter = Nothing
		Private _TipoPar_pmp_W As WhereParameter = Nothing
		Private _IdxReaj_pmp_W As WhereParameter = Nothing
		Private _TipoValor_pmp_W As WhereParameter = Nothing
		Private _DataSegJuros_pmp_W As WhereParameter = Nothing
		Private _PorcSegJuros_pmp_W As WhereParameter = Nothing
		Private _CarenciaAtraso_pmp_W As WhereParameter = Nothing
		Private _CarenciaAtrasoCorrecao_pmp_W As WhereParameter = Nothing
		Private _CobrarJurosProRata_pmp_W As WhereParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_pmp_W As WhereParameter = Nothing
		Private _Competencia_pmp_W As WhereParameter = Nothing
		''' <summary>
		''' The cached parameters and the query's list must be cleared together. Otherwise a cached
		''' property would hand back a parameter the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumParam_pmp_W = Nothing
		_NumProp_pmp_W = Nothing
		_NumParc_pmp_W = Nothing
		_Valor_pmp_W = Nothing
		_PorcParc_pmp_W = Nothing
		_PorcJuros_pmp_W = Nothing
		_Amort_pmp_W = Nothing
		_BeginEnd_pmp_W = Nothing
		_DataParc_pmp_W = Nothing
		_DataJuros_pmp_W = Nothing
		_DataReaj_pmp_W = Nothing
		_DtJurosComJuros_pmp_W = Nothing
		_CodTv_pmp_W = Nothing
		_TipoPar_pmp_W = Nothing
		_IdxReaj_pmp_W = Nothing
		_TipoValor_pmp_W = Nothing
		_DataSegJuros_pmp_W = Nothing
		_PorcSegJuros_pmp_W = Nothing
		_CarenciaAtraso_pmp_W = Nothing
		_CarenciaAtrasoCorrecao_pmp_W = Nothing
		_CobrarJurosProRata_pmp_W = Nothing
		_CobrarJurosProRataPrimeiroMes_pmp_W = Nothing
		_Competencia_pmp_W = Nothing
		' Runs after all caches are cleared, leaving both the caches and the query's where list
		' empty.
		Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition; TearOffWhereParameter reaches it
		''' through this field.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' The Where property passes Me, so _entity is the owning entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' One TearOffWhereParameter per clause, created on first use.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Builds aggregate columns on this entity's query, one property per column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning AggregateClause to reach its entity's Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read registers a new AggregateParameter in the query. The AggregateClause
			''' properties cache the first one.
			''' </summary>
			Public ReadOnly Property NumParam_pmp() As AggregateParameter
				Get
					' Unlike the where path, no QuerySource is passed when the aggregate is
					' registered; AddAggregateParameter receives only the parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_pmp, Parameters.NumParam_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProp_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_pmp, Parameters.NumProp_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pmp, Parameters.NumParc_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_pmp, Parameters.Valor_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcParc_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcParc_pmp, Parameters.PorcParc_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcJuros_pmp, Parameters.PorcJuros_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Amort_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Amort_pmp, Parameters.Amort_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BeginEnd_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BeginEnd_pmp, Parameters.BeginEnd_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataParc_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataParc_pmp, Parameters.DataParc_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataJuros_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataJuros_pmp, Parameters.DataJuros_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReaj_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataReaj_pmp, Parameters.DataReaj_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtJurosComJuros_pmp, Parameters.DtJurosComJuros_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_pmp, Parameters.CodTv_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_pmp, Parameters.TipoPar_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_pmp, Parameters.IdxReaj_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoValor_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoValor_pmp, Parameters.TipoValor_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataSegJuros_pmp, Parameters.DataSegJuros_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcSegJuros_pmp, Parameters.PorcSegJuros_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtraso_pmp, Parameters.CarenciaAtraso_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtrasoCorrecao_pmp, Parameters.CarenciaAtrasoCorrecao_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRata_pmp, Parameters.CobrarJurosProRata_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_pmp, Parameters.CobrarJurosProRataPrimeiroMes_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_pmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Competencia_pmp, Parameters.Competencia_pmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumParam_pmp() As AggregateParameter 
			Get
				' Caches the first aggregate for the column, so Aggregate.NumParam_pmp refers to
				' one registered parameter until AggregateClauseReset clears it.
				If _NumParam_pmp_W Is Nothing Then
					_NumParam_pmp_W = TearOff.NumParam_pmp
				End If
				Return _NumParam_pmp_W
			End Get
		End Property

		Public ReadOnly Property NumProp_pmp() As AggregateParameter 
			Get
				If _NumProp_pmp_W Is Nothing Then
					_NumProp_pmp_W = TearOff.NumProp_pmp
				End If
				Return _NumProp_pmp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pmp() As AggregateParameter 
			Get
				If _NumParc_pmp_W Is Nothing Then
					_NumParc_pmp_W = TearOff.NumParc_pmp
				End If
				Return _NumParc_pmp_W
			End Get
		End Property

		Public ReadOnly Property Valor_pmp() As AggregateParameter 
			Get
				If _Valor_pmp_W Is Nothing Then
					_Valor_pmp_W = TearOff.Valor_pmp
				End If
				Return _Valor_pmp_W
			End Get
		End Property

		Public ReadOnly Property PorcParc_pmp() As AggregateParameter 
			Get
				If _PorcParc_pmp_W Is Nothing Then
					_PorcParc_pmp_W = TearOff.PorcParc_pmp
				End If
				Return _PorcParc_pmp_W
			End Get
		End Property

		Public ReadOnly Property PorcJuros_pmp() As AggregateParameter 
			Get
				If _PorcJuros_pmp_W Is Nothing Then
					_PorcJuros_pmp_W = TearOff.PorcJuros_pmp
				End If
				Return _PorcJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property Amort_pmp() As AggregateParameter 
			Get
				If _Amort_pmp_W Is Nothing Then
					_Amort_pmp_W = TearOff.Amort_pmp
				End If
				Return _Amort_pmp_W
			End Get
		End Property

		Public ReadOnly Property BeginEnd_pmp() As AggregateParameter 
			Get
				If _BeginEnd_pmp_W Is Nothing Then
					_BeginEnd_pmp_W = TearOff.BeginEnd_pmp
				End If
				Return _BeginEnd_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataParc_pmp() As AggregateParameter 
			Get
				If _DataParc_pmp_W Is Nothing Then
					_DataParc_pmp_W = TearOff.DataParc_pmp
				End If
				Return _DataParc_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataJuros_pmp() As AggregateParameter 
			Get
				If _DataJuros_pmp_W Is Nothing Then
					_DataJuros_pmp_W = TearOff.DataJuros_pmp
				End If
				Return _DataJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataReaj_pmp() As AggregateParameter 
			Get
				If _DataReaj_pmp_W Is Nothing Then
					_DataReaj_pmp_W = TearOff.DataReaj_pmp
				End If
				Return _DataReaj_pmp_W
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_pmp() As AggregateParameter 
			Get
				If _DtJurosComJuros_pmp_W Is Nothing Then
					_DtJurosComJuros_pmp_W = TearOff.DtJurosComJuros_pmp
				End If
				Return _DtJurosComJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_pmp() As AggregateParameter 
			Get
				If _CodTv_pmp_W Is Nothing Then
					_CodTv_pmp_W = TearOff.CodTv_pmp
				End If
				Return _CodTv_pmp_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_pmp() As AggregateParameter 
			Get
				If _TipoPar_pmp_W Is Nothing Then
					_TipoPar_pmp_W = TearOff.TipoPar_pmp
				End If
				Return _TipoPar_pmp_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pmp() As AggregateParameter 
			Get
				If _IdxReaj_pmp_W Is Nothing Then
					_IdxReaj_pmp_W = TearOff.IdxReaj_pmp
				End If
				Return _IdxReaj_pmp_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_pmp() As AggregateParameter 
			Get
				If _TipoValor_pmp_W Is Nothing Then
					_TipoValor_pmp_W = TearOff.TipoValor_pmp
				End If
				Return _TipoValor_pmp_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_pmp() As AggregateParameter 
			Get
				If _DataSegJuros_pmp_W Is Nothing Then
					_DataSegJuros_pmp_W = TearOff.DataSegJuros_pmp
				End If
				Return _DataSegJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_pmp() As AggregateParameter 
			Get
				If _PorcSegJuros_pmp_W Is Nothing Then
					_PorcSegJuros_pmp_W = TearOff.PorcSegJuros_pmp
				End If
				Return _PorcSegJuros_pmp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_pmp() As AggregateParameter 
			Get
				If _CarenciaAtraso_pmp_W Is Nothing Then
					_CarenciaAtraso_pmp_W = TearOff.CarenciaAtraso_pmp
				End If
				Return _CarenciaAtraso_pmp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_pmp() As AggregateParameter 
			Get
				If _CarenciaAtrasoCorrecao_pmp_W Is Nothing Then
					_CarenciaAtrasoCorrecao_pmp_W = TearOff.CarenciaAtrasoCorrecao_pmp
				End If
				Return _CarenciaAtrasoCorrecao_pmp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_pmp() As AggregateParameter 
			Get
				If _CobrarJurosProRata_pmp_W Is Nothing Then
					_CobrarJurosProRata_pmp_W = TearOff.CobrarJurosProRata_pmp
				End If
				Return _CobrarJurosProRata_pmp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As AggregateParameter 
			Get
				If _CobrarJurosProRataPrimeiroMes_pmp_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_pmp_W = TearOff.CobrarJurosProRataPrimeiroMes_pmp
				End If
				Return _CobrarJurosProRataPrimeiroMes_pmp_W
			End Get
		End Property

		Public ReadOnly Property Competencia_pmp() As AggregateParameter 
			Get
				If _Competencia_pmp_W Is Nothing Then
					_Competencia_pmp_W = TearOff.Competencia_pmp
				End If
				Return _Competencia_pmp_W
			End Get
		End Property


		''' <summary>
		''' Cache fields for the aggregate properties; same names as in WhereClause but typed
		''' AggregateParameter.
		''' </summary>
		Private _NumParam_pmp_W As AggregateParameter = Nothing
		Private _NumProp_pmp_W As AggregateParameter = Nothing
		Private _NumParc_pmp_W As AggregateParameter = Nothing
		Private _Valor_pmp_W As AggregateParameter = Nothing
		Private _PorcParc_pmp_W As AggregateParameter = Nothing
		Private _PorcJuros_pmp_W As AggregateParameter = Nothing
		Private _Amort_pmp_W As AggregateParameter = Nothing
		Private _BeginEnd_pmp_W As AggregateParameter = Nothing
		Private _DataParc_pmp_W As AggregateParameter = Nothing
		Private _DataJuros_pmp_W As AggregateParameter = Nothing
		Private _DataReaj_pmp_W As AggregateParameter = Nothing
		Private _DtJurosComJuros_pmp_W As AggregateParameter = Nothing
		Private _CodTv_pmp_W As AggregateParameter = Nothing
		Private _TipoPar_pmp_W As AggregateParameter = Nothing
		Private _IdxReaj_pmp_W As AggregateParameter = Nothing
		Private _TipoValor_pmp_W As AggregateParameter = Nothing
		Private _DataSegJuros_pmp_W As AggregateParameter = Nothing
		Private _PorcSegJuros_pmp_W As AggregateParameter = Nothing
		Private _CarenciaAtraso_pmp_W As AggregateParameter = Nothing
		Private _CarenciaAtrasoCorrecao_pmp_W As AggregateParameter = Nothing
		Private _CobrarJurosProRata_pmp_W As AggregateParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_pmp_W As AggregateParameter = Nothing
		Private _Competencia_pmp_W As AggregateParameter = Nothing
		''' <summary>
		''' As with the where clause, the caches and the query's aggregate list are cleared together
		''' so they stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumParam_pmp_W = Nothing
		_NumProp_pmp_W = Nothing
		_NumParc_pmp_W = Nothing
		_Valor_pmp_W = Nothing
		_PorcParc_pmp_W = Nothing
		_PorcJuros_pmp_W = Nothing
		_Amort_pmp_W = Nothing
		_BeginEnd_pmp_W = Nothing
		_DataParc_pmp_W = Nothing
		_DataJuros_pmp_W = Nothing
		_DataReaj_pmp_W = Nothing
		_DtJurosComJuros_pmp_W = Nothing
		_CodTv_pmp_W = Nothing
		_TipoPar_pmp_W = Nothing
		_IdxReaj_pmp_W = Nothing
		_TipoValor_pmp_W = Nothing
		_DataSegJuros_pmp_W = Nothing
		_PorcSegJuros_pmp_W = Nothing
		_CarenciaAtraso_pmp_W = Nothing
		_CarenciaAtrasoCorrecao_pmp_W = Nothing
		_CobrarJurosProRata_pmp_W = Nothing
		_CobrarJurosProRataPrimeiroMes_pmp_W = Nothing
		_Competencia_pmp_W = Nothing
		' Runs after the caches are cleared, leaving the query's aggregate list empty too.
		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set by the constructor, which the Aggregate property calls with the entity.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Created once per AggregateClause.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	End Class
	#End Region	

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter and exposes this table's columns as join conditions on it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			''' <summary>
			''' Receives the JoinParameter directly, not the JoinClause, so its lookups read the
			''' JoinParameter's own JoinConditions and are shared by every JoinClause made over it.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The existing condition is looked up by column name in JoinConditions, so repeated
			''' reads reuse one condition even through new JoinClause wrappers. The last argument
			''' names this table as the condition's source.
			''' </summary>
			Public ReadOnly Property NumParam_pmp() As JoinCondition
				Get
					' Starts as Nothing and is set by one of the two branches below before it is
					' returned.
					Dim where As JoinCondition = Nothing
					' The dictionary key is the bare column name, so a second read for the same
					' column returns the stored condition instead of adding another.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParam_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParam_pmp)
					Else
						' Built with the column name, a fresh Parameter, an empty string,
						' Operand.Equal, False, Nothing and this table's name; only the column and
						' parameter change between columns.
						where = New JoinCondition(ColumnNames.NumParam_pmp, Parameters.NumParam_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						' Added to the JoinParameter so the next lookup by this column name finds
						' it.
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProp_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProp_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumProp_pmp)
					Else
						where = New JoinCondition(ColumnNames.NumProp_pmp, Parameters.NumProp_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParc_pmp)
					Else
						where = New JoinCondition(ColumnNames.NumParc_pmp, Parameters.NumParc_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_pmp)
					Else
						where = New JoinCondition(ColumnNames.Valor_pmp, Parameters.Valor_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcParc_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcParc_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcParc_pmp)
					Else
						where = New JoinCondition(ColumnNames.PorcParc_pmp, Parameters.PorcParc_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcJuros_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcJuros_pmp)
					Else
						where = New JoinCondition(ColumnNames.PorcJuros_pmp, Parameters.PorcJuros_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property Amort_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Amort_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.Amort_pmp)
					Else
						where = New JoinCondition(ColumnNames.Amort_pmp, Parameters.Amort_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property BeginEnd_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.BeginEnd_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.BeginEnd_pmp)
					Else
						where = New JoinCondition(ColumnNames.BeginEnd_pmp, Parameters.BeginEnd_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property DataParc_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataParc_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataParc_pmp)
					Else
						where = New JoinCondition(ColumnNames.DataParc_pmp, Parameters.DataParc_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property DataJuros_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataJuros_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataJuros_pmp)
					Else
						where = New JoinCondition(ColumnNames.DataJuros_pmp, Parameters.DataJuros_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReaj_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataReaj_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataReaj_pmp)
					Else
						where = New JoinCondition(ColumnNames.DataReaj_pmp, Parameters.DataReaj_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtJurosComJuros_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.DtJurosComJuros_pmp)
					Else
						where = New JoinCondition(ColumnNames.DtJurosComJuros_pmp, Parameters.DtJurosComJuros_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTv_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.CodTv_pmp)
					Else
						where = New JoinCondition(ColumnNames.CodTv_pmp, Parameters.CodTv_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoPar_pmp)
					Else
						where = New JoinCondition(ColumnNames.TipoPar_pmp, Parameters.TipoPar_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdxReaj_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.IdxReaj_pmp)
					Else
						where = New JoinCondition(ColumnNames.IdxReaj_pmp, Parameters.IdxReaj_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoValor_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoValor_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoValor_pmp)
					Else
						where = New JoinCondition(ColumnNames.TipoValor_pmp, Parameters.TipoValor_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataSegJuros_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataSegJuros_pmp)
					Else
						where = New JoinCondition(ColumnNames.DataSegJuros_pmp, Parameters.DataSegJuros_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcSegJuros_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcSegJuros_pmp)
					Else
						where = New JoinCondition(ColumnNames.PorcSegJuros_pmp, Parameters.PorcSegJuros_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtraso_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.CarenciaAtraso_pmp)
					Else
						where = New JoinCondition(ColumnNames.CarenciaAtraso_pmp, Parameters.CarenciaAtraso_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtrasoCorrecao_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.CarenciaAtrasoCorrecao_pmp)
					Else
						where = New JoinCondition(ColumnNames.CarenciaAtrasoCorrecao_pmp, Parameters.CarenciaAtrasoCorrecao_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRata_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.CobrarJurosProRata_pmp)
					Else
						where = New JoinCondition(ColumnNames.CobrarJurosProRata_pmp, Parameters.CobrarJurosProRata_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRataPrimeiroMes_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.CobrarJurosProRataPrimeiroMes_pmp)
					Else
						where = New JoinCondition(ColumnNames.CobrarJurosProRataPrimeiroMes_pmp, Parameters.CobrarJurosProRataPrimeiroMes_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_pmp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Competencia_pmp) Then
						where = Me._clause.JoinConditions(ColumnNames.Competencia_pmp)
					Else
						where = New JoinCondition(ColumnNames.Competencia_pmp, Parameters.Competencia_pmp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaModeloParc")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose conditions all properties of this tear-off read and add to.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

		Public ReadOnly Property NumParam_pmp() As JoinCondition 
			Get
				' Caches the condition on this JoinClause; the TearOff lookup by column name
				' returns the same stored condition, so both paths give one condition per column.
				If _NumParam_pmp_J Is Nothing Then
					_NumParam_pmp_J = TearOff.NumParam_pmp
				End If
				Return _NumParam_pmp_J
			End Get
		End Property

		Public ReadOnly Property NumProp_pmp() As JoinCondition 
			Get
				If _NumProp_pmp_J Is Nothing Then
					_NumProp_pmp_J = TearOff.NumProp_pmp
				End If
				Return _NumProp_pmp_J
			End Get
		End Property

		Public ReadOnly Property NumParc_pmp() As JoinCondition 
			Get
				If _NumParc_pmp_J Is Nothing Then
					_NumParc_pmp_J = TearOff.NumParc_pmp
				End If
				Return _NumParc_pmp_J
			End Get
		End Property

		Public ReadOnly Property Valor_pmp() As JoinCondition 
			Get
				If _Valor_pmp_J Is Nothing Then
					_Valor_pmp_J = TearOff.Valor_pmp
				End If
				Return _Valor_pmp_J
			End Get
		End Property

		Public ReadOnly Property PorcParc_pmp() As JoinCondition 
			Get
				If _PorcParc_pmp_J Is Nothing Then
					_PorcParc_pmp_J = TearOff.PorcParc_pmp
				End If
				Return _PorcParc_pmp_J
			End Get
		End Property

		Public ReadOnly Property PorcJuros_pmp() As JoinCondition 
			Get
				If _PorcJuros_pmp_J Is Nothing Then
					_PorcJuros_pmp_J = TearOff.PorcJuros_pmp
				End If
				Return _PorcJuros_pmp_J
			End Get
		End Property

		Public ReadOnly Property Amort_pmp() As JoinCondition 
			Get
				If _Amort_pmp_J Is Nothing Then
					_Amort_pmp_J = TearOff.Amort_pmp
				End If
				Return _Amort_pmp_J
			End Get
		End Property

		Public ReadOnly Property BeginEnd_pmp() As JoinCondition 
			Get
				If _BeginEnd_pmp_J Is Nothing Then
					_BeginEnd_pmp_J = TearOff.BeginEnd_pmp
				End If
				Return _BeginEnd_pmp_J
			End Get
		End Property

		Public ReadOnly Property DataParc_pmp() As JoinCondition 
			Get
				If _DataParc_pmp_J Is Nothing Then
					_DataParc_pmp_J = TearOff.DataParc_pmp
				End If
				Return _DataParc_pmp_J
			End Get
		End Property

		Public ReadOnly Property DataJuros_pmp() As JoinCondition 
			Get
				If _DataJuros_pmp_J Is Nothing Then
					_DataJuros_pmp_J = TearOff.DataJuros_pmp
				End If
				Return _DataJuros_pmp_J
			End Get
		End Property

		Public ReadOnly Property DataReaj_pmp() As JoinCondition 
			Get
				If _DataReaj_pmp_J Is Nothing Then
					_DataReaj_pmp_J = TearOff.DataReaj_pmp
				End If
				Return _DataReaj_pmp_J
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_pmp() As JoinCondition 
			Get
				If _DtJurosComJuros_pmp_J Is Nothing Then
					_DtJurosComJuros_pmp_J = TearOff.DtJurosComJuros_pmp
				End If
				Return _DtJurosComJuros_pmp_J
			End Get
		End Property

		Public ReadOnly Property CodTv_pmp() As JoinCondition 
			Get
				If _CodTv_pmp_J Is Nothing Then
					_CodTv_pmp_J = TearOff.CodTv_pmp
				End If
				Return _CodTv_pmp_J
			End Get
		End Property

		Public ReadOnly Property TipoPar_pmp() As JoinCondition 
			Get
				If _TipoPar_pmp_J Is Nothing Then
					_TipoPar_pmp_J = TearOff.TipoPar_pmp
				End If
				Return _TipoPar_pmp_J
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pmp() As JoinCondition 
			Get
				If _IdxReaj_pmp_J Is Nothing Then
					_IdxReaj_pmp_J = TearOff.IdxReaj_pmp
				End If
				Return _IdxReaj_pmp_J
			End Get
		End Property

		Public ReadOnly Property TipoValor_pmp() As JoinCondition 
			Get
				If _TipoValor_pmp_J Is Nothing Then
					_TipoValor_pmp_J = TearOff.TipoValor_pmp
				End If
				Return _TipoValor_pmp_J
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_pmp() As JoinCondition 
			Get
				If _DataSegJuros_pmp_J Is Nothing Then
					_DataSegJuros_pmp_J = TearOff.DataSegJuros_pmp
				End If
				Return _DataSegJuros_pmp_J
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_pmp() As JoinCondition 
			Get
				If _PorcSegJuros_pmp_J Is Nothing Then
					_PorcSegJuros_pmp_J = TearOff.PorcSegJuros_pmp
				End If
				Return _PorcSegJuros_pmp_J
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_pmp() As JoinCondition 
			Get
				If _CarenciaAtraso_pmp_J Is Nothing Then
					_CarenciaAtraso_pmp_J = TearOff.CarenciaAtraso_pmp
				End If
				Return _CarenciaAtraso_pmp_J
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_pmp() As JoinCondition 
			Get
				If _CarenciaAtrasoCorrecao_pmp_J Is Nothing Then
					_CarenciaAtrasoCorrecao_pmp_J = TearOff.CarenciaAtrasoCorrecao_pmp
				End If
				Return _CarenciaAtrasoCorrecao_pmp_J
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_pmp() As JoinCondition 
			Get
				If _CobrarJurosProRata_pmp_J Is Nothing Then
					_CobrarJurosProRata_pmp_J = TearOff.CobrarJurosProRata_pmp
				End If
				Return _CobrarJurosProRata_pmp_J
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pmp() As JoinCondition 
			Get
				If _CobrarJurosProRataPrimeiroMes_pmp_J Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_pmp_J = TearOff.CobrarJurosProRataPrimeiroMes_pmp
				End If
				Return _CobrarJurosProRataPrimeiroMes_pmp_J
			End Get
		End Property

		Public ReadOnly Property Competencia_pmp() As JoinCondition 
			Get
				If _Competencia_pmp_J Is Nothing Then
					_Competencia_pmp_J = TearOff.Competencia_pmp
				End If
				Return _Competencia_pmp_J
			End Get
		End Property


		''' <summary>
		''' Cache fields for join conditions; ClearJoinConditions resets all of them together with
		''' the JoinParameter's dictionary.
		''' </summary>
		Private _NumParam_pmp_J As JoinCondition = Nothing
		Private _NumProp_pmp_J As JoinCondition = Nothing
		Private _NumParc_pmp_J As JoinCondition = Nothing
		Private _Valor_pmp_J As JoinCondition = Nothing
		Private _PorcParc_pmp_J As JoinCondition = Nothing
		Private _PorcJuros_pmp_J As JoinCondition = Nothing
		Private _Amort_pmp_J As JoinCondition = Nothing
		Private _BeginEnd_pmp_J As JoinCondition = Nothing
		Private _DataParc_pmp_J As JoinCondition = Nothing
		Private _DataJuros_pmp_J As JoinCondition = Nothing
		Private _DataReaj_pmp_J As JoinCondition = Nothing
		Private _DtJurosComJuros_pmp_J As JoinCondition = Nothing
		Private _CodTv_pmp_J As JoinCondition = Nothing
		Private _TipoPar_pmp_J As JoinCondition = Nothing
		Private _IdxReaj_pmp_J As JoinCondition = Nothing
		Private _TipoValor_pmp_J As JoinCondition = Nothing
		Private _DataSegJuros_pmp_J As JoinCondition = Nothing
		Private _PorcSegJuros_pmp_J As JoinCondition = Nothing
		Private _CarenciaAtraso_pmp_J As JoinCondition = Nothing
		Private _CarenciaAtrasoCorrecao_pmp_J As JoinCondition = Nothing
		Private _CobrarJurosProRata_pmp_J As JoinCondition = Nothing
		Private _CobrarJurosProRataPrimeiroMes_pmp_J As JoinCondition = Nothing
		Private _Competencia_pmp_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped JoinParameter; AddJoinCondition also reads another clause's one to get its
		''' JoinedAlias.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter, not Me.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds or clears result columns taken from the joined table, not from this one.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Delegates to the wrapped JoinParameter with the name unchanged.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears the joined-table result columns on the same JoinParameter.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' The dictionary is cleared first and then every cached condition, so no _J field
			' keeps a condition the JoinParameter no longer holds.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumParam_pmp_J = Nothing
			Me._NumProp_pmp_J = Nothing
			Me._NumParc_pmp_J = Nothing
			Me._Valor_pmp_J = Nothing
			Me._PorcParc_pmp_J = Nothing
			Me._PorcJuros_pmp_J = Nothing
			Me._Amort_pmp_J = Nothing
			Me._BeginEnd_pmp_J = Nothing
			Me._DataParc_pmp_J = Nothing
			Me._DataJuros_pmp_J = Nothing
			Me._DataReaj_pmp_J = Nothing
			Me._DtJurosComJuros_pmp_J = Nothing
			Me._CodTv_pmp_J = Nothing
			Me._TipoPar_pmp_J = Nothing
			Me._IdxReaj_pmp_J = Nothing
			Me._TipoValor_pmp_J = Nothing
			Me._DataSegJuros_pmp_J = Nothing
			Me._PorcSegJuros_pmp_J = Nothing
			Me._CarenciaAtraso_pmp_J = Nothing
			Me._CarenciaAtrasoCorrecao_pmp_J = Nothing
			Me._CobrarJurosProRata_pmp_J = Nothing
			Me._CobrarJurosProRataPrimeiroMes_pmp_J = Nothing
			Me._Competencia_pmp_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a condition keyed by a source column name. The name is taken from the
		''' parameter with @ removed, and qualified with the other clause's alias when
		''' FromJoinClause is given; the optional Operand only applies when a new condition is
		''' created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim FromColumn As JoinCondition = Nothing
			Dim SourceColumnName As String

			' With FromJoinClause Nothing and ColumnParameter @NumProp_pmp the key is NumProp_pmp;
			' with a clause whose JoinedAlias is B, the same parameter gives [B].[NumProp_pmp].
			If FromJoinClause Is Nothing Then
				SourceColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				SourceColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' An existing condition under that exact key is returned as is, so a different Operand
			' on a later call does not change it.
			If Me._joinparameter.JoinConditions.ContainsKey(SourceColumnName) Then
				FromColumn = Me._joinparameter.JoinConditions(SourceColumnName)
			Else
				' Unlike the TearOff properties, the last argument is Nothing rather than this
				' table's name.
				FromColumn = New JoinCondition(SourceColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(FromColumn)
			End If
			
			Return FromColumn
		End Function

	End Class
	#End Region	

   	#Region "Joins"
	''' <summary>
	''' The list of joins on this entity's query, looked up by alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Adds nothing to the construction of ListJoinsParameter; the Joins property creates the
		''' proxy and registers it with the query.
		''' </summary>
		Public Sub New()
			
		End Sub

		''' <summary>
		''' An unknown alias yields Nothing. Each lookup wraps the stored join in a new JoinClause,
		''' so the _J caches do not persist between lookups; reuse comes from the JoinConditions
		''' lookup in TearOff.
		''' </summary>
		Public Default ReadOnly Property Join(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias returns Nothing instead of
				' reaching MyBase.Item.
				If Me.Contains(JoinedAlias) Then
					' The wrapper holds the stored JoinParameter itself, so conditions added
					' through it go into that join.
					Dim proxy As JoinClause = new JoinClause(MyBase.Item(JoinedAlias))
					Return proxy 
				Else
					return Nothing
				End If
			End Get
		
		End Property
		
	
	End Class

#End Region	


End Class
