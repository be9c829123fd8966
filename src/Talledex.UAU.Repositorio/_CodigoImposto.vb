''' <summary>
''' Maps the CodigoImposto table to an entity whose current row is read and written through typed
''' properties, string views and per-column ADODB parameters. Where, Aggregate and Joins each build
''' their helper object on first read and register filters, aggregates or joins on the entity's
''' Query; filters and aggregates stay there until WhereClauseReset or AggregateClauseReset runs.
''' Insert, update and delete commands come from CreateParameters, whose fixed order ends with the
''' identity key Num_Cimp, so the insert reads the generated value back through its last
''' placeholder. The info-object methods check required fields, copy values between an info object
''' and the current row, then call the base Insert, Alter or Delete.
''' </summary>
Public MustInherit Class _CodigoImposto
    Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields instance lives as long as the entity. Each typed property, and the non-null
	''' branch of each string getter, passes its matching slot from here to GetField together with
	''' the column name. A new column needs a slot here as well as in the other name lists.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Built on the first read of Where and kept for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Follows the same lazy pattern as _whereClause. It stays Nothing until Aggregate is first
	''' read and is then reused for the life of the entity, so aggregates registered through it pile
	''' up on the query until AggregateClauseReset runs.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource names the table in every statement built here. The join conditions repeat the
    ''' same name as a literal, so a rename must change both.
    ''' </summary>
    Sub New() 
        ' Set in the constructor, before any load or command can run. LoadAll, LoadByPrimaryKey,
        ' the insert, update and delete builders and the where tear-offs all read QuerySource when
        ' they build their text or register conditions.
        Me.QuerySource = "CodigoImposto"
    End Sub 

    ''' <summary>
    ''' Passes straight to the base AddNew with no extra step. The AddNew overload that takes an
    ''' info object calls MyBase.AddNew directly, so it does not go through this override.
    ''' </summary>
    Public Overrides Sub AddNew() 
        MyBase.AddNew()
    End Sub 

	''' <summary>
	''' Loads every row of the table with no filter.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Perform the Query
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)		
	End Function

	''' <summary>
	''' Loads the row whose Num_Cimp matches, which is at most one row because Num_Cimp is the only
	''' key column. The result is whatever the base LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_Cimp As Integer) As Boolean

		' Carries the key value under its parameter, so the value travels as a parameter and not
		' as text in the statement.
		Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		' Starts empty and stays empty until GetWherePrimaryKey fills it further down, after
		' SQLPrefix has already been built from it.
		Dim whereParameters As String = ""

		' The dictionary key is a newly built ADODB parameter named "@Num_Cimp", and its value is
		' the caller's integer. The same dictionary goes both to CriaDeclaracaoParametros and to
		' LoadFromSql, so the declaration text and the bound value describe one parameter.
		parametros.Add(_CodigoImposto.Parameters.Num_Cimp, Num_Cimp)
		' The prefix holds the declaration text the helper derives from the dictionary. The SELECT
		' is appended after it, so the declarations and the query run in one batch.
		Dim SQLPrefix As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' whereParameters is still empty when this line runs, so the text ends in "WHERE ". The
		' key condition is added only where the two strings are joined in the LoadFromSql call
		' below.
		SQLPrefix = SQLPrefix & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereParameters
		' The condition text comes from the base class for the fields that GetPrimaryKeyFields
		' returns, which is Num_Cimp alone.
		whereParameters = Me.GetWherePrimaryKey()
		' Perform the Query
        Return MyBase.LoadFromSql(SQLPrefix + whereParameters, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function	

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, then holds the one
	''' CodigoImpostoColumnNames instance this entity hands to COM callers.
	''' </summary>
	Private _ColumnNamesCOM As CodigoImpostoColumnNames
	''' <summary>
	''' Provides access to the field names for users of the COM API
	''' </summary>
	Public Function ColumnNamesCOM() As CodigoImpostoColumnNames
		' A single shared instance is enough because CodigoImpostoColumnNames holds no fields and
		' its properties only return fixed strings.
		If _ColumnNamesCOM Is Nothing Then
			_ColumnNamesCOM = New CodigoImpostoColumnNames()
		End If
		' Repeated calls return the same object, so COM callers comparing references get a match.
		Return _ColumnNamesCOM
	End Function

	#Region "Properties"

	''' <summary>
	''' Typed access to each column. The column's slot in MyFields and its column name are passed
	''' together to the base getter or setter.
	''' </summary>
	Public Overridable Property NumImp_Cimp() As Integer
		Get
			' GetInteger decides what comes back for a null column. The typed value alone cannot
			' tell a null from a stored number, so callers that care read s_NumImp_Cimp or
			' IsColumnNull first.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumImp_Cimp, ColumnNames.NumImp_Cimp))
		End Get
		Set(ByVal Value As Integer)
			' AddNew writes this column from the info object with no null test, so each AddNew
			' call sets it even when the info holds its default of 0.
			MyBase.SetInteger(MyBase.GetField(fields.NumImp_Cimp, ColumnNames.NumImp_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull treats an info whose CodImposto_Cimp is Nothing as missing this field.
	''' Any row filled through the info-based AddNew, Insert or Alter therefore has a non-Nothing
	''' value here.
	''' </summary>
	Public Overridable Property CodImposto_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodImposto_Cimp, ColumnNames.CodImposto_Cimp))
		End Get
		Set(ByVal Value As String)
			' A longer string can be set here on the row. The 10-character limit applies only
			' where the value travels through the VarChar parameter built in Parameters.
			MyBase.SetString(MyBase.GetField(fields.CodImposto_Cimp, ColumnNames.CodImposto_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Descr_Cimp is one of the four fields ValidaDadosNotNull requires. Its parameter is a VarChar
	''' of 255 characters.
	''' </summary>
	Public Overridable Property Descr_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_Cimp, ColumnNames.Descr_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_Cimp, ColumnNames.Descr_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' The property accepts any DateTime. Only the info-based paths reject a DataCad_Cimp equal to
	''' the midnight value that ValidaDadosNotNull compares against.
	''' </summary>
	Public Overridable Property DataCad_Cimp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Cimp, ColumnNames.DataCad_Cimp))
		End Get
		Set(ByVal Value As DateTime)
			' AddNew copies this date from the info without a null check, after validation has
			' already refused the midnight value, so a row built through AddNew gets the caller's
			' date.
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Cimp, ColumnNames.DataCad_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' UsrCad_Cimp is required by ValidaDadosNotNull, and its parameter holds at most 8 characters.
	''' </summary>
	Public Overridable Property UsrCad_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Cimp, ColumnNames.UsrCad_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Cimp, ColumnNames.UsrCad_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' AtInat_Cimp is a Byte, so it holds 0 to 255 and maps to a TinyInt parameter.
	''' DebitoScpInc_Cimp, RegTributario_Cimp and TipoPgto_Cimp follow the same rule.
	''' </summary>
	Public Overridable Property AtInat_Cimp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_Cimp, ColumnNames.AtInat_Cimp))
		End Get
		Set(ByVal Value As Byte)
			' AddNew copies AtInat_Cimp from the info with no null test, and GetInfoData copies it
			' back the same way. A null in the row therefore reaches the info as whatever GetByte
			' returns.
			MyBase.SetByte(MyBase.GetField(fields.AtInat_Cimp, ColumnNames.AtInat_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable on both copy paths. AddNew writes a null when the info marks this column null, and
	''' GetInfoData leaves the info's property untouched when the row holds a null. The parameter
	''' takes at most 3 characters.
	''' </summary>
	Public Overridable Property Variacao_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Variacao_Cimp, ColumnNames.Variacao_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Variacao_Cimp, ColumnNames.Variacao_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Handled on the copy paths in the same nullable way as Variacao_Cimp. The parameter holds at
	''' most 2 characters.
	''' </summary>
	Public Overridable Property Periodicidade_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Periodicidade_Cimp, ColumnNames.Periodicidade_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Periodicidade_Cimp, ColumnNames.Periodicidade_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' A Byte column that the copy paths treat as nullable, unlike AtInat_Cimp, RegTributario_Cimp
	''' and TipoPgto_Cimp, which are copied as plain values.
	''' </summary>
	Public Overridable Property DebitoScpInc_Cimp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DebitoScpInc_Cimp, ColumnNames.DebitoScpInc_Cimp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.DebitoScpInc_Cimp, ColumnNames.DebitoScpInc_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Num_Cimp is the key and the identity column. The insert leaves it out of its column list, so
	''' a value set here is not sent as an inserted value.
	''' </summary>
	Public Overridable Property Num_Cimp() As Integer
		Get
			' GetPrimaryKeyFields, GetIdentityField, LoadByPrimaryKey and GetDeleteCommand all
			' work from this one column.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Cimp, ColumnNames.Num_Cimp))
		End Get
		Set(ByVal Value As Integer)
			' AddNew never assigns this property. It stays on a loaded row when AddNew overwrites
			' that row, and is left to the database on a new row.
			MyBase.SetInteger(MyBase.GetField(fields.Num_Cimp, ColumnNames.Num_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' An Integer column that the copy paths treat as nullable, so a null in the info becomes a
	''' null here rather than 0.
	''' </summary>
	Public Overridable Property CodFornProc_Cimp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodFornProc_Cimp, ColumnNames.CodFornProc_Cimp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodFornProc_Cimp, ColumnNames.CodFornProc_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable on the copy paths. Its parameter holds at most 150 characters.
	''' </summary>
	Public Overridable Property NominalProc_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NominalProc_Cimp, ColumnNames.NominalProc_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NominalProc_Cimp, ColumnNames.NominalProc_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable on the copy paths. Its parameter holds at most 5 characters, the same size as
	''' CodigoCMF_Cimp.
	''' </summary>
	Public Overridable Property CodTv_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTv_Cimp, ColumnNames.CodTv_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTv_Cimp, ColumnNames.CodTv_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable on the copy paths. Its parameter is a VarChar of 5.
	''' </summary>
	Public Overridable Property CodigoCMF_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoCMF_Cimp, ColumnNames.CodigoCMF_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoCMF_Cimp, ColumnNames.CodigoCMF_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' One of the four HistLanc columns. All four are nullable on the copy paths and share the same
	''' parameter size.
	''' </summary>
	Public Overridable Property HistLanc_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLanc_Cimp, ColumnNames.HistLanc_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HistLanc_Cimp, ColumnNames.HistLanc_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Copied between info and row with the same null handling as HistLanc_Cimp.
	''' </summary>
	Public Overridable Property HistLancPago_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLancPago_Cimp, ColumnNames.HistLancPago_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HistLancPago_Cimp, ColumnNames.HistLancPago_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Copied as a plain value by both AddNew and GetInfoData, with no null test in either
	''' direction.
	''' </summary>
	Public Overridable Property RegTributario_Cimp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.RegTributario_Cimp, ColumnNames.RegTributario_Cimp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.RegTributario_Cimp, ColumnNames.RegTributario_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean columns map to Bit parameters.
	''' </summary>
	Public Overridable Property FornProcPrincipal_Cimp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.FornProcPrincipal_Cimp, ColumnNames.FornProcPrincipal_Cimp))
		End Get
		Set(ByVal Value As Boolean)
			' AddNew writes the info's Boolean here with no null check, so an info left at its
			' default writes False.
			MyBase.SetBoolean(MyBase.GetField(fields.FornProcPrincipal_Cimp, ColumnNames.FornProcPrincipal_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Like RegTributario_Cimp, a Byte column copied as a plain value in both directions.
	''' </summary>
	Public Overridable Property TipoPgto_Cimp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoPgto_Cimp, ColumnNames.TipoPgto_Cimp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoPgto_Cimp, ColumnNames.TipoPgto_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' The lower-case "cimp" suffix is part of the name as it appears in ColumnNames, Parameters,
	''' MyFields and CodigoImpostoColumnNames, so any code that looks the column up by name must use
	''' the same spelling.
	''' </summary>
	Public Overridable Property CapImpostoReceita_cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapImpostoReceita_cimp, ColumnNames.CapImpostoReceita_cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapImpostoReceita_cimp, ColumnNames.CapImpostoReceita_cimp), Value)
		End Set
	End Property

	''' <summary>
	''' The last of the HistLanc columns that are nullable on the copy paths.
	''' </summary>
	Public Overridable Property HistLancTxAdm_Cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLancTxAdm_Cimp, ColumnNames.HistLancTxAdm_Cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HistLancTxAdm_Cimp, ColumnNames.HistLancTxAdm_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' An Integer column that the copy paths treat as nullable.
	''' </summary>
	Public Overridable Property NumCidade_Cimp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCidade_Cimp, ColumnNames.NumCidade_Cimp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCidade_Cimp, ColumnNames.NumCidade_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' A Boolean column copied as a plain value in both AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property EnviarDCTF_Cimp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EnviarDCTF_Cimp, ColumnNames.EnviarDCTF_Cimp))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.EnviarDCTF_Cimp, ColumnNames.EnviarDCTF_Cimp), Value)
		End Set
	End Property

	''' <summary>
	''' Uses the lower-case "cimp" suffix, like CapImpostoReceita_cimp. Its parameter also holds at
	''' most 30 characters.
	''' </summary>
	Public Overridable Property CAPReceitaVenda_cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAPReceitaVenda_cimp, ColumnNames.CAPReceitaVenda_cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CAPReceitaVenda_cimp, ColumnNames.CAPReceitaVenda_cimp), Value)
		End Set
	End Property

	''' <summary>
	''' The last column in CreateParameters before Num_Cimp, so its placeholder is the final one in
	''' the insert VALUES list.
	''' </summary>
	Public Overridable Property HistLancReceitaVenda_cimp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLancReceitaVenda_cimp, ColumnNames.HistLancReceitaVenda_cimp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HistLancReceitaVenda_cimp, ColumnNames.HistLancReceitaVenda_cimp), Value)
		End Set
	End Property

	#End Region

	#Region "String Properties"

	''' <summary>
	''' String views of the typed columns. A null column reads as String.Empty, and assigning
	''' String.Empty writes a null. In Visual Basic, Nothing compares equal to String.Empty, so
	''' assigning Nothing also writes a null.
	''' </summary>
	Public Overridable Property s_NumImp_Cimp() As String
		Get
			' The null test comes first because the typed getter is reached only for a non-null
			' column. A null therefore never goes through GetIntegerAsString.
			If MyBase.IsColumnNull(ColumnNames.NumImp_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumImp_Cimp, ColumnNames.NumImp_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumImp_Cimp)
			Else
				' Assigning "42" goes through SetIntegerAsString and then the typed setter, so the
				' row stores the integer 42. What a non-numeric string does is decided by
				' SetIntegerAsString.
				Me.NumImp_Cimp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, an empty string cannot be stored through these properties, and reads
	''' return "" for both null and empty. The typed property or IsColumnNull tells the two apart.
	''' </summary>
	Public Overridable Property s_CodImposto_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodImposto_Cimp) Then
				Return String.Empty
			Else
				' For a non-null value, GetStringAsString supplies the text, so a stored "" and a
				' null both come back as "" from this property.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodImposto_Cimp, ColumnNames.CodImposto_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodImposto_Cimp)
			Else
				' The converted text goes through the typed setter, so it ends up in the same
				' field slot the typed property reads.
				Me.CodImposto_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_Cimp) Then
				Return String.Empty
			Else
				' Follows the same null-then-value pattern as s_CodImposto_Cimp.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_Cimp, ColumnNames.Descr_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descr_Cimp)
			Else
				Me.Descr_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_Cimp) Then
				Return String.Empty
			Else
				' The date's text form comes from GetDateTimeAsString, and parsing on assignment
				' from SetDateTimeAsString. A value read here and written back keeps its meaning
				' only if the two helpers use one format.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Cimp, ColumnNames.DataCad_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_Cimp)
			Else
				' The parsed DateTime goes through the typed setter, so any DateTime the helper
				' returns is accepted here. Validation of the midnight value happens only on the
				' info-based paths.
				Me.DataCad_Cimp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_Cimp) Then
				Return String.Empty
			Else
				' Same pattern as the other string columns: a null reads as "", and so does a
				' stored empty string.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Cimp, ColumnNames.UsrCad_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_Cimp)
			Else
				Me.UsrCad_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_Cimp) Then
				Return String.Empty
			Else
				' A stored Byte such as 7 comes back as its text through GetByteAsString.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_Cimp, ColumnNames.AtInat_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_Cimp)
			Else
				' Assigning "7" stores the Byte 7. SetByteAsString decides what happens to text
				' that does not fit a Byte.
				Me.AtInat_Cimp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Variacao_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Variacao_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Variacao_Cimp, ColumnNames.Variacao_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Variacao_Cimp)
			Else
				' Assigning "" writes a null, so this property cannot store an empty
				' Variacao_Cimp.
				Me.Variacao_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Periodicidade_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Periodicidade_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Periodicidade_Cimp, ColumnNames.Periodicidade_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Periodicidade_Cimp)
			Else
				' Same empty-means-null rule as the other string views.
				Me.Periodicidade_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DebitoScpInc_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DebitoScpInc_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DebitoScpInc_Cimp, ColumnNames.DebitoScpInc_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DebitoScpInc_Cimp)
			Else
				' Byte text goes through SetByteAsString before the typed setter.
				Me.DebitoScpInc_Cimp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Cimp) Then
				Return String.Empty
			Else
				' For a row whose key has not been set, this returns "" because the column is
				' still null.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Cimp, ColumnNames.Num_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				' Assigning "" here writes a null into the key column of the current row.
				MyBase.SetColumnNull(ColumnNames.Num_Cimp)
			Else
				' The setter can put a text key on the row, which AddNew itself never does.
				Me.Num_Cimp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodFornProc_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodFornProc_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodFornProc_Cimp, ColumnNames.CodFornProc_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodFornProc_Cimp)
			Else
				' Assigning "15" stores the integer 15 through SetIntegerAsString and the typed
				' setter.
				Me.CodFornProc_Cimp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NominalProc_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NominalProc_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NominalProc_Cimp, ColumnNames.NominalProc_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NominalProc_Cimp)
			Else
				' The converted text is stored through the typed property, so the same
				' 150-character parameter limit applies when it is later written.
				Me.NominalProc_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTv_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodTv_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_Cimp, ColumnNames.CodTv_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodTv_Cimp)
			Else
				' Same empty-means-null rule as the other string views.
				Me.CodTv_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoCMF_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodigoCMF_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoCMF_Cimp, ColumnNames.CodigoCMF_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodigoCMF_Cimp)
			Else
				' Same pattern as s_CodTv_Cimp, since both columns take 5-character VarChar
				' parameters.
				Me.CodigoCMF_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HistLanc_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.HistLanc_Cimp) Then
				Return String.Empty
			Else
				' Reads "" for both null and empty text, as the other string views do.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_Cimp, ColumnNames.HistLanc_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.HistLanc_Cimp)
			Else
				Me.HistLanc_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HistLancPago_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.HistLancPago_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLancPago_Cimp, ColumnNames.HistLancPago_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.HistLancPago_Cimp)
			Else
				' Same empty-means-null rule as s_HistLanc_Cimp.
				Me.HistLancPago_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RegTributario_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RegTributario_Cimp) Then
				Return String.Empty
			Else
				' Byte text comes from GetByteAsString.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.RegTributario_Cimp, ColumnNames.RegTributario_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RegTributario_Cimp)
			Else
				Me.RegTributario_Cimp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_FornProcPrincipal_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.FornProcPrincipal_Cimp) Then
				Return String.Empty
			Else
				' GetBooleanAsString decides the text used for true and false.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FornProcPrincipal_Cimp, ColumnNames.FornProcPrincipal_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.FornProcPrincipal_Cimp)
			Else
				' SetBooleanAsString decides which strings count as true, so the text read here
				' can be written back only if the two helpers agree.
				Me.FornProcPrincipal_Cimp = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoPgto_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoPgto_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPgto_Cimp, ColumnNames.TipoPgto_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoPgto_Cimp)
			Else
				' Byte text goes through SetByteAsString before the typed setter.
				Me.TipoPgto_Cimp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapImpostoReceita_cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CapImpostoReceita_cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CapImpostoReceita_cimp, ColumnNames.CapImpostoReceita_cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CapImpostoReceita_cimp)
			Else
				' Same empty-means-null rule as the other string views.
				Me.CapImpostoReceita_cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HistLancTxAdm_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.HistLancTxAdm_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLancTxAdm_Cimp, ColumnNames.HistLancTxAdm_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.HistLancTxAdm_Cimp)
			Else
				Me.HistLancTxAdm_Cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCidade_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCidade_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCidade_Cimp, ColumnNames.NumCidade_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCidade_Cimp)
			Else
				' Integer text goes through SetIntegerAsString.
				Me.NumCidade_Cimp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EnviarDCTF_Cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EnviarDCTF_Cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EnviarDCTF_Cimp, ColumnNames.EnviarDCTF_Cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EnviarDCTF_Cimp)
			Else
				' Uses the same Boolean helpers as s_FornProcPrincipal_Cimp.
				Me.EnviarDCTF_Cimp = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CAPReceitaVenda_cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CAPReceitaVenda_cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAPReceitaVenda_cimp, ColumnNames.CAPReceitaVenda_cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CAPReceitaVenda_cimp)
			Else
				Me.CAPReceitaVenda_cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HistLancReceitaVenda_cimp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.HistLancReceitaVenda_cimp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLancReceitaVenda_cimp, ColumnNames.HistLancReceitaVenda_cimp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.HistLancReceitaVenda_cimp)
			Else
				' The last string view, following the same null-then-value pattern as the rest.
				Me.HistLancReceitaVenda_cimp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#End Region

	''' <summary>
	''' Created on first read and kept for the life of the entity. Conditions added through it stay
	''' on the query across loads until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is given Me, so its tear-offs can reach this entity's Query and
			' QuerySource.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			' The same instance comes back on every later read, so conditions cached inside it
			' persist across loads.
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created on first read and kept. Aggregates added through it stay on the query until
	''' AggregateClauseReset runs.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Passes Me for the same reason Where does: the aggregate tear-offs reach the entity's
			' Query through it.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#Region "Parameters"
	''' <summary>
	''' Each property returns a newly built parameter on every read, so commands never share
	''' parameter objects. Names are "@" plus the exact column name, and the insert and join code
	''' depend on that when they strip "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters 
		
		Public Shared ReadOnly Property NumImp_Cimp() As UAUADODB.Parameter
			Get
				' Size 0 is used for fixed-width types such as Int, TinyInt, DateTime and Bit.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumImp_Cimp",  System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodImposto_Cimp() As UAUADODB.Parameter
			Get
				' The VarChar size sets the parameter length, so CodImposto_Cimp takes at most 10
				' characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodImposto_Cimp",  System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_Cimp() As UAUADODB.Parameter
			Get
				' Descr_Cimp takes at most 255 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_Cimp",  System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_Cimp() As UAUADODB.Parameter
			Get
				' A DateTime parameter with size 0, like the other fixed-width types.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Cimp",  System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_Cimp() As UAUADODB.Parameter
			Get
				' UsrCad_Cimp takes at most 8 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_Cimp",  System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_Cimp() As UAUADODB.Parameter
			Get
				' AtInat_Cimp and the other Byte columns map to TinyInt.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_Cimp",  System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Variacao_Cimp() As UAUADODB.Parameter
			Get
				' Variacao_Cimp takes at most 3 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Variacao_Cimp",  System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property Periodicidade_Cimp() As UAUADODB.Parameter
			Get
				' Periodicidade_Cimp takes at most 2 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Periodicidade_Cimp",  System.Data.SqlDbType.VarChar, 2)
			End Get
		End Property

		Public Shared ReadOnly Property DebitoScpInc_Cimp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DebitoScpInc_Cimp",  System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_Cimp() As UAUADODB.Parameter
			Get
				' Built as an ordinary parameter. GetInsertCommand switches the copy in its own
				' command to output after CreateParameters has appended it.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Cimp",  System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodFornProc_Cimp() As UAUADODB.Parameter
			Get
				' An Int parameter, like NumImp_Cimp and NumCidade_Cimp.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodFornProc_Cimp",  System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NominalProc_Cimp() As UAUADODB.Parameter
			Get
				' NominalProc_Cimp takes at most 150 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NominalProc_Cimp",  System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property CodTv_Cimp() As UAUADODB.Parameter
			Get
				' CodTv_Cimp takes at most 5 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTv_Cimp",  System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoCMF_Cimp() As UAUADODB.Parameter
			Get
				' CodigoCMF_Cimp takes at most 5 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoCMF_Cimp",  System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property HistLanc_Cimp() As UAUADODB.Parameter
			Get
				' The HistLanc columns take up to 500 characters each.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLanc_Cimp",  System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property HistLancPago_Cimp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancPago_Cimp",  System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property FornProcPrincipal_Cimp() As UAUADODB.Parameter
			Get
				' Boolean columns use Bit with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@FornProcPrincipal_Cimp",  System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPgto_Cimp() As UAUADODB.Parameter
			Get
				' TinyInt, like the other Byte columns.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPgto_Cimp",  System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property RegTributario_Cimp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RegTributario_Cimp",  System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CapImpostoReceita_cimp() As UAUADODB.Parameter
			Get
				' CapImpostoReceita_cimp takes at most 30 characters, and the parameter name keeps
				' the lower-case suffix so the insert derives the right column name from it.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapImpostoReceita_cimp",  System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property HistLancTxAdm_Cimp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancTxAdm_Cimp",  System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property NumCidade_Cimp() As UAUADODB.Parameter
			Get
				' An Int parameter with no size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCidade_Cimp",  System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EnviarDCTF_Cimp() As UAUADODB.Parameter
			Get
				' Bit, like FornProcPrincipal_Cimp.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EnviarDCTF_Cimp",  System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CAPReceitaVenda_cimp() As UAUADODB.Parameter
			Get
				' CAPReceitaVenda_cimp takes at most 30 characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CAPReceitaVenda_cimp",  System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property HistLancReceitaVenda_cimp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancReceitaVenda_cimp",  System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

	End Class
	#End Region	

	#Region "CodigoImpostoColumnNames"
    ''' <summary>
    ''' Repeats ColumnNames as instance properties for COM clients, because ColumnNames is hidden
    ''' from COM and constants are not exposed to COM. Each string must match the ColumnNames
    ''' constant of the same name.
    ''' </summary>
    <ComClass()> Public Class CodigoImpostoColumnNames
   
	Public ReadOnly Property NumImp_Cimp() As String
		Get
			' Returns the same literal as the ColumnNames constant of the same name.
			Return "NumImp_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property CodImposto_Cimp() As String
		Get
			Return "CodImposto_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property Descr_Cimp() As String
		Get
			Return "Descr_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property DataCad_Cimp() As String
		Get
			Return "DataCad_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property UsrCad_Cimp() As String
		Get
			Return "UsrCad_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property AtInat_Cimp() As String
		Get
			Return "AtInat_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property Variacao_Cimp() As String
		Get
			Return "Variacao_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property Periodicidade_Cimp() As String
		Get
			Return "Periodicidade_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property DebitoScpInc_Cimp() As String
		Get
			Return "DebitoScpInc_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property Num_Cimp() As String
		Get
			' The key and identity column, repeated here for COM callers.
			Return "Num_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property CodFornProc_Cimp() As String
		Get
			Return "CodFornProc_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property NominalProc_Cimp() As String
		Get
			Return "NominalProc_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property CodTv_Cimp() As String
		Get
			Return "CodTv_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property CodigoCMF_Cimp() As String
		Get
			Return "CodigoCMF_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property HistLanc_Cimp() As String
		Get
			Return "HistLanc_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property HistLancPago_Cimp() As String
		Get
			Return "HistLancPago_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property RegTributario_Cimp() As String
		Get
			Return "RegTributario_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property FornProcPrincipal_Cimp() As String
		Get
			Return "FornProcPrincipal_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property TipoPgto_Cimp() As String
		Get
			Return "TipoPgto_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property CapImpostoReceita_cimp() As String
		Get
			' Keeps the lower-case suffix found in ColumnNames.CapImpostoReceita_cimp.
			Return "CapImpostoReceita_cimp"
		End Get
	End Property
	
	Public ReadOnly Property HistLancTxAdm_Cimp() As String
		Get
			Return "HistLancTxAdm_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property NumCidade_Cimp() As String
		Get
			Return "NumCidade_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property EnviarDCTF_Cimp() As String
		Get
			Return "EnviarDCTF_Cimp"
		End Get
	End Property
	
	Public ReadOnly Property CAPReceitaVenda_cimp() As String
		Get
			Return "CAPReceitaVenda_cimp"
		End Get
	End Property
	
	Public ReadOnly Property HistLancReceitaVenda_cimp() As String
		Get
			Return "HistLancReceitaVenda_cimp"
		End Get
	End Property
	
    End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' These constants are the column keys used throughout. Each must match the table column and
	''' the name that follows "@" in Parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		  
        ''' <summary>
        ''' Used as the column key by the typed properties, the string views, the where and
        ''' aggregate tear-offs, the join condition dictionary and the null tests in AddNew and
        ''' GetInfoData.
        ''' </summary>
        Public Const NumImp_Cimp As String = "NumImp_Cimp"
        Public Const CodImposto_Cimp As String = "CodImposto_Cimp"
        Public Const Descr_Cimp As String = "Descr_Cimp"
        Public Const DataCad_Cimp As String = "DataCad_Cimp"
        Public Const UsrCad_Cimp As String = "UsrCad_Cimp"
        Public Const AtInat_Cimp As String = "AtInat_Cimp"
        Public Const Variacao_Cimp As String = "Variacao_Cimp"
        Public Const Periodicidade_Cimp As String = "Periodicidade_Cimp"
        Public Const DebitoScpInc_Cimp As String = "DebitoScpInc_Cimp"
        ''' <summary>
        ''' GetPrimaryKeyFields and GetIdentityField both return this constant.
        ''' </summary>
        Public Const Num_Cimp As String = "Num_Cimp"
        Public Const CodFornProc_Cimp As String = "CodFornProc_Cimp"
        Public Const NominalProc_Cimp As String = "NominalProc_Cimp"
        Public Const CodTv_Cimp As String = "CodTv_Cimp"
        Public Const CodigoCMF_Cimp As String = "CodigoCMF_Cimp"
        Public Const HistLanc_Cimp As String = "HistLanc_Cimp"
        Public Const HistLancPago_Cimp As String = "HistLancPago_Cimp"
        Public Const RegTributario_Cimp As String = "RegTributario_Cimp"
        Public Const FornProcPrincipal_Cimp As String = "FornProcPrincipal_Cimp"
        Public Const TipoPgto_Cimp As String = "TipoPgto_Cimp"
        ''' <summary>
        ''' One of two constants with a lower-case "cimp" suffix. The exact spelling is what the
        ''' other name lists and the table must share.
        ''' </summary>
        Public Const CapImpostoReceita_cimp As String = "CapImpostoReceita_cimp"
        Public Const HistLancTxAdm_Cimp As String = "HistLancTxAdm_Cimp"
        Public Const NumCidade_Cimp As String = "NumCidade_Cimp"
        Public Const EnviarDCTF_Cimp As String = "EnviarDCTF_Cimp"
        Public Const CAPReceitaVenda_cimp As String = "CAPReceitaVenda_cimp"
        Public Const HistLancReceitaVenda_cimp As String = "HistLancReceitaVenda_cimp"

	End Class
	#End Region	

	''' <summary>
	''' Holds one field slot per column, which is passed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Auto-implemented properties that start as Nothing. What GetField does with them is
		''' decided in the base class.
		''' </summary>
		Public  Property NumImp_Cimp As UAUADODB.Field
		Public  Property CodImposto_Cimp As UAUADODB.Field
		Public  Property Descr_Cimp As UAUADODB.Field
		Public  Property DataCad_Cimp As UAUADODB.Field
		Public  Property UsrCad_Cimp As UAUADODB.Field
		Public  Property AtInat_Cimp As UAUADODB.Field
		Public  Property Variacao_Cimp As UAUADODB.Field
		Public  Property Periodicidade_Cimp As UAUADODB.Field
		Public  Property DebitoScpInc_Cimp As UAUADODB.Field
		''' <summary>
		''' The slot for the key column, read by Num_Cimp and s_Num_Cimp.
		''' </summary>
		Public  Property Num_Cimp As UAUADODB.Field
		Public  Property CodFornProc_Cimp As UAUADODB.Field
		Public  Property NominalProc_Cimp As UAUADODB.Field
		Public  Property CodTv_Cimp As UAUADODB.Field
		Public  Property CodigoCMF_Cimp As UAUADODB.Field
		Public  Property HistLanc_Cimp As UAUADODB.Field
		Public  Property HistLancPago_Cimp As UAUADODB.Field
		Public  Property RegTributario_Cimp As UAUADODB.Field
		Public  Property FornProcPrincipal_Cimp As UAUADODB.Field
		Public  Property TipoPgto_Cimp As UAUADODB.Field
		Public  Property CapImpostoReceita_cimp As UAUADODB.Field
		Public  Property HistLancTxAdm_Cimp As UAUADODB.Field
		Public  Property NumCidade_Cimp As UAUADODB.Field
		Public  Property EnviarDCTF_Cimp As UAUADODB.Field
		Public  Property CAPReceitaVenda_cimp As UAUADODB.Field
		Public  Property HistLancReceitaVenda_cimp As UAUADODB.Field
	End Class	
	
	#Region "WhereClause"
    ''' <summary>
    ''' Builds filters on this table one column at a time. Each property hands back the
    ''' WhereParameter for the caller to fill in.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        #Region "TearOff's"
		''' <summary>
		''' Each property here creates a new WhereParameter and registers it with the query on every
		''' read. Reading one property twice adds two conditions on the same column, which lets a
		''' caller put two filters on one column. The cached properties on WhereClause give at most
		''' one condition per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off keeps the owning WhereClause. As a nested class it can read _entity,
			''' which is private to WhereClause.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause				
			End Sub
		
	
			Public ReadOnly Property NumImp_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					' Every filter built here starts with Operand.Equal.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumImp_Cimp, Parameters.NumImp_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registered under QuerySource, so the condition belongs to this table even in
					' queries that join other tables.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller receives the same object that was registered, so values set on it
					' afterwards reach the query's condition.
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImposto_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					' Every tear-off property repeats this build-and-register pattern. A second
					' read of the same property registers a second condition.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodImposto_Cimp, Parameters.CodImposto_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descr_Cimp, Parameters.Descr_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_Cimp, Parameters.DataCad_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_Cimp, Parameters.UsrCad_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_Cimp, Parameters.AtInat_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Variacao_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Variacao_Cimp, Parameters.Variacao_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Periodicidade_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Periodicidade_Cimp, Parameters.Periodicidade_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DebitoScpInc_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DebitoScpInc_Cimp, Parameters.DebitoScpInc_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					' A Num_Cimp condition built here is a query filter. LoadByPrimaryKey builds
					' its own key text and does not read this.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_Cimp, Parameters.Num_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFornProc_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodFornProc_Cimp, Parameters.CodFornProc_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NominalProc_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NominalProc_Cimp, Parameters.NominalProc_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodTv_Cimp, Parameters.CodTv_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCMF_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodigoCMF_Cimp, Parameters.CodigoCMF_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.HistLanc_Cimp, Parameters.HistLanc_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancPago_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.HistLancPago_Cimp, Parameters.HistLancPago_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RegTributario_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.RegTributario_Cimp, Parameters.RegTributario_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FornProcPrincipal_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.FornProcPrincipal_Cimp, Parameters.FornProcPrincipal_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoPgto_Cimp, Parameters.TipoPgto_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapImpostoReceita_cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CapImpostoReceita_cimp, Parameters.CapImpostoReceita_cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancTxAdm_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.HistLancTxAdm_Cimp, Parameters.HistLancTxAdm_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCidade_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCidade_Cimp, Parameters.NumCidade_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarDCTF_Cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EnviarDCTF_Cimp, Parameters.EnviarDCTF_Cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAPReceitaVenda_cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CAPReceitaVenda_cimp, Parameters.CAPReceitaVenda_cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancReceitaVenda_cimp() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.HistLancReceitaVenda_cimp, Parameters.HistLancReceitaVenda_cimp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and used by every property to reach the entity's query.
			''' </summary>
			Private _clause as WhereClause
		End Class
				
		''' <summary>
		''' The tear-off is made once per WhereClause and reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' A WhereClause is created once per entity by Where, so this gives one tear-off
				' per entity.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
        #End Region	

    	''' <summary>
    	''' The first read creates the parameter through TearOff and registers it with the query.
    	''' Later reads return the same object, so the column gets at most one condition until
    	''' WhereClauseReset runs.
    	''' </summary>
    	Public ReadOnly Property NumImp_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumImp_Cimp_W Is Nothing Then
					' Reading TearOff registers the parameter with the query at this point, before
					' the caller sets any value on it.
					_NumImp_Cimp_W = TearOff.NumImp_Cimp
				End If
				' Later reads skip TearOff, so they add nothing to the query.
				Return _NumImp_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodImposto_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodImposto_Cimp_W Is Nothing Then
					_CodImposto_Cimp_W = TearOff.CodImposto_Cimp
				End If
				Return _CodImposto_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Descr_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Descr_Cimp_W Is Nothing Then
					_Descr_Cimp_W = TearOff.Descr_Cimp
				End If
				Return _Descr_Cimp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_Cimp_W Is Nothing Then
					_DataCad_Cimp_W = TearOff.DataCad_Cimp
				End If
				Return _DataCad_Cimp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_Cimp_W Is Nothing Then
					_UsrCad_Cimp_W = TearOff.UsrCad_Cimp
				End If
				Return _UsrCad_Cimp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AtInat_Cimp_W Is Nothing Then
					_AtInat_Cimp_W = TearOff.AtInat_Cimp
				End If
				Return _AtInat_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Variacao_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Variacao_Cimp_W Is Nothing Then
					_Variacao_Cimp_W = TearOff.Variacao_Cimp
				End If
				Return _Variacao_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Periodicidade_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Periodicidade_Cimp_W Is Nothing Then
					_Periodicidade_Cimp_W = TearOff.Periodicidade_Cimp
				End If
				Return _Periodicidade_Cimp_W
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DebitoScpInc_Cimp_W Is Nothing Then
					_DebitoScpInc_Cimp_W = TearOff.DebitoScpInc_Cimp
				End If
				Return _DebitoScpInc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Num_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_Cimp_W Is Nothing Then
					' A cached Num_Cimp condition persists across loads like the others until
					' WhereClauseReset.
					_Num_Cimp_W = TearOff.Num_Cimp
				End If
				Return _Num_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodFornProc_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodFornProc_Cimp_W Is Nothing Then
					_CodFornProc_Cimp_W = TearOff.CodFornProc_Cimp
				End If
				Return _CodFornProc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property NominalProc_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NominalProc_Cimp_W Is Nothing Then
					_NominalProc_Cimp_W = TearOff.NominalProc_Cimp
				End If
				Return _NominalProc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodTv_Cimp_W Is Nothing Then
					_CodTv_Cimp_W = TearOff.CodTv_Cimp
				End If
				Return _CodTv_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodigoCMF_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodigoCMF_Cimp_W Is Nothing Then
					_CodigoCMF_Cimp_W = TearOff.CodigoCMF_Cimp
				End If
				Return _CodigoCMF_Cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _HistLanc_Cimp_W Is Nothing Then
					_HistLanc_Cimp_W = TearOff.HistLanc_Cimp
				End If
				Return _HistLanc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _HistLancPago_Cimp_W Is Nothing Then
					_HistLancPago_Cimp_W = TearOff.HistLancPago_Cimp
				End If
				Return _HistLancPago_Cimp_W
			End Get
		End Property

		Public ReadOnly Property RegTributario_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _RegTributario_Cimp_W Is Nothing Then
					_RegTributario_Cimp_W = TearOff.RegTributario_Cimp
				End If
				Return _RegTributario_Cimp_W
			End Get
		End Property

		Public ReadOnly Property FornProcPrincipal_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _FornProcPrincipal_Cimp_W Is Nothing Then
					_FornProcPrincipal_Cimp_W = TearOff.FornProcPrincipal_Cimp
				End If
				Return _FornProcPrincipal_Cimp_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoPgto_Cimp_W Is Nothing Then
					_TipoPgto_Cimp_W = TearOff.TipoPgto_Cimp
				End If
				Return _TipoPgto_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CapImpostoReceita_cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapImpostoReceita_cimp_W Is Nothing Then
					_CapImpostoReceita_cimp_W = TearOff.CapImpostoReceita_cimp
				End If
				Return _CapImpostoReceita_cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLancTxAdm_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _HistLancTxAdm_Cimp_W Is Nothing Then
					_HistLancTxAdm_Cimp_W = TearOff.HistLancTxAdm_Cimp
				End If
				Return _HistLancTxAdm_Cimp_W
			End Get
		End Property

		Public ReadOnly Property NumCidade_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCidade_Cimp_W Is Nothing Then
					_NumCidade_Cimp_W = TearOff.NumCidade_Cimp
				End If
				Return _NumCidade_Cimp_W
			End Get
		End Property

		Public ReadOnly Property EnviarDCTF_Cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _EnviarDCTF_Cimp_W Is Nothing Then
					_EnviarDCTF_Cimp_W = TearOff.EnviarDCTF_Cimp
				End If
				Return _EnviarDCTF_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CAPReceitaVenda_cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CAPReceitaVenda_cimp_W Is Nothing Then
					_CAPReceitaVenda_cimp_W = TearOff.CAPReceitaVenda_cimp
				End If
				Return _CAPReceitaVenda_cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLancReceitaVenda_cimp() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _HistLancReceitaVenda_cimp_W Is Nothing Then
					_HistLancReceitaVenda_cimp_W = TearOff.HistLancReceitaVenda_cimp
				End If
				Return _HistLancReceitaVenda_cimp_W
			End Get
		End Property


		''' <summary>
		''' One cache per column, each Nothing until its property is first read.
		''' </summary>
		Private _NumImp_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImposto_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descr_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AtInat_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Variacao_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Periodicidade_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DebitoScpInc_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Num_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodFornProc_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NominalProc_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodTv_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodigoCMF_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _HistLanc_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _HistLancPago_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _RegTributario_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _FornProcPrincipal_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoPgto_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CapImpostoReceita_cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _HistLancTxAdm_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCidade_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _EnviarDCTF_Cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CAPReceitaVenda_cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _HistLancReceitaVenda_cimp_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together. If only one
		''' side were cleared, the query would keep conditions the caches no longer point to, or the
		''' caches would hold parameters the query no longer has.
		''' </summary>
		Public Sub WhereClauseReset()

			' Clearing the caches lets the next property read build and register a fresh
			' condition.
			_NumImp_Cimp_W = Nothing
			_CodImposto_Cimp_W = Nothing
			_Descr_Cimp_W = Nothing
			_DataCad_Cimp_W = Nothing
			_UsrCad_Cimp_W = Nothing
			_AtInat_Cimp_W = Nothing
			_Variacao_Cimp_W = Nothing
			_Periodicidade_Cimp_W = Nothing
			_DebitoScpInc_Cimp_W = Nothing
			_Num_Cimp_W = Nothing
			_CodFornProc_Cimp_W = Nothing
			_NominalProc_Cimp_W = Nothing
			_CodTv_Cimp_W = Nothing
			_CodigoCMF_Cimp_W = Nothing
			_HistLanc_Cimp_W = Nothing
			_HistLancPago_Cimp_W = Nothing
			_RegTributario_Cimp_W = Nothing
			_FornProcPrincipal_Cimp_W = Nothing
			_TipoPgto_Cimp_W = Nothing
			_CapImpostoReceita_cimp_W = Nothing
			_HistLancTxAdm_Cimp_W = Nothing
			_NumCidade_Cimp_W = Nothing
			_EnviarDCTF_Cimp_W = Nothing
			_CAPReceitaVenda_cimp_W = Nothing
			_HistLancReceitaVenda_cimp_W = Nothing
			' Conditions added through direct TearOff reads have no cache here, so only this flush
			' takes them off the query.
			Me._entity.Query.FlushWhereParameters()
		End Sub
	
		''' <summary>
		''' Typed as the base BusinessEntity. This class uses only its Query member, and the
		''' tear-off also reads its QuerySource.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Where passes the owning entity here, so every WhereClause is bound to exactly one
		''' entity.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
	End Class	
	#End Region	

	#Region "AggregateClause"
	''' <summary>
	''' Builds aggregate selections one column at a time, in the same pattern as WhereClause. Each
	''' property hands back the AggregateParameter for the caller to set up.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Aggregate passes the owning entity, as Where does for WhereClause.
        ''' </summary>
        Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property here creates a new AggregateParameter and adds it to the query on every
		''' read. Reading one twice adds two aggregates on the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning AggregateClause so the properties can reach its private _entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause				
			End Sub
		
		
		Public ReadOnly Property NumImp_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				' The AggregateParameter gets the column name and a newly built parameter, which
				' makes its type and size match the column's.
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumImp_Cimp, Parameters.NumImp_Cimp)
				' Unlike the where tear-off, this call is not given QuerySource, so the aggregate
				' is not tagged with the table name here.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodImposto_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodImposto_Cimp, Parameters.CodImposto_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descr_Cimp, Parameters.Descr_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_Cimp, Parameters.DataCad_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_Cimp, Parameters.UsrCad_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_Cimp, Parameters.AtInat_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Variacao_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Variacao_Cimp, Parameters.Variacao_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Periodicidade_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Periodicidade_Cimp, Parameters.Periodicidade_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DebitoScpInc_Cimp, Parameters.DebitoScpInc_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Reading this twice adds two aggregates on the key column, as with any other
				' column.
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_Cimp, Parameters.Num_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodFornProc_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodFornProc_Cimp, Parameters.CodFornProc_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NominalProc_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NominalProc_Cimp, Parameters.NominalProc_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTv_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodTv_Cimp, Parameters.CodTv_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoCMF_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodigoCMF_Cimp, Parameters.CodigoCMF_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLanc_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.HistLanc_Cimp, Parameters.HistLanc_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.HistLancPago_Cimp, Parameters.HistLancPago_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RegTributario_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.RegTributario_Cimp, Parameters.RegTributario_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FornProcPrincipal_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.FornProcPrincipal_Cimp, Parameters.FornProcPrincipal_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPgto_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoPgto_Cimp, Parameters.TipoPgto_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapImpostoReceita_cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CapImpostoReceita_cimp, Parameters.CapImpostoReceita_cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancTxAdm_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.HistLancTxAdm_Cimp, Parameters.HistLancTxAdm_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCidade_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCidade_Cimp, Parameters.NumCidade_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EnviarDCTF_Cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EnviarDCTF_Cimp, Parameters.EnviarDCTF_Cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CAPReceitaVenda_cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CAPReceitaVenda_cimp, Parameters.CAPReceitaVenda_cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancReceitaVenda_cimp() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.HistLancReceitaVenda_cimp, Parameters.HistLancReceitaVenda_cimp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Set once by the constructor.
		''' </summary>
		Private _clause as AggregateClause
		End Class

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created on first read and then reused by every cached property of this clause.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
		#End Region	

		''' <summary>
		''' The first read creates and registers the parameter. Later reads return the same object
		''' until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property NumImp_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumImp_Cimp_W Is Nothing Then
					' The first read registers the aggregate through TearOff. Later reads return
					' it without adding another.
					_NumImp_Cimp_W = TearOff.NumImp_Cimp
				End If
				Return _NumImp_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodImposto_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodImposto_Cimp_W Is Nothing Then
					_CodImposto_Cimp_W = TearOff.CodImposto_Cimp
				End If
				Return _CodImposto_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Descr_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Descr_Cimp_W Is Nothing Then
					_Descr_Cimp_W = TearOff.Descr_Cimp
				End If
				Return _Descr_Cimp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_Cimp_W Is Nothing Then
					_DataCad_Cimp_W = TearOff.DataCad_Cimp
				End If
				Return _DataCad_Cimp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrCad_Cimp_W Is Nothing Then
					_UsrCad_Cimp_W = TearOff.UsrCad_Cimp
				End If
				Return _UsrCad_Cimp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AtInat_Cimp_W Is Nothing Then
					_AtInat_Cimp_W = TearOff.AtInat_Cimp
				End If
				Return _AtInat_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Variacao_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Variacao_Cimp_W Is Nothing Then
					_Variacao_Cimp_W = TearOff.Variacao_Cimp
				End If
				Return _Variacao_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Periodicidade_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Periodicidade_Cimp_W Is Nothing Then
					_Periodicidade_Cimp_W = TearOff.Periodicidade_Cimp
				End If
				Return _Periodicidade_Cimp_W
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DebitoScpInc_Cimp_W Is Nothing Then
					_DebitoScpInc_Cimp_W = TearOff.DebitoScpInc_Cimp
				End If
				Return _DebitoScpInc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property Num_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Num_Cimp_W Is Nothing Then
					_Num_Cimp_W = TearOff.Num_Cimp
				End If
				Return _Num_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodFornProc_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodFornProc_Cimp_W Is Nothing Then
					_CodFornProc_Cimp_W = TearOff.CodFornProc_Cimp
				End If
				Return _CodFornProc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property NominalProc_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NominalProc_Cimp_W Is Nothing Then
					_NominalProc_Cimp_W = TearOff.NominalProc_Cimp
				End If
				Return _NominalProc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodTv_Cimp_W Is Nothing Then
					_CodTv_Cimp_W = TearOff.CodTv_Cimp
				End If
				Return _CodTv_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CodigoCMF_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodigoCMF_Cimp_W Is Nothing Then
					_CodigoCMF_Cimp_W = TearOff.CodigoCMF_Cimp
				End If
				Return _CodigoCMF_Cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _HistLanc_Cimp_W Is Nothing Then
					_HistLanc_Cimp_W = TearOff.HistLanc_Cimp
				End If
				Return _HistLanc_Cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _HistLancPago_Cimp_W Is Nothing Then
					_HistLancPago_Cimp_W = TearOff.HistLancPago_Cimp
				End If
				Return _HistLancPago_Cimp_W
			End Get
		End Property

		Public ReadOnly Property RegTributario_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _RegTributario_Cimp_W Is Nothing Then
					_RegTributario_Cimp_W = TearOff.RegTributario_Cimp
				End If
				Return _RegTributario_Cimp_W
			End Get
		End Property

		Public ReadOnly Property FornProcPrincipal_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _FornProcPrincipal_Cimp_W Is Nothing Then
					_FornProcPrincipal_Cimp_W = TearOff.FornProcPrincipal_Cimp
				End If
				Return _FornProcPrincipal_Cimp_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TipoPgto_Cimp_W Is Nothing Then
					_TipoPgto_Cimp_W = TearOff.TipoPgto_Cimp
				End If
				Return _TipoPgto_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CapImpostoReceita_cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CapImpostoReceita_cimp_W Is Nothing Then
					_CapImpostoReceita_cimp_W = TearOff.CapImpostoReceita_cimp
				End If
				Return _CapImpostoReceita_cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLancTxAdm_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _HistLancTxAdm_Cimp_W Is Nothing Then
					_HistLancTxAdm_Cimp_W = TearOff.HistLancTxAdm_Cimp
				End If
				Return _HistLancTxAdm_Cimp_W
			End Get
		End Property

		Public ReadOnly Property NumCidade_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCidade_Cimp_W Is Nothing Then
					_NumCidade_Cimp_W = TearOff.NumCidade_Cimp
				End If
				Return _NumCidade_Cimp_W
			End Get
		End Property

		Public ReadOnly Property EnviarDCTF_Cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _EnviarDCTF_Cimp_W Is Nothing Then
					_EnviarDCTF_Cimp_W = TearOff.EnviarDCTF_Cimp
				End If
				Return _EnviarDCTF_Cimp_W
			End Get
		End Property

		Public ReadOnly Property CAPReceitaVenda_cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CAPReceitaVenda_cimp_W Is Nothing Then
					_CAPReceitaVenda_cimp_W = TearOff.CAPReceitaVenda_cimp
				End If
				Return _CAPReceitaVenda_cimp_W
			End Get
		End Property

		Public ReadOnly Property HistLancReceitaVenda_cimp() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _HistLancReceitaVenda_cimp_W Is Nothing Then
					_HistLancReceitaVenda_cimp_W = TearOff.HistLancReceitaVenda_cimp
				End If
				Return _HistLancReceitaVenda_cimp_W
			End Get
		End Property

	
		''' <summary>
		''' Dim at class level declares Private fields, so these behave like the _W fields of
		''' WhereClause.
		''' </summary>
		Dim _NumImp_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _CodImposto_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _Descr_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _DataCad_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _UsrCad_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _AtInat_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _Variacao_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _Periodicidade_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _DebitoScpInc_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _Num_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _CodFornProc_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _NominalProc_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _CodTv_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _CodigoCMF_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _HistLanc_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _HistLancPago_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _RegTributario_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _FornProcPrincipal_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _TipoPgto_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _CapImpostoReceita_cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _HistLancTxAdm_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _NumCidade_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _EnviarDCTF_Cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _CAPReceitaVenda_cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Dim _HistLancReceitaVenda_cimp_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate list together, so the two
		''' cannot drift apart.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Resetting the caches lets each property build and register a new aggregate on its
			' next read.
			_NumImp_Cimp_W = Nothing
			_CodImposto_Cimp_W = Nothing
			_Descr_Cimp_W = Nothing
			_DataCad_Cimp_W = Nothing
			_UsrCad_Cimp_W = Nothing
			_AtInat_Cimp_W = Nothing
			_Variacao_Cimp_W = Nothing
			_Periodicidade_Cimp_W = Nothing
			_DebitoScpInc_Cimp_W = Nothing
			_Num_Cimp_W = Nothing
			_CodFornProc_Cimp_W = Nothing
			_NominalProc_Cimp_W = Nothing
			_CodTv_Cimp_W = Nothing
			_CodigoCMF_Cimp_W = Nothing
			_HistLanc_Cimp_W = Nothing
			_HistLancPago_Cimp_W = Nothing
			_RegTributario_Cimp_W = Nothing
			_FornProcPrincipal_Cimp_W = Nothing
			_TipoPgto_Cimp_W = Nothing
			_CapImpostoReceita_cimp_W = Nothing
			_HistLancTxAdm_Cimp_W = Nothing
			_NumCidade_Cimp_W = Nothing
			_EnviarDCTF_Cimp_W = Nothing
			_CAPReceitaVenda_cimp_W = Nothing
			_HistLancReceitaVenda_cimp_W = Nothing
			' Removes aggregates that came from direct TearOff reads as well, since those were
			' never cached.
			Me._entity.Query.FlushAggregateParameters()
		End Sub
	
		''' <summary>
		''' Set by the constructor, which Aggregate calls with the owning entity.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity

	End Class	
	#End Region	

	#Region "JoinClause"
	''' <summary>
	''' Wraps a JoinParameter for a join onto this table. Conditions and result columns are stored
	''' in that JoinParameter, not in this wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		''' <summary>
		''' JoinsProxy.Item passes the JoinParameter stored in its list, so every wrapper made for
		''' one alias works on the same JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		#Region "TearOff's"
		''' <summary>
		''' Builds join conditions on one JoinParameter. Unlike the where and aggregate tear-offs,
		''' it returns an existing condition for a column instead of adding a second one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumImp_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					' Filled on one of the two branches below and returned at the end.
					Dim condition As Talledex.UAU.DAL.JoinCondition
					' An existing condition for the column is looked up by column name before a
					' new one is created. Repeated reads therefore never add a second condition
					' for the same column, even through a new wrapper or tear-off.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumImp_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumImp_Cimp)
					Else
						' Created with Operand.Equal and tagged with the literal table name
						' "CodigoImposto", which must stay equal to QuerySource.
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumImp_Cimp, Parameters.NumImp_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						' Added to the shared dictionary, so a later ContainsKey test for this
						' column finds it.
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodImposto_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodImposto_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodImposto_Cimp)
					Else
						' Same lookup-or-create step as NumImp_Cimp, keyed by the plain column
						' name.
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodImposto_Cimp, Parameters.CodImposto_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Descr_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.Descr_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_Cimp, Parameters.Descr_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataCad_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataCad_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_Cimp, Parameters.DataCad_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrCad_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.UsrCad_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_Cimp, Parameters.UsrCad_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property AtInat_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.AtInat_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_Cimp, Parameters.AtInat_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Variacao_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Variacao_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.Variacao_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Variacao_Cimp, Parameters.Variacao_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Periodicidade_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Periodicidade_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.Periodicidade_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Periodicidade_Cimp, Parameters.Periodicidade_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DebitoScpInc_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DebitoScpInc_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.DebitoScpInc_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DebitoScpInc_Cimp, Parameters.DebitoScpInc_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Num_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.Num_Cimp)
					Else
						' A join on the key column uses the plain key "Num_Cimp", the same form
						' AddJoinCondition produces when FromJoinClause is Nothing.
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_Cimp, Parameters.Num_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodFornProc_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFornProc_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodFornProc_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodFornProc_Cimp, Parameters.CodFornProc_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NominalProc_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NominalProc_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.NominalProc_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NominalProc_Cimp, Parameters.NominalProc_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodTv_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTv_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodTv_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodTv_Cimp, Parameters.CodTv_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodigoCMF_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoCMF_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodigoCMF_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodigoCMF_Cimp, Parameters.CodigoCMF_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property HistLanc_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.HistLanc_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.HistLanc_Cimp, Parameters.HistLanc_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property HistLancPago_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLancPago_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.HistLancPago_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.HistLancPago_Cimp, Parameters.HistLancPago_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property RegTributario_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.RegTributario_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.RegTributario_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.RegTributario_Cimp, Parameters.RegTributario_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property FornProcPrincipal_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.FornProcPrincipal_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.FornProcPrincipal_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.FornProcPrincipal_Cimp, Parameters.FornProcPrincipal_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoPgto_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPgto_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.TipoPgto_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoPgto_Cimp, Parameters.TipoPgto_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CapImpostoReceita_cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapImpostoReceita_cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CapImpostoReceita_cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CapImpostoReceita_cimp, Parameters.CapImpostoReceita_cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property HistLancTxAdm_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLancTxAdm_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.HistLancTxAdm_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.HistLancTxAdm_Cimp, Parameters.HistLancTxAdm_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumCidade_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCidade_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumCidade_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCidade_Cimp, Parameters.NumCidade_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EnviarDCTF_Cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EnviarDCTF_Cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.EnviarDCTF_Cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EnviarDCTF_Cimp, Parameters.EnviarDCTF_Cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CAPReceitaVenda_cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAPReceitaVenda_cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CAPReceitaVenda_cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CAPReceitaVenda_cimp, Parameters.CAPReceitaVenda_cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property HistLancReceitaVenda_cimp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLancReceitaVenda_cimp) Then
						condition = Me._clause.JoinConditions(ColumnNames.HistLancReceitaVenda_cimp)
					Else
						condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.HistLancReceitaVenda_cimp, Parameters.HistLancReceitaVenda_cimp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CodigoImposto")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' The shared JoinParameter, not a JoinClause, so several wrappers can share one
			''' tear-off's dictionary.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built on the shared JoinParameter, not on this wrapper, so
					' it reads and writes the same condition dictionary.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				' Later reads return the same tear-off for this wrapper.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		#End Region

		''' <summary>
		''' Adds a column of the joined table to the result columns of this join.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The name passes through unchanged, so the caller supplies it as a column of this
			' table, for example ColumnNames.Descr_Cimp.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears the result columns on the shared JoinParameter, so other wrappers over the
			' same alias see the change.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' The shared dictionary is cleared first. The caches below are then cleared so this
			' wrapper's next read builds a new condition. Other wrappers over the same
			' JoinParameter keep their own caches.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumImp_Cimp_J = Nothing
			Me._CodImposto_Cimp_J = Nothing
			Me._Descr_Cimp_J = Nothing
			Me._DataCad_Cimp_J = Nothing
			Me._UsrCad_Cimp_J = Nothing
			Me._AtInat_Cimp_J = Nothing
			Me._Variacao_Cimp_J = Nothing
			Me._Periodicidade_Cimp_J = Nothing
			Me._DebitoScpInc_Cimp_J = Nothing
			Me._Num_Cimp_J = Nothing
			Me._CodFornProc_Cimp_J = Nothing
			Me._NominalProc_Cimp_J = Nothing
			Me._CodTv_Cimp_J = Nothing
			Me._CodigoCMF_Cimp_J = Nothing
			Me._HistLanc_Cimp_J = Nothing
			Me._HistLancPago_Cimp_J = Nothing
			Me._RegTributario_Cimp_J = Nothing
			Me._FornProcPrincipal_Cimp_J = Nothing
			Me._TipoPgto_Cimp_J = Nothing
			Me._CapImpostoReceita_cimp_J = Nothing
			Me._HistLancTxAdm_Cimp_J = Nothing
			Me._NumCidade_Cimp_J = Nothing
			Me._EnviarDCTF_Cimp_J = Nothing
			Me._CAPReceitaVenda_cimp_J = Nothing
			Me._HistLancReceitaVenda_cimp_J = Nothing
		End Sub

		''' <summary>
		''' Links a column of this table, named by ColumnParameter, to a condition. The Operand
		''' applies only when a new condition is created. An existing key returns the old condition
		''' with its old operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim condition As Talledex.UAU.DAL.JoinCondition
			Dim columnKey As String
			If FromJoinClause Is Nothing Then
				' With no FromJoinClause, a parameter named "@Descr_Cimp" gives the key
				' "Descr_Cimp".
				columnKey = ColumnParameter.Name.Replace("@", "")
			Else
				' With a FromJoinClause whose alias is "A", the same parameter gives
				' "[A].[Descr_Cimp]", so the same column can carry one condition per source alias.
				columnKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			' An existing condition under the same key is returned as it is, not replaced.
			If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
				condition = Me._joinparameter.JoinConditions(columnKey)
			Else
				' Created without the "CodigoImposto" table name that the tear-off conditions
				' carry.
				condition = New Talledex.UAU.DAL.JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If
			' The caller gets back the condition stored in the dictionary, whether new or found.
			Return condition
		End Function

		''' <summary>
		''' The cache lasts only as long as this JoinClause instance. JoinsProxy.Item returns a new
		''' wrapper on each lookup, while the conditions themselves persist in the JoinParameter.
		''' </summary>
		Public ReadOnly Property NumImp_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumImp_Cimp_J Is Nothing Then
					' The tear-off reuses an existing condition, so this cache and the dictionary
					' point at the same object.
					_NumImp_Cimp_J = TearOff.NumImp_Cimp
				End If
				Return _NumImp_Cimp_J
			End Get
		End Property

		Public ReadOnly Property CodImposto_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodImposto_Cimp_J Is Nothing Then
					_CodImposto_Cimp_J = TearOff.CodImposto_Cimp
				End If
				Return _CodImposto_Cimp_J
			End Get
		End Property

		Public ReadOnly Property Descr_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descr_Cimp_J Is Nothing Then
					_Descr_Cimp_J = TearOff.Descr_Cimp
				End If
				Return _Descr_Cimp_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_Cimp_J Is Nothing Then
					_DataCad_Cimp_J = TearOff.DataCad_Cimp
				End If
				Return _DataCad_Cimp_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_Cimp_J Is Nothing Then
					_UsrCad_Cimp_J = TearOff.UsrCad_Cimp
				End If
				Return _UsrCad_Cimp_J
			End Get
		End Property

		Public ReadOnly Property AtInat_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _AtInat_Cimp_J Is Nothing Then
					_AtInat_Cimp_J = TearOff.AtInat_Cimp
				End If
				Return _AtInat_Cimp_J
			End Get
		End Property

		Public ReadOnly Property Variacao_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Variacao_Cimp_J Is Nothing Then
					_Variacao_Cimp_J = TearOff.Variacao_Cimp
				End If
				Return _Variacao_Cimp_J
			End Get
		End Property

		Public ReadOnly Property Periodicidade_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Periodicidade_Cimp_J Is Nothing Then
					_Periodicidade_Cimp_J = TearOff.Periodicidade_Cimp
				End If
				Return _Periodicidade_Cimp_J
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DebitoScpInc_Cimp_J Is Nothing Then
					_DebitoScpInc_Cimp_J = TearOff.DebitoScpInc_Cimp
				End If
				Return _DebitoScpInc_Cimp_J
			End Get
		End Property

		Public ReadOnly Property Num_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_Cimp_J Is Nothing Then
					_Num_Cimp_J = TearOff.Num_Cimp
				End If
				Return _Num_Cimp_J
			End Get
		End Property

		Public ReadOnly Property CodFornProc_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodFornProc_Cimp_J Is Nothing Then
					_CodFornProc_Cimp_J = TearOff.CodFornProc_Cimp
				End If
				Return _CodFornProc_Cimp_J
			End Get
		End Property

		Public ReadOnly Property NominalProc_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NominalProc_Cimp_J Is Nothing Then
					_NominalProc_Cimp_J = TearOff.NominalProc_Cimp
				End If
				Return _NominalProc_Cimp_J
			End Get
		End Property

		Public ReadOnly Property CodTv_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodTv_Cimp_J Is Nothing Then
					_CodTv_Cimp_J = TearOff.CodTv_Cimp
				End If
				Return _CodTv_Cimp_J
			End Get
		End Property

		Public ReadOnly Property CodigoCMF_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodigoCMF_Cimp_J Is Nothing Then
					_CodigoCMF_Cimp_J = TearOff.CodigoCMF_Cimp
				End If
				Return _CodigoCMF_Cimp_J
			End Get
		End Property

		Public ReadOnly Property HistLanc_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _HistLanc_Cimp_J Is Nothing Then
					_HistLanc_Cimp_J = TearOff.HistLanc_Cimp
				End If
				Return _HistLanc_Cimp_J
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _HistLancPago_Cimp_J Is Nothing Then
					_HistLancPago_Cimp_J = TearOff.HistLancPago_Cimp
				End If
				Return _HistLancPago_Cimp_J
			End Get
		End Property

		Public ReadOnly Property RegTributario_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _RegTributario_Cimp_J Is Nothing Then
					_RegTributario_Cimp_J = TearOff.RegTributario_Cimp
				End If
				Return _RegTributario_Cimp_J
			End Get
		End Property

		Public ReadOnly Property FornProcPrincipal_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _FornProcPrincipal_Cimp_J Is Nothing Then
					_FornProcPrincipal_Cimp_J = TearOff.FornProcPrincipal_Cimp
				End If
				Return _FornProcPrincipal_Cimp_J
			End Get
		End Property

		Public ReadOnly Property TipoPgto_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _TipoPgto_Cimp_J Is Nothing Then
					_TipoPgto_Cimp_J = TearOff.TipoPgto_Cimp
				End If
				Return _TipoPgto_Cimp_J
			End Get
		End Property

		Public ReadOnly Property CapImpostoReceita_cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CapImpostoReceita_cimp_J Is Nothing Then
					_CapImpostoReceita_cimp_J = TearOff.CapImpostoReceita_cimp
				End If
				Return _CapImpostoReceita_cimp_J
			End Get
		End Property

		Public ReadOnly Property HistLancTxAdm_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _HistLancTxAdm_Cimp_J Is Nothing Then
					_HistLancTxAdm_Cimp_J = TearOff.HistLancTxAdm_Cimp
				End If
				Return _HistLancTxAdm_Cimp_J
			End Get
		End Property

		Public ReadOnly Property NumCidade_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumCidade_Cimp_J Is Nothing Then
					_NumCidade_Cimp_J = TearOff.NumCidade_Cimp
				End If
				Return _NumCidade_Cimp_J
			End Get
		End Property

		Public ReadOnly Property EnviarDCTF_Cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _EnviarDCTF_Cimp_J Is Nothing Then
					_EnviarDCTF_Cimp_J = TearOff.EnviarDCTF_Cimp
				End If
				Return _EnviarDCTF_Cimp_J
			End Get
		End Property

		Public ReadOnly Property CAPReceitaVenda_cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CAPReceitaVenda_cimp_J Is Nothing Then
					_CAPReceitaVenda_cimp_J = TearOff.CAPReceitaVenda_cimp
				End If
				Return _CAPReceitaVenda_cimp_J
			End Get
		End Property

		Public ReadOnly Property HistLancReceitaVenda_cimp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _HistLancReceitaVenda_cimp_J Is Nothing Then
					_HistLancReceitaVenda_cimp_J = TearOff.HistLancReceitaVenda_cimp
				End If
				Return _HistLancReceitaVenda_cimp_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches, cleared only by ClearJoinConditions.
		''' </summary>
		Private _NumImp_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodImposto_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descr_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AtInat_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Variacao_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Periodicidade_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DebitoScpInc_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Num_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodFornProc_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NominalProc_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodTv_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodigoCMF_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _HistLanc_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _HistLancPago_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _RegTributario_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _FornProcPrincipal_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _TipoPgto_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CapImpostoReceita_cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _HistLancTxAdm_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumCidade_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _EnviarDCTF_Cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CAPReceitaVenda_cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _HistLancReceitaVenda_cimp_J As Talledex.UAU.DAL.JoinCondition = Nothing

		''' <summary>
		''' Set only in the constructor and shared with the tear-off.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter

	End Class
	#End Region

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command		
		' A new command is built on each call, with its own newly created parameters.
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()

		' One builder for the column list and one for the placeholder list, filled in step by the
		' loop.
		Dim strInsert, strValues As System.Text.StringBuilder
		strInsert = new System.Text.StringBuilder()
		strValues = new System.Text.StringBuilder()

        ' Plain text, so the "?" placeholders below bind to the parameter collection by position.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' After this call the collection holds 25 parameters, with Num_Cimp last.
		CreateParameters(cmd)

        ' Iterates in append order, so column names and placeholders follow the order
        ' CreateParameters fixes.
        For Each p As UAUADODB.Parameter In cmd.Parameters 
			' Num_Cimp is the identity column, so the database supplies its value. It is left out
			' of both the column list and the VALUES list.
			If p.Name <> Parameters.Num_Cimp.Name Then
				' The column name is the parameter name with "@" removed. Every entry in
				' Parameters must therefore be named "@" plus the exact column name. For example,
				' "@Descr_Cimp" becomes "[Descr_Cimp],".
				strInsert.Append("[" + p.Name.Replace("@","") + "],")
				' Each "?" pairs with the bracketed name appended beside it. After the first two
				' passes the lists read "[NumImp_Cimp],[CodImposto_Cimp]," and "?,?,".
				strValues.Append("?,")
			End If
        Next 

		Dim parameterIdentity As UAUADODB.Parameter = new UAUADODB.ParameterClass
		' The parameter is found by its name "@Num_Cimp". Parameters.Num_Cimp builds a new object
		' on each read, so only its Name is used here, and the object changed is the one already
		' in the command.
		parameterIdentity = cmd.Parameters(Parameters.Num_Cimp.Name)
        ' Marked as output so the value selected from SCOPE_IDENTITY() comes back through this
        ' parameter. SCOPE_IDENTITY returns the identity created in the current scope, so
        ' identities that triggers create in other tables are not picked up.
        parameterIdentity.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' The INSERT names every column except Num_Cimp. The SELECT after it assigns
		' SCOPE_IDENTITY() to one more "?" placeholder. ADODB binds "?" placeholders by position
		' in the Parameters collection, so that last placeholder binds to Num_Cimp only because
		' CreateParameters appends Num_Cimp last. With the 25 parameters created here, the text
		' has 24 bracketed column names, 24 "?" in VALUES and a 25th "?" after SELECT. ToString(0,
		' Length - 1) cuts the trailing comma that each loop pass leaves behind.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})  
		
		' Returned with parameters appended but no values assigned here.
		Return cmd
	End Function
	
	''' <summary>
	''' Uses the same parameter set as the insert. GetSQLUpdate therefore receives every column,
	''' with Num_Cimp last.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
		' A fresh command, so update parameters are never shared with an insert command.
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The same 25-parameter order as the insert, including the output-less Num_Cimp at the
		' end, since the direction change is made only in GetInsertCommand.
		CreateParameters(cmd)
		
		' The text comes from the base class, built from this collection in the order
		' CreateParameters fixes.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function
	
	''' <summary>
	''' Deletes by key only. Just Num_Cimp is appended, so the WHERE text from GetWherePrimaryKey
	''' may use no parameter other than that one.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 
		Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
		' A fresh command holding one parameter.
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the key parameter is appended. Its value is not set here.
		cmd.Parameters.Append(_CodigoImposto.Parameters.Num_Cimp)
		' The declaration text is built from the command's parameters and is placed before the
		' DELETE, in the same batch.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' GetWherePrimaryKey is the same helper LoadByPrimaryKey uses, so key loads and deletes
		' share their condition text.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
	End Function
	
	''' <summary>
	''' Appends one newly built parameter per column, in a fixed order that the insert and update
	''' commands share. A new column must also be added to Parameters, ColumnNames,
	''' CodigoImpostoColumnNames, MyFields and the three clause classes. Its append goes here,
	''' before Num_Cimp.
	''' </summary>
	Private Sub CreateParameters (ByVal cmd As UAUADODB.Command)
		' First in order, so NumImp_Cimp binds to the first "?" of the insert VALUES list.
		cmd.Parameters.Append(_CodigoImposto.Parameters.NumImp_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.CodImposto_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.Descr_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.DataCad_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.UsrCad_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.AtInat_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.Variacao_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.Periodicidade_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.DebitoScpInc_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.CodFornProc_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.NominalProc_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.CodTv_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.CodigoCMF_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.HistLanc_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.HistLancPago_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.RegTributario_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.FornProcPrincipal_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.TipoPgto_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.CapImpostoReceita_cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.HistLancTxAdm_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.NumCidade_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.EnviarDCTF_Cimp)
		cmd.Parameters.Append(_CodigoImposto.Parameters.CAPReceitaVenda_cimp)
		' Second to last, so its "?" is the final one inside VALUES.
		cmd.Parameters.Append(_CodigoImposto.Parameters.HistLancReceitaVenda_cimp)
		' This append must stay last. The final "?" of the insert text binds to it by position,
		' and moving it would send the generated identity into another column's parameter.
		cmd.Parameters.Append(_CodigoImposto.Parameters.Num_Cimp)
	End Sub	
	
	''' <summary>
	''' Num_Cimp is the only key column. Loads, updates and deletes by key all rest on this one
	''' value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A single-element array. LoadByPrimaryKey's comment relies on this being the only key
		' column.
		Return New String() {ColumnNames.Num_Cimp}
	End Function
	
	''' <summary>
	''' The key column is also the identity column, which is why the insert leaves it out and reads
	''' it back.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		' Returns the same column as GetPrimaryKeyFields.
		Return ColumnNames.Num_Cimp
	End Function
	
	''' <summary>
	''' Positions the current row by a zero-based index, by rewinding and stepping forward, so the
	''' cost grows with the index. Index 3 rewinds, then calls MoveNext three times and lands on the
	''' fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index at or past RowCount steps RowCount - 1 times. With 5 rows, Index 9 makes
		' four moves, as many as Index 4 needs.
		If Index >= Me.RowCount Then 
			' Rewind first so the step count is measured from the first row.
			Me.Rewind() 
			' With 5 rows, the loop runs from 0 to 3 and makes four moves to the last row. With 1
			' row it runs from 0 to -1 and makes none. With 0 rows any Index of 0 or more takes
			' this branch, and the loop from 0 to -2 makes no move.
			For i As Integer = 0 To Me.RowCount - 2 
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then 
			' Zero and negative indexes both stay on the first row.
			Me.Rewind()
		Else
			Me.Rewind() 
			' Index 2 makes MoveNext run twice, landing on the third row.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next 
		End If
	End Sub
	

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing	

#Region "JoinsProxy"		
	''' <summary>
	''' A join list that hands out JoinClause wrappers by alias. Joins registers one instance with
	''' the entity's query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' Returns a new JoinClause over the stored JoinParameter on every call, or Nothing for an
		''' alias that is not in the list. Callers must check for Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' The alias is tested before lookup, so an unknown alias yields Nothing instead of
				' reaching the base Item.
				If Me.Contains(JoinedAlias) Then
					' A new wrapper on each call, sharing the stored JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	
	End Class
#End Region	
	
	''' <summary>
	''' The first read creates the list and registers it with the query. Later reads return the same
	''' list, so joins persist on this entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created and registered only once, so later joins are added to the same list the
			' query holds.
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				' Registration happens only here. A JoinsProxy created elsewhere would not be the
				' one the query uses.
				Me.Query.SetJoins(Me._joins)
			End If
		
			Return Me._joins
		End Get
	End Property
	
#Region "BusinessObjects"

    ''' <summary>
    ''' Insert, Alter and AddNew call this first, so a failed check throws before any row or command
    ''' is touched. If the info object is Nothing, reading its first property throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCodigoImpostoInfo As CodigoImpostoInfo)
        Try
            ' The only check run here is the required-field test.
            Me.ValidaDadosNotNull(objCodigoImpostoInfo)
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace intact. The
            ' same pattern recurs in the methods below.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Cimp As Integer)

    End Sub


    ''' <summary>
    ''' Collects the name of every missing required field before throwing, so one exception reports
    ''' all of them. If Descr_Cimp and UsrCad_Cimp are missing, the text passed is
    ''' "Descr_Cimp,UsrCad_Cimp," with its trailing comma. For string fields only Nothing counts as
    ''' missing, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCodigoImpostoInfo As CodigoImpostoInfo)
        ' Accumulates missing field names in the order they are tested.
        Dim Campo As String = ""
        Try
            ' Only Nothing counts as missing, so "" passes this test.
            If (objCodigoImpostoInfo.CodImposto_Cimp Is Nothing) Then
                Campo = Campo & "CodImposto_Cimp,"
            End If

            If (objCodigoImpostoInfo.Descr_Cimp Is Nothing) Then
                Campo = Campo & "Descr_Cimp,"
            End If

            ' A date equal to the midnight value parsed here counts as not filled in.
            If (objCodigoImpostoInfo.DataCad_Cimp = CDate("#12:00:00 AM#")) Then
                Campo = Campo & "DataCad_Cimp,"
            End If

            If (objCodigoImpostoInfo.UsrCad_Cimp Is Nothing) Then
                Campo = Campo & "UsrCad_Cimp,"
            End If

            ' An empty list means every required field was present, and the method returns without
            ' throwing.
            If (Campo <> "") Then
                ' The field list goes in as the second argument, with its trailing comma.
                Throw New ExceptionValoresInvalidos("", Campo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies an info object into the loaded rows. If rows are loaded and one of them has the same
    ''' key, that row is overwritten in place. Otherwise a new row is added. Num_Cimp is never
    ''' assigned here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCodigoImpostoInfo As CodigoImpostoInfo)
        Try
            Me.ValidaDados(objCodigoImpostoInfo)
            ' RowCount is an Integer used as a condition, so any nonzero count is True. The key
            ' lookup runs only when rows are loaded.
            If (Me.RowCount) Then
                ' When the lookup finds a match, the view is not at EOF. No row is added, and the
                ' assignments below write into the matched row.
                Me.FindByPrimaryKey(objCodigoImpostoInfo)
                ' EOF after the lookup means no loaded row has this key, so a new row is added
                ' instead.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to match, so a row is added straight away.
                MyBase.AddNew()
            End If
            ' NumImp_Cimp, CodImposto_Cimp, Descr_Cimp, DataCad_Cimp, UsrCad_Cimp and AtInat_Cimp
            ' are copied without a null check. The info's values, defaults included, are always
            ' written.
            Me.NumImp_Cimp = objCodigoImpostoInfo.NumImp_Cimp
            ' A Nothing value cannot reach here, since validation has already refused it.
            Me.CodImposto_Cimp = objCodigoImpostoInfo.CodImposto_Cimp
			Me.Descr_Cimp = objCodigoImpostoInfo.Descr_Cimp
			Me.DataCad_Cimp = objCodigoImpostoInfo.DataCad_Cimp
			Me.UsrCad_Cimp = objCodigoImpostoInfo.UsrCad_Cimp
			Me.AtInat_Cimp = objCodigoImpostoInfo.AtInat_Cimp
            ' Nullable columns copy a null when the info marks them null. A default value held by
            ' the info therefore does not replace the null.
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.Variacao_Cimp) Then
				' The same name from the info is used both to test the info and to set null on
				' this entity, so both sides must name the column alike.
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.Variacao_Cimp) 
            Else 
			    Me.Variacao_Cimp = objCodigoImpostoInfo.Variacao_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.Periodicidade_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.Periodicidade_Cimp) 
            Else 
			    Me.Periodicidade_Cimp = objCodigoImpostoInfo.Periodicidade_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.DebitoScpInc_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.DebitoScpInc_Cimp) 
            Else 
			    Me.DebitoScpInc_Cimp = objCodigoImpostoInfo.DebitoScpInc_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.CodFornProc_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.CodFornProc_Cimp) 
            Else 
			    Me.CodFornProc_Cimp = objCodigoImpostoInfo.CodFornProc_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.NominalProc_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.NominalProc_Cimp) 
            Else 
			    Me.NominalProc_Cimp = objCodigoImpostoInfo.NominalProc_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.CodTv_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.CodTv_Cimp) 
            Else 
			    Me.CodTv_Cimp = objCodigoImpostoInfo.CodTv_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.CodigoCMF_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.CodigoCMF_Cimp) 
            Else 
			    Me.CodigoCMF_Cimp = objCodigoImpostoInfo.CodigoCMF_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.HistLanc_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.HistLanc_Cimp) 
            Else 
			    Me.HistLanc_Cimp = objCodigoImpostoInfo.HistLanc_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.HistLancPago_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.HistLancPago_Cimp) 
            Else 
			    Me.HistLancPago_Cimp = objCodigoImpostoInfo.HistLancPago_Cimp
            End If
			' RegTributario_Cimp, FornProcPrincipal_Cimp and TipoPgto_Cimp are copied as plain
			' values with no null check.
			Me.RegTributario_Cimp = objCodigoImpostoInfo.RegTributario_Cimp
			' An info left at its default writes False.
			Me.FornProcPrincipal_Cimp = objCodigoImpostoInfo.FornProcPrincipal_Cimp
			Me.TipoPgto_Cimp = objCodigoImpostoInfo.TipoPgto_Cimp
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.CapImpostoReceita_cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.CapImpostoReceita_cimp) 
            Else 
			    Me.CapImpostoReceita_cimp = objCodigoImpostoInfo.CapImpostoReceita_cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.HistLancTxAdm_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.HistLancTxAdm_Cimp) 
            Else 
			    Me.HistLancTxAdm_Cimp = objCodigoImpostoInfo.HistLancTxAdm_Cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.NumCidade_Cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.NumCidade_Cimp) 
            Else 
			    Me.NumCidade_Cimp = objCodigoImpostoInfo.NumCidade_Cimp
            End If
			' EnviarDCTF_Cimp is also copied as a plain value, so the info's Boolean is always
			' written.
			Me.EnviarDCTF_Cimp = objCodigoImpostoInfo.EnviarDCTF_Cimp
            ' CAPReceitaVenda_cimp keeps its lower-case suffix in the info's ColumnNames too.
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.CAPReceitaVenda_cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.CAPReceitaVenda_cimp) 
            Else 
			    Me.CAPReceitaVenda_cimp = objCodigoImpostoInfo.CAPReceitaVenda_cimp
            End If
            If objCodigoImpostoInfo.IsColumnNull(objCodigoImpostoInfo.ColumnNames.HistLancReceitaVenda_cimp) Then
				Me.SetColumnNull(objCodigoImpostoInfo.ColumnNames.HistLancReceitaVenda_cimp) 
            Else 
			    Me.HistLancReceitaVenda_cimp = objCodigoImpostoInfo.HistLancReceitaVenda_cimp
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then runs the base insert with the info object. The key returned is read from the
    ''' info afterwards. It is the generated identity only if MyBase.Insert writes that value back
    ''' into the info.
    ''' </summary>
    Public Function Insert(ByVal objCodigoImpostoInfo As CodigoImpostoInfo) As Integer
        Try
            ' Validation runs before the base insert, so a missing field stops the insert before
            ' it starts.
            Me.ValidaDados(objCodigoImpostoInfo)
            ' Receives the info object itself, which is where the returned key is read afterwards.
            MyBase.Insert(objCodigoImpostoInfo)
            Return objCodigoImpostoInfo.Num_Cimp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the same required fields as Insert before the base update runs.
    ''' </summary>
    Public Sub Alter(ByVal objCodigoImpostoInfo As CodigoImpostoInfo)
        Try
            ' The same four fields as Insert must be present.
            Me.ValidaDados(objCodigoImpostoInfo)
            MyBase.Alter(objCodigoImpostoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes by key alone. The info object built here carries only Num_Cimp, so only the key
    ''' reaches the delete.
    ''' </summary>
    Public Sub Delete(ByVal Num_Cimp As Integer)
        Try
            ' Runs before the info object is built.
            Me.ValidaDELETE(Num_Cimp)
            Dim objCodigoImpostoInfo As CodigoImpostoInfo = New CodigoImpostoInfo
            ' Only Num_Cimp is set. The other info properties keep their defaults, which the
            ' delete does not use.
            objCodigoImpostoInfo.Num_Cimp = Num_Cimp
            ' Calls the info overload, so both the database delete and the local removal happen.
            Me.Delete(objCodigoImpostoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes in the database first, then removes the same row from the loaded rows so that the
    ''' loaded copy matches.
    ''' </summary>
    Public Sub Delete(ByVal objCodigoImpostoInfo As CodigoImpostoInfo)
        Dim objCodigoImposto As Talledex.UAU.Repositorio.CodigoImposto = New Talledex.UAU.Repositorio.CodigoImposto()
        Try
            Me.ValidaDELETE(objCodigoImpostoInfo.Num_Cimp)
            ' The database delete runs before any local step. If it throws, the loaded rows are
            ' left as they were.
            MyBase.Delete(objCodigoImpostoInfo)
            ' When no rows are loaded, there is no local copy to update.
            If (Me.RowCount) Then
                ' The position and filter are saved because FindByPrimaryKey moves the view. They
                ' are restored after the local removal.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate info holding only the key, so FindByPrimaryKey gets nothing but
                ' Num_Cimp.
                Dim objKEY_CodigoImpostoInfo As CodigoImpostoInfo = New CodigoImpostoInfo()
                objKEY_CodigoImpostoInfo.Num_Cimp = objCodigoImpostoInfo.Num_Cimp
                Me.FindByPrimaryKey(objKEY_CodigoImpostoInfo)
                ' If the key is not among the loaded rows, the view is at EOF and nothing local is
                ' removed.
                If Not (Me.DefaultView.EOF) Then
                    ' The row is already gone from the database. This removal only updates the
                    ' loaded copy.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                ' Runs on both branches, whether or not a local row was found.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Retorna um objeto CodigoImpostoInfo preenchido com os dados do objeto CodigoImposto</summary>
    ''' <returns>
    ''' objeto CodigoImpostoInfo</returns>
    Public Function GetInfoData() As CodigoImpostoInfo
        ' A new info object on each call, so changing it does not touch the row.
        Dim objCodigoImpostoInfo As CodigoImpostoInfo = New CodigoImpostoInfo()
        ' EOF or BOF is true when there is no current row. In that case the info comes back with
        ' every property at its default.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

			' These six columns are copied with no null test, so a null in the row reaches the
			' info as whatever the typed getter returns.
			objCodigoImpostoInfo.NumImp_Cimp = Me.NumImp_Cimp
			objCodigoImpostoInfo.CodImposto_Cimp = Me.CodImposto_Cimp
			objCodigoImpostoInfo.Descr_Cimp = Me.Descr_Cimp
			objCodigoImpostoInfo.DataCad_Cimp = Me.DataCad_Cimp
			objCodigoImpostoInfo.UsrCad_Cimp = Me.UsrCad_Cimp
			objCodigoImpostoInfo.AtInat_Cimp = Me.AtInat_Cimp
            ' For a null column, the matching info property is left at its default. On the info, a
            ' null and a default value therefore look the same.
            If Not Me.IsColumnNull(ColumnNames.Variacao_Cimp) Then
				objCodigoImpostoInfo.Variacao_Cimp = Me.Variacao_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.Periodicidade_Cimp) Then
				objCodigoImpostoInfo.Periodicidade_Cimp = Me.Periodicidade_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.DebitoScpInc_Cimp) Then
				objCodigoImpostoInfo.DebitoScpInc_Cimp = Me.DebitoScpInc_Cimp
            End If
			' Num_Cimp is copied so the info can be passed back to Alter or Delete.
			objCodigoImpostoInfo.Num_Cimp = Me.Num_Cimp
            If Not Me.IsColumnNull(ColumnNames.CodFornProc_Cimp) Then
				objCodigoImpostoInfo.CodFornProc_Cimp = Me.CodFornProc_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.NominalProc_Cimp) Then
				objCodigoImpostoInfo.NominalProc_Cimp = Me.NominalProc_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.CodTv_Cimp) Then
				objCodigoImpostoInfo.CodTv_Cimp = Me.CodTv_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.CodigoCMF_Cimp) Then
				objCodigoImpostoInfo.CodigoCMF_Cimp = Me.CodigoCMF_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.HistLanc_Cimp) Then
				objCodigoImpostoInfo.HistLanc_Cimp = Me.HistLanc_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.HistLancPago_Cimp) Then
				objCodigoImpostoInfo.HistLancPago_Cimp = Me.HistLancPago_Cimp
            End If
			' Copied as plain values, as AddNew does in the other direction.
			objCodigoImpostoInfo.RegTributario_Cimp = Me.RegTributario_Cimp
			objCodigoImpostoInfo.FornProcPrincipal_Cimp = Me.FornProcPrincipal_Cimp
			objCodigoImpostoInfo.TipoPgto_Cimp = Me.TipoPgto_Cimp
            If Not Me.IsColumnNull(ColumnNames.CapImpostoReceita_cimp) Then
				objCodigoImpostoInfo.CapImpostoReceita_cimp = Me.CapImpostoReceita_cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.HistLancTxAdm_Cimp) Then
				objCodigoImpostoInfo.HistLancTxAdm_Cimp = Me.HistLancTxAdm_Cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.NumCidade_Cimp) Then
				objCodigoImpostoInfo.NumCidade_Cimp = Me.NumCidade_Cimp
            End If
			' Copied with no null test, matching AddNew.
			objCodigoImpostoInfo.EnviarDCTF_Cimp = Me.EnviarDCTF_Cimp
            If Not Me.IsColumnNull(ColumnNames.CAPReceitaVenda_cimp) Then
				objCodigoImpostoInfo.CAPReceitaVenda_cimp = Me.CAPReceitaVenda_cimp
            End If
            If Not Me.IsColumnNull(ColumnNames.HistLancReceitaVenda_cimp) Then
				objCodigoImpostoInfo.HistLancReceitaVenda_cimp = Me.HistLancReceitaVenda_cimp
            End If
        End If
        ' An info built with no current row has Num_Cimp at its default. Passing it to Alter would
        ' fail validation, since its required strings are Nothing.
        Return objCodigoImpostoInfo
    End Function
#End Region	
	
End Class
