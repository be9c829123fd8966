' Maps the Nacao table onto an abstract entity derived from SqlClientEntity. Typed and string
' column properties read and write the current row, and lazily created clause objects feed where,
' aggregate and join conditions into the base class's Query. The Parameters factory supplies a
' fresh ADODB parameter for each column, and CreateParameters fixes their order, which both the
' insert and update command builders rely on. Insert, Alter and AddNew(NacaoInfo) run the
' required-field check before they touch any row. Delete removes the record in the database first
' and then from the loaded rows. GetInfoData copies the current row back into a NacaoInfo and
' skips optional columns that are NULL.
Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

Imports UAUADODB

''' <summary>
''' Base entity for the Nacao table. It holds typed and string accessors per column, and query
''' builders for where, aggregate and join conditions. It also has validated insert, update and
''' delete operations.
''' </summary>
Public MustInherit Class [_Nacao]
	Inherits SqlClientEntity
	''' <summary>
	''' QuerySource has to be set here, before any load, clause or command builder reads it. The
	''' where tear-offs also pass it to AddWhereParemeter, so conditions are tied to this same
	''' table.
	''' </summary>
	Public Sub New() 
		' Every SQL text built in this class uses this table name.
		Me.QuerySource = "Nacao"
	End Sub
	
	''' <summary>
	''' Only delegates to the base class. The AddNew(NacaoInfo) overload calls MyBase.AddNew
	''' directly, so it does not go through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
	End Sub
	
	''' <summary>
	''' Loads every row with no filter. No parameters are needed, so Nothing is passed.
	''' </summary>
	Public Function LoadAll() As Boolean
		
		Dim parameters As ListDictionary = Nothing
		
		' The table name is not bracketed here, unlike LoadByPrimaryKey and the command builders.
		' The text sent is "SELECT * FROM Nacao", run as plain text with no parameters.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Loads the row or rows whose key equals Codigo_Nacao, using a parameter declaration
	''' prefix followed by the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Nacao As String) As Boolean
		' The dictionary is used twice. It produces the declaration prefix, and the same
		' dictionary is handed to LoadFromSql, so the value travels with the text that declares
		' it.
		Dim parameters As ListDictionary = New ListDictionary()
		' Starts empty. It is filled only after the SELECT text has been assembled.
		Dim wParams As String = ""
		' The key is the parameter object from Parameters, so the declared type is VarChar(5) and
		' the value is the caller's string.
		parameters.Add(_Nacao.Parameters.Codigo_Nacao, Codigo_Nacao)
		' Turns each dictionary entry into a declaration that comes before the SELECT in the same
		' batch.
		Dim sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' wParams is still empty at this point, so this line ends in "WHERE ". The real filter is
		' appended at the return. If the assignment below were moved above this line, the key
		' condition would appear twice.
		sqlParams = sqlParams & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wParams
		' Gets the key filter text from the base class after the SELECT prefix is in place.
		wParams = MyBase.GetWherePrimaryKey()
	
		' The final text is the declaration prefix, then "SELECT * FROM [Nacao] WHERE ", then the
		' GetWherePrimaryKey text, and it runs with the same parameter dictionary.
		Return MyBase.LoadFromSql(sqlParams & wParams, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	#Region "COM Specifics"
	''' <summary>
	''' Holds Nothing until ColumnNamesCOM is first called, and then holds the single shared
	''' instance.
	''' </summary>
	Private _columnNamesCOM As NacaoColumnNames
	
	''' <summary>
	''' ColumnNames is hidden from COM, so COM clients read the same column names through this
	''' object. It is created on first use and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As NacaoColumnNames
		' Lazy creation means repeated COM calls get the same object instead of a new one each
		' time.
		If _columnNamesCOM Is Nothing Then 
			_columnNamesCOM = New NacaoColumnNames 
		End If
		Return _columnNamesCOM
	End Function
	
	#End Region	
	
	''' <summary>
	''' This is the single key column named by GetPrimaryKeyFields. The s_ form and
	''' AddNew(NacaoInfo) both write through this setter.
	''' </summary>
	Public Overridable Property Codigo_Nacao As String
		Get
			' GetField receives both the fields entry and the literal column name. Both refer to
			' Codigo_Nacao, and the result is converted by GetString.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_Nacao, "Codigo_Nacao"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Codigo_Nacao, "Codigo_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' Plain string column. Reads and writes go through the same GetField path as the key.
	''' </summary>
	Public Overridable Property Descr_Nacao As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_Nacao, "Descr_Nacao"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_Nacao, "Descr_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' String column that ValidaDadosNotNull treats as required, together with the key, Descr_Nacao
	''' and DataCad_Nacao.
	''' </summary>
	Public Overridable Property UsrCad_Nacao As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_Nacao, "UsrCad_Nacao"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_Nacao, "UsrCad_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' DateTime column, also required by ValidaDadosNotNull. Its text form is s_DataCad_Nacao.
	''' </summary>
	Public Overridable Property DataCad_Nacao As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Nacao, "DataCad_Nacao"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Nacao, "DataCad_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' Byte matches the TinyInt declared in Parameters, so the range is 0 to 255.
	''' </summary>
	Public Overridable Property Anexos_Nacao As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Nacao, "Anexos_Nacao"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Nacao, "Anexos_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' Optional string column. AddNew(NacaoInfo) writes NULL here when the info object holds NULL.
	''' </summary>
	Public Overridable Property CodNacaoRAIS_Nacao As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodNacaoRAIS_Nacao, "CodNacaoRAIS_Nacao"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodNacaoRAIS_Nacao, "CodNacaoRAIS_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' Optional string column, declared as VarChar(30) in Parameters.
	''' </summary>
	Public Overridable Property Nacionalidade_Nacao As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Nacionalidade_Nacao, "Nacionalidade_Nacao"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Nacionalidade_Nacao, "Nacionalidade_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' Optional string column, declared as VarChar(5) in Parameters.
	''' </summary>
	Public Overridable Property CodBancoCentral_Nacao As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodBancoCentral_Nacao, "CodBancoCentral_Nacao"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodBancoCentral_Nacao, "CodBancoCentral_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' Boolean matches the Bit parameter. This column is copied without a NULL check in
	''' AddNew(NacaoInfo) and GetInfoData.
	''' </summary>
	Public Overridable Property AtInat_Nacao As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AtInat_Nacao, "AtInat_Nacao"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.AtInat_Nacao, "AtInat_Nacao"), value)
		End Set
	End Property
	
	''' <summary>
	''' Optional string column, declared as VarChar(5) in Parameters.
	''' </summary>
	Public Overridable Property ESocial_Nacao As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ESocial_Nacao, "ESocial_Nacao"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ESocial_Nacao, "ESocial_Nacao"), value)
		End Set
	End Property
	
	

	''' <summary>
	''' The string form maps NULL to String.Empty and String.Empty back to NULL, so an empty
	''' string can never be stored as a value through these properties.
	''' </summary>
	Public Overridable Property s_Codigo_Nacao As String
		Get
			' NULL is tested first, so a NULL column comes back as String.Empty instead of going
			' through GetStringAsString.
			If MyBase.IsColumnNull(ColumnNames.Codigo_Nacao) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_Nacao, "Codigo_Nacao"))
			End If
		End Get
		Set
			' In VB, "=" between strings treats Nothing as equal to an empty string, so assigning
			' Nothing also sets the column to NULL.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Codigo_Nacao)
			Else
				' The converted text goes through the typed Codigo_Nacao setter, so both forms
				' share one write path.
				Me.Codigo_Nacao = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_Nacao As String
		Get
			' NULL comes back as String.Empty, the same mapping as s_Codigo_Nacao.
			If MyBase.IsColumnNull(ColumnNames.Descr_Nacao) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_Nacao, "Descr_Nacao"))
			End If
		End Get
		Set
			' Both an empty string and Nothing set Descr_Nacao to NULL.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descr_Nacao)
			Else
				Me.Descr_Nacao = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' UsrCad_Nacao follows the same NULL and empty mapping. A required column can still be set to
	''' NULL through this setter.
	''' </summary>
	Public Overridable Property s_UsrCad_Nacao As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_Nacao) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_Nacao, "UsrCad_Nacao"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_Nacao)
			Else
				Me.UsrCad_Nacao = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL and empty-string mapping. A non-empty value is parsed by SetDateTimeAsString
	''' before being assigned.
	''' </summary>
	Public Overridable Property s_DataCad_Nacao As String
		Get
			' A NULL date comes back as String.Empty, so callers cannot tell NULL apart from a
			' missing value by the text alone.
			If MyBase.IsColumnNull(ColumnNames.DataCad_Nacao) Then
				Return String.Empty
			Else
				' GetDateTimeAsString produces the text for a date that is present.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Nacao, "DataCad_Nacao"))
			End If
		End Get
		Set
			' Empty text or Nothing clears the date to NULL without parsing.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_Nacao)
			Else
				Me.DataCad_Nacao = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A non-empty value is converted by SetByteAsString to fill a Byte column.
	''' </summary>
	Public Overridable Property s_Anexos_Nacao As String
		Get
			' Same NULL check, applied to the Byte column.
			If MyBase.IsColumnNull(ColumnNames.Anexos_Nacao) Then
				Return String.Empty
			Else
				' GetByteAsString formats the stored byte as text.
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Nacao, "Anexos_Nacao"))
			End If
		End Get
		Set
			' Empty text or Nothing makes the Byte column NULL instead of storing 0.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_Nacao)
			Else
				Me.Anexos_Nacao = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodNacaoRAIS_Nacao As String
		Get
			' The optional string column maps NULL to String.Empty.
			If MyBase.IsColumnNull(ColumnNames.CodNacaoRAIS_Nacao) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodNacaoRAIS_Nacao, "CodNacaoRAIS_Nacao"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodNacaoRAIS_Nacao)
			Else
				Me.CodNacaoRAIS_Nacao = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping for Nacionalidade_Nacao.
	''' </summary>
	Public Overridable Property s_Nacionalidade_Nacao As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Nacionalidade_Nacao) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nacionalidade_Nacao, "Nacionalidade_Nacao"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Nacionalidade_Nacao)
			Else
				Me.Nacionalidade_Nacao = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping for CodBancoCentral_Nacao.
	''' </summary>
	Public Overridable Property s_CodBancoCentral_Nacao As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodBancoCentral_Nacao) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodBancoCentral_Nacao, "CodBancoCentral_Nacao"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodBancoCentral_Nacao)
			Else
				Me.CodBancoCentral_Nacao = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A non-empty value is converted by SetBooleanAsString before being assigned.
	''' </summary>
	Public Overridable Property s_AtInat_Nacao As String
		Get
			' A NULL Bit comes back as String.Empty, not as a false value.
			If MyBase.IsColumnNull(ColumnNames.AtInat_Nacao) Then
				Return String.Empty
			Else
				' GetBooleanAsString formats the stored bit as text.
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AtInat_Nacao, "AtInat_Nacao"))
			End If
		End Get
		Set
			' Empty text or Nothing makes AtInat_Nacao NULL, which AddNew(NacaoInfo) never does
			' for this column.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_Nacao)
			Else
				Me.AtInat_Nacao = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping for ESocial_Nacao.
	''' </summary>
	Public Overridable Property s_ESocial_Nacao As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ESocial_Nacao) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ESocial_Nacao, "ESocial_Nacao"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ESocial_Nacao)
			Else
				Me.ESocial_Nacao = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' One MyFields instance per entity. Its entries are passed as the first argument of every
	''' GetField call in the column properties.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' One Field slot for each of the ten columns, in the same order as ColumnNames and
	''' CreateParameters.
	''' </summary>
	Private Class MyFields
		
		Public Property Codigo_Nacao As Field
		
		Public Property Descr_Nacao As Field
		
		Public Property UsrCad_Nacao As Field
		
		Public Property DataCad_Nacao As Field
		
		Public Property Anexos_Nacao As Field
		
		Public Property CodNacaoRAIS_Nacao As Field
		
		Public Property Nacionalidade_Nacao As Field
		
		Public Property CodBancoCentral_Nacao As Field
		
		Public Property AtInat_Nacao As Field
		
		Public Property ESocial_Nacao As Field
		
	End Class
	#Region "WhereClause"
	''' <summary>
	''' Created on first use and kept for the life of the entity, so conditions accumulate
	''' across calls until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' The clause is bound to this entity, so all conditions it registers go into this
			' entity's Query.
			If myWhereClause Is Nothing Then
				myWhereClause = New WhereClause(Me)
			End If
			Return myWhereClause
		End Get
	End Property
	''' <summary>
	''' Holds Nothing until Where is first read.
	''' </summary>
	Private myWhereClause As WhereClause = Nothing
	
	
	
	''' <summary>
	''' Hidden from COM, like the other clause and name classes in this file. COM clients use
	''' ColumnNamesCOM instead.
	''' </summary>
	<ComVisible(false)>
	Public Class WhereClause
		
		''' <summary>
		''' The entity is kept so the tear-off can reach its Query and QuerySource through this
		''' clause.
		''' </summary>
		Public Sub New (ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Each TearOff property adds a new condition to the query on every access. The cached
		''' properties below add one per column until reset. Using TearOff directly is how the
		''' same column gets a second condition, e.g. a lower and an upper bound.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' One tear-off per clause. It has no state besides the back reference, so sharing
				' it is harmless.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Holds Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		
		''' <summary>
		''' Repeated reads return the same parameter, so setting its value twice does not add a
		''' second condition.
		''' </summary>
		Public ReadOnly Property Codigo_Nacao() As WhereParameter 
			Get
				' The first read goes through TearOff, which registers the parameter in the query.
				' Later reads return that same object, for example to set its value.
				If _Codigo_Nacao_W Is Nothing Then
					_Codigo_Nacao_W = TearOff.Codigo_Nacao
				End If
				Return _Codigo_Nacao_W
			End Get
		End Property
		
		''' <summary>
		''' Cached Codigo_Nacao condition. WhereClauseReset sets it back to Nothing.
		''' </summary>
		Private _Codigo_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Same caching as Codigo_Nacao. The first read registers one equality condition on
		''' Descr_Nacao.
		''' </summary>
		Public ReadOnly Property Descr_Nacao() As WhereParameter 
			Get
				If _Descr_Nacao_W Is Nothing Then
					_Descr_Nacao_W = TearOff.Descr_Nacao
				End If
				Return _Descr_Nacao_W
			End Get
		End Property
		
		Private _Descr_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached UsrCad_Nacao condition, added to the query on first read.
		''' </summary>
		Public ReadOnly Property UsrCad_Nacao() As WhereParameter 
			Get
				If _UsrCad_Nacao_W Is Nothing Then
					_UsrCad_Nacao_W = TearOff.UsrCad_Nacao
				End If
				Return _UsrCad_Nacao_W
			End Get
		End Property
		
		Private _UsrCad_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached DataCad_Nacao condition. Use TearOff.DataCad_Nacao twice for a date range with a
		''' lower and an upper bound.
		''' </summary>
		Public ReadOnly Property DataCad_Nacao() As WhereParameter 
			Get
				If _DataCad_Nacao_W Is Nothing Then
					_DataCad_Nacao_W = TearOff.DataCad_Nacao
				End If
				Return _DataCad_Nacao_W
			End Get
		End Property
		
		Private _DataCad_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached Anexos_Nacao condition, added to the query on first read.
		''' </summary>
		Public ReadOnly Property Anexos_Nacao() As WhereParameter 
			Get
				If _Anexos_Nacao_W Is Nothing Then
					_Anexos_Nacao_W = TearOff.Anexos_Nacao
				End If
				Return _Anexos_Nacao_W
			End Get
		End Property
		
		Private _Anexos_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached CodNacaoRAIS_Nacao condition, added to the query on first read.
		''' </summary>
		Public ReadOnly Property CodNacaoRAIS_Nacao() As WhereParameter 
			Get
				If _CodNacaoRAIS_Nacao_W Is Nothing Then
					_CodNacaoRAIS_Nacao_W = TearOff.CodNacaoRAIS_Nacao
				End If
				Return _CodNacaoRAIS_Nacao_W
			End Get
		End Property
		
		Private _CodNacaoRAIS_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached Nacionalidade_Nacao condition, added to the query on first read.
		''' </summary>
		Public ReadOnly Property Nacionalidade_Nacao() As WhereParameter 
			Get
				If _Nacionalidade_Nacao_W Is Nothing Then
					_Nacionalidade_Nacao_W = TearOff.Nacionalidade_Nacao
				End If
				Return _Nacionalidade_Nacao_W
			End Get
		End Property
		
		Private _Nacionalidade_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached CodBancoCentral_Nacao condition, added to the query on first read.
		''' </summary>
		Public ReadOnly Property CodBancoCentral_Nacao() As WhereParameter 
			Get
				If _CodBancoCentral_Nacao_W Is Nothing Then
					_CodBancoCentral_Nacao_W = TearOff.CodBancoCentral_Nacao
				End If
				Return _CodBancoCentral_Nacao_W
			End Get
		End Property
		
		Private _CodBancoCentral_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached AtInat_Nacao condition, added to the query on first read.
		''' </summary>
		Public ReadOnly Property AtInat_Nacao() As WhereParameter 
			Get
				If _AtInat_Nacao_W Is Nothing Then
					_AtInat_Nacao_W = TearOff.AtInat_Nacao
				End If
				Return _AtInat_Nacao_W
			End Get
		End Property
		
		Private _AtInat_Nacao_W As WhereParameter = Nothing

		
		''' <summary>
		''' Cached ESocial_Nacao condition, added to the query on first read.
		''' </summary>
		Public ReadOnly Property ESocial_Nacao() As WhereParameter 
			Get
				If _ESocial_Nacao_W Is Nothing Then
					_ESocial_Nacao_W = TearOff.ESocial_Nacao
				End If
				Return _ESocial_Nacao_W
			End Get
		End Property
		
		Private _ESocial_Nacao_W As WhereParameter = Nothing

		''' <summary>
		''' The owning entity, shared with the tear-off through its back reference to this clause.
		''' </summary>
		Private _entity As BusinessEntity
	
		''' <summary>
		''' Both the cached parameters and the query's where list must be cleared together.
		''' Clearing only the cache would let the query keep the old conditions. Clearing only
		''' the query would let the properties hand back parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			' The ten cache fields are cleared so the next property read registers a fresh
			' parameter instead of returning one the query no longer holds.
			_Codigo_Nacao_W = Nothing
			_Descr_Nacao_W = Nothing
			_UsrCad_Nacao_W = Nothing
			_DataCad_Nacao_W = Nothing
			_Anexos_Nacao_W = Nothing
			_CodNacaoRAIS_Nacao_W = Nothing
			_Nacionalidade_Nacao_W = Nothing
			_CodBancoCentral_Nacao_W = Nothing
			_AtInat_Nacao_W = Nothing
			_ESocial_Nacao_W = Nothing
			' Clears the query's list, which also removes conditions added straight through
			' TearOff.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Builds a new condition on every read. This is the path for putting several conditions on
		''' one column.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' The clause reference gives access to the entity's Query and QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Codigo_Nacao() As WhereParameter
				Get
					' The new condition uses Equal by default and a fresh ADODB parameter, so two
					' conditions on the same column never share one parameter object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_Nacao, Parameters.Codigo_Nacao, WhereParameter.Operand.Equal)
					' The condition is registered immediately, tied to the table name from
					' QuerySource. Reading this property without using the result still adds a
					' condition.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returned so the caller can set the value or change the operand of the
					' condition just added.
					Return where
				End Get
			End Property

			
			Public ReadOnly Property Descr_Nacao() As WhereParameter
				Get
					' Same construction for Descr_Nacao: a new Equal condition, registered at
					' once.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_Nacao, Parameters.Descr_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property UsrCad_Nacao() As WhereParameter
				Get
					' Same construction for UsrCad_Nacao.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Nacao, Parameters.UsrCad_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property DataCad_Nacao() As WhereParameter
				Get
					' Same construction for DataCad_Nacao. Read it twice with different operands
					' to bound a range.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Nacao, Parameters.DataCad_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property Anexos_Nacao() As WhereParameter
				Get
					' Same construction for Anexos_Nacao.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Nacao, Parameters.Anexos_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property CodNacaoRAIS_Nacao() As WhereParameter
				Get
					' Same construction for CodNacaoRAIS_Nacao.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacaoRAIS_Nacao, Parameters.CodNacaoRAIS_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property Nacionalidade_Nacao() As WhereParameter
				Get
					' Same construction for Nacionalidade_Nacao.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nacionalidade_Nacao, Parameters.Nacionalidade_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property CodBancoCentral_Nacao() As WhereParameter
				Get
					' Same construction for CodBancoCentral_Nacao.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodBancoCentral_Nacao, Parameters.CodBancoCentral_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property AtInat_Nacao() As WhereParameter
				Get
					' Same construction for AtInat_Nacao.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_Nacao, Parameters.AtInat_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property ESocial_Nacao() As WhereParameter
				Get
					' Same construction for ESocial_Nacao.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ESocial_Nacao, Parameters.ESocial_Nacao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			
			''' <summary>
			''' Back reference used to reach the entity's Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Created on first use and kept, so aggregates accumulate until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' The clause is bound to this entity's Query, the same way Where is.
			If myAggregateClause Is Nothing Then
				myAggregateClause = New AggregateClause(Me)
			End If
			Return myAggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Holds Nothing until Aggregate is first read.
	''' </summary>
	Private myAggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Same structure as WhereClause, but it registers aggregate parameters, which carry no
	''' operand.
	''' </summary>
	<ComVisible(false)>
	Public Class AggregateClause
	
		''' <summary>
		''' The entity is kept so the tear-off can reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Each TearOff property adds another aggregate on every access. The cached properties
		''' below add one per column until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' One tear-off per clause, created on demand.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
		
		Public ReadOnly Property Codigo_Nacao() As AggregateParameter 
			Get
				' The first read registers an aggregate on Codigo_Nacao through TearOff. Later
				' reads return the same object.
				If _Codigo_Nacao_W Is Nothing Then
					_Codigo_Nacao_W = TearOff.Codigo_Nacao
				End If
				Return _Codigo_Nacao_W
			End Get
		End Property
		
		Private _Codigo_Nacao_W As AggregateParameter = Nothing

			
		''' <summary>
		''' Cached aggregate on Descr_Nacao, registered on first read.
		''' </summary>
		Public ReadOnly Property Descr_Nacao() As AggregateParameter 
			Get
				If _Descr_Nacao_W Is Nothing Then
					_Descr_Nacao_W = TearOff.Descr_Nacao
				End If
				Return _Descr_Nacao_W
			End Get
		End Property
		
		Private _Descr_Nacao_W As AggregateParameter = Nothing

			
		Public ReadOnly Property UsrCad_Nacao() As AggregateParameter 
			Get
				If _UsrCad_Nacao_W Is Nothing Then
					_UsrCad_Nacao_W = TearOff.UsrCad_Nacao
				End If
				Return _UsrCad_Nacao_W
			End Get
		End Property
		
		Private _UsrCad_Nacao_W As AggregateParameter = Nothing

			
		''' <summary>
		''' Cached aggregate on DataCad_Nacao, registered on first read.
		''' </summary>
		Public ReadOnly Property DataCad_Nacao() As AggregateParameter 
			Get
				If _DataCad_Nacao_W Is Nothing Then
					_DataCad_Nacao_W = TearOff.DataCad_Nacao
				End If
				Return _DataCad_Nacao_W
			End Get
		End Property
		
		Private _DataCad_Nacao_W As AggregateParameter = Nothing

			
		''' <summary>
		''' Cached aggregate on Anexos_Nacao, registered on first read.
		''' </summary>
		Public ReadOnly Property Anexos_Nacao() As AggregateParameter 
			Get
				If _Anexos_Nacao_W Is Nothing Then
					_Anexos_Nacao_W = TearOff.Anexos_Nacao
				End If
				Return _Anexos_Nacao_W
			End Get
		End Property
		
		Private _Anexos_Nacao_W As AggregateParameter = Nothing

			
		Public ReadOnly Property CodNacaoRAIS_Nacao() As AggregateParameter 
			Get
				If _CodNacaoRAIS_Nacao_W Is Nothing Then
					_CodNacaoRAIS_Nacao_W = TearOff.CodNacaoRAIS_Nacao
				End If
				Return _CodNacaoRAIS_Nacao_W
			End Get
		End Property
		
		Private _CodNacaoRAIS_Nacao_W As AggregateParameter = Nothing

			
		Public ReadOnly Property Nacionalidade_Nacao() As AggregateParameter 
			Get
				If _Nacionalidade_Nacao_W Is Nothing Then
					_Nacionalidade_Nacao_W = TearOff.Nacionalidade_Nacao
				End If
				Return _Nacionalidade_Nacao_W
			End Get
		End Property
		
		Private _Nacionalidade_Nacao_W As AggregateParameter = Nothing

			
		Public ReadOnly Property CodBancoCentral_Nacao() As AggregateParameter 
			Get
				If _CodBancoCentral_Nacao_W Is Nothing Then
					_CodBancoCentral_Nacao_W = TearOff.CodBancoCentral_Nacao
				End If
				Return _CodBancoCentral_Nacao_W
			End Get
		End Property
		
		Private _CodBancoCentral_Nacao_W As AggregateParameter = Nothing

			
		''' <summary>
		''' Cached aggregate on AtInat_Nacao, registered on first read.
		''' </summary>
		Public ReadOnly Property AtInat_Nacao() As AggregateParameter 
			Get
				If _AtInat_Nacao_W Is Nothing Then
					_AtInat_Nacao_W = TearOff.AtInat_Nacao
				End If
				Return _AtInat_Nacao_W
			End Get
		End Property
		
		Private _AtInat_Nacao_W As AggregateParameter = Nothing

			
		Public ReadOnly Property ESocial_Nacao() As AggregateParameter 
			Get
				If _ESocial_Nacao_W Is Nothing Then
					_ESocial_Nacao_W = TearOff.ESocial_Nacao
				End If
				Return _ESocial_Nacao_W
			End Get
		End Property
		
		Private _ESocial_Nacao_W As AggregateParameter = Nothing

		''' <summary>
		''' The owning entity, reached by the tear-off through its clause reference.
		''' </summary>
		Private _entity As BusinessEntity
	
		''' <summary>
		''' Same pairing as the where reset: the cached aggregate parameters and the query's
		''' aggregate list are cleared together.
		''' </summary>
		Public Sub AggregateClauseReset() 
	
			' The caches are cleared so later reads register new aggregate parameters.
			_Codigo_Nacao_W = Nothing
			_Descr_Nacao_W = Nothing
			_UsrCad_Nacao_W = Nothing
			_DataCad_Nacao_W = Nothing
			_Anexos_Nacao_W = Nothing
			_CodNacaoRAIS_Nacao_W = Nothing
			_Nacionalidade_Nacao_W = Nothing
			_CodBancoCentral_Nacao_W = Nothing
			_AtInat_Nacao_W = Nothing
			_ESocial_Nacao_W = Nothing
			' Clears the query's aggregate list, including entries added straight through TearOff.
			Me._entity.Query.FlushAggregateParameters()
	
		End Sub
	
		''' <summary>
		''' Every read adds another aggregate, so one column can appear more than once in the
		''' results.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Codigo_Nacao() As AggregateParameter
				Get
					' Only the column name and its parameter are passed. The local is named where,
					' but it holds an aggregate.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_Nacao, Parameters.Codigo_Nacao)
					' Unlike the where tear-off, no table name is passed when the aggregate is
					' registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property Descr_Nacao() As AggregateParameter
				Get
					' Same construction for Descr_Nacao, registered on every read.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Nacao, Parameters.Descr_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property UsrCad_Nacao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Nacao, Parameters.UsrCad_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property DataCad_Nacao() As AggregateParameter
				Get
					' Same construction for DataCad_Nacao, registered on every read.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Nacao, Parameters.DataCad_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property Anexos_Nacao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Nacao, Parameters.Anexos_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property CodNacaoRAIS_Nacao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacaoRAIS_Nacao, Parameters.CodNacaoRAIS_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property Nacionalidade_Nacao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nacionalidade_Nacao, Parameters.Nacionalidade_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property CodBancoCentral_Nacao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodBancoCentral_Nacao, Parameters.CodBancoCentral_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property AtInat_Nacao() As AggregateParameter
				Get
					' Same construction for AtInat_Nacao, registered on every read.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Nacao, Parameters.AtInat_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Public ReadOnly Property ESocial_Nacao() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ESocial_Nacao, Parameters.ESocial_Nacao)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			
			Private _clause as AggregateClause
		End Class
	End Class
		
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each property calls the factory again on every read. The sizes passed are the declared
	''' lengths for VarChar, and 0 is passed for DateTime, TinyInt and Bit.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters 
		
		Public Shared ReadOnly Property Codigo_Nacao As UAUADODB.Parameter
			Get
				' With '@' removed, the parameter name must equal the column name.
				' GetInsertCommand and AddJoinCondition build column text that way, for example
				' "@Codigo_Nacao" becomes "[Codigo_Nacao]".
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Nacao", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descr_Nacao As UAUADODB.Parameter
			Get
				' VarChar(100). The name follows the same '@' plus column name rule.
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_Nacao", SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_Nacao As UAUADODB.Parameter
			Get
				' VarChar(8), matching a required column.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Nacao", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_Nacao As UAUADODB.Parameter
			Get
				' DateTime takes size 0, as the Parameters summary notes.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Nacao", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Nacao As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte property, so the range is 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Nacao", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodNacaoRAIS_Nacao As UAUADODB.Parameter
			Get
				' VarChar(2).
				Return UAUADODBUtil.CriaADODBAParameter("@CodNacaoRAIS_Nacao", SqlDbType.VarChar, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property Nacionalidade_Nacao As UAUADODB.Parameter
			Get
				' VarChar(30).
				Return UAUADODBUtil.CriaADODBAParameter("@Nacionalidade_Nacao", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodBancoCentral_Nacao As UAUADODB.Parameter
			Get
				' VarChar(5).
				Return UAUADODBUtil.CriaADODBAParameter("@CodBancoCentral_Nacao", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_Nacao As UAUADODB.Parameter
			Get
				' Bit matches the Boolean property.
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Nacao", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ESocial_Nacao As UAUADODB.Parameter
			Get
				' VarChar(5).
				Return UAUADODBUtil.CriaADODBAParameter("@ESocial_Nacao", SqlDbType.VarChar, 5)
			End Get
		End Property
		
	End Class
	#End Region	
	
	#Region "ColumnNames"
	
	''' <summary>
	''' Compile-time constants used for NULL checks, NULL writes and building where, aggregate and
	''' join parameters. Each must equal the name in Parameters without '@'.
	''' </summary>
	<ComVisible(false)>
	Public Class ColumnNames
		
		''' <summary>
		''' Also used as the join dictionary key, which TearOffJoinParameter looks up by the same
		''' literal.
		''' </summary>
		Public Const Codigo_Nacao As String = "Codigo_Nacao"
		Public Const Descr_Nacao As String = "Descr_Nacao"
		Public Const UsrCad_Nacao As String = "UsrCad_Nacao"
		Public Const DataCad_Nacao As String = "DataCad_Nacao"
		Public Const Anexos_Nacao As String = "Anexos_Nacao"
		Public Const CodNacaoRAIS_Nacao As String = "CodNacaoRAIS_Nacao"
		Public Const Nacionalidade_Nacao As String = "Nacionalidade_Nacao"
		Public Const CodBancoCentral_Nacao As String = "CodBancoCentral_Nacao"
		Public Const AtInat_Nacao As String = "AtInat_Nacao"
		Public Const ESocial_Nacao As String = "ESocial_Nacao"
		
	End Class
		
	''' <summary>
	''' Exposed to COM so clients without access to the ColumnNames constants can still obtain
	''' the column names.
	''' </summary>
	<ComClass()>
	Public Class NacaoColumnNames
		
		''' <summary>
		''' Repeats the literal from ColumnNames. Both copies have to change together.
		''' </summary>
		Public ReadOnly Property Codigo_Nacao As String
			Get
				Return "Codigo_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property Descr_Nacao As String
			Get
				Return "Descr_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property UsrCad_Nacao As String
			Get
				Return "UsrCad_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property DataCad_Nacao As String
			Get
				Return "DataCad_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property Anexos_Nacao As String
			Get
				Return "Anexos_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property CodNacaoRAIS_Nacao As String
			Get
				Return "CodNacaoRAIS_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property Nacionalidade_Nacao As String
			Get
				Return "Nacionalidade_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property CodBancoCentral_Nacao As String
			Get
				Return "CodBancoCentral_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property AtInat_Nacao As String
			Get
				Return "AtInat_Nacao"		
			End Get	
		End Property
		Public ReadOnly Property ESocial_Nacao As String
			Get
				Return "ESocial_Nacao"		
			End Get	
		End Property
	End Class
		
	#End Region	
	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and gives typed access to its join conditions.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinClause
		
		''' <summary>
		''' All reads and writes go to this JoinParameter. The clause itself only caches references.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off wraps the same JoinParameter as this clause, so conditions added
		''' through either are stored in one place.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off shares this clause's JoinParameter, not the clause itself.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
	
		''' <summary>
		''' Forwards to the JoinParameter so that a column of the joined table is returned in the
		''' results.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes only result columns. Join conditions stay in place.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only derived classes can reach it. The dictionary and the ten cached
		''' references are cleared together so no stale condition is returned.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Codigo_Nacao_J = Nothing
			Me._Descr_Nacao_J = Nothing
			Me._UsrCad_Nacao_J = Nothing
			Me._DataCad_Nacao_J = Nothing
			Me._Anexos_Nacao_J = Nothing
			Me._CodNacaoRAIS_Nacao_J = Nothing
			Me._Nacionalidade_Nacao_J = Nothing
			Me._CodBancoCentral_Nacao_J = Nothing
			Me._AtInat_Nacao_J = Nothing
			Me._ESocial_Nacao_J = Nothing
		End Sub

	
		''' <summary>
		''' Returns the condition stored under the computed key, or creates one. The operand
		''' defaults to Equal.
		''' </summary>
		Public Function AddJoinCondition (ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JoinColumnName As String

			' A Nothing FromJoinClause means the column is not qualified by another joined alias.
			If FromJoinClause Is Nothing Then
				' "@Codigo_Nacao" becomes "Codigo_Nacao". This is the same key the TearOff
				' properties use, so the two paths find each other's conditions.
				JoinColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' For an alias "N2", the key becomes "[N2].[Codigo_Nacao]". That is a different
				' entry from the bare name, so both can coexist.
				JoinColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim jc As JoinCondition

			' An existing entry is returned unchanged. The Operand passed on this call is then
			' ignored, so the first call's operand stays in effect.
			If Me._joinparameter.JoinConditions.ContainsKey (JoinColumnName) Then
				jc = Me._joinparameter.JoinConditions (JoinColumnName)
			Else
				' The new condition passes Nothing as the last argument, whereas the tear-off
				' properties pass the literal "Nacao" there.
				jc = New JoinCondition(JoinColumnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
				' Storing the condition here is what makes later calls with the same key return
				' it.
				Me._joinparameter.AddJoinCondition (jc)
			End If

			Return jc
		End Function

		''' <summary>
		''' Shared with the tear-off created in TearOff.
		''' </summary>
		Private _joinparameter As JoinParameter
	
		Public ReadOnly Property Codigo_Nacao() As JoinCondition
			Get
				' The first read goes through TearOff, which returns an existing condition if the
				' JoinParameter already holds one for this column.
				If _Codigo_Nacao_J Is Nothing Then
					_Codigo_Nacao_J = TearOff.Codigo_Nacao
				End If
				Return _Codigo_Nacao_J
			End Get
		End Property
	
		''' <summary>
		''' ClearJoinConditions sets this cached Codigo_Nacao condition back to Nothing.
		''' </summary>
		Private _Codigo_Nacao_J As JoinCondition = Nothing

			
		''' <summary>
		''' Cached Descr_Nacao join condition, looked up or created through TearOff.
		''' </summary>
		Public ReadOnly Property Descr_Nacao() As JoinCondition
			Get
				If _Descr_Nacao_J Is Nothing Then
					_Descr_Nacao_J = TearOff.Descr_Nacao
				End If
				Return _Descr_Nacao_J
			End Get
		End Property
	
		Private _Descr_Nacao_J As JoinCondition = Nothing

			
		Public ReadOnly Property UsrCad_Nacao() As JoinCondition
			Get
				If _UsrCad_Nacao_J Is Nothing Then
					_UsrCad_Nacao_J = TearOff.UsrCad_Nacao
				End If
				Return _UsrCad_Nacao_J
			End Get
		End Property
	
		Private _UsrCad_Nacao_J As JoinCondition = Nothing

			
		''' <summary>
		''' Cached DataCad_Nacao join condition, looked up or created through TearOff.
		''' </summary>
		Public ReadOnly Property DataCad_Nacao() As JoinCondition
			Get
				If _DataCad_Nacao_J Is Nothing Then
					_DataCad_Nacao_J = TearOff.DataCad_Nacao
				End If
				Return _DataCad_Nacao_J
			End Get
		End Property
	
		Private _DataCad_Nacao_J As JoinCondition = Nothing

			
		Public ReadOnly Property Anexos_Nacao() As JoinCondition
			Get
				If _Anexos_Nacao_J Is Nothing Then
					_Anexos_Nacao_J = TearOff.Anexos_Nacao
				End If
				Return _Anexos_Nacao_J
			End Get
		End Property
	
		Private _Anexos_Nacao_J As JoinCondition = Nothing

			
		Public ReadOnly Property CodNacaoRAIS_Nacao() As JoinCondition
			Get
				If _CodNacaoRAIS_Nacao_J Is Nothing Then
					_CodNacaoRAIS_Nacao_J = TearOff.CodNacaoRAIS_Nacao
				End If
				Return _CodNacaoRAIS_Nacao_J
			End Get
		End Property
	
		Private _CodNacaoRAIS_Nacao_J As JoinCondition = Nothing

			
		Public ReadOnly Property Nacionalidade_Nacao() As JoinCondition
			Get
				If _Nacionalidade_Nacao_J Is Nothing Then
					_Nacionalidade_Nacao_J = TearOff.Nacionalidade_Nacao
				End If
				Return _Nacionalidade_Nacao_J
			End Get
		End Property
	
		Private _Nacionalidade_Nacao_J As JoinCondition = Nothing

			
		Public ReadOnly Property CodBancoCentral_Nacao() As JoinCondition
			Get
				If _CodBancoCentral_Nacao_J Is Nothing Then
					_CodBancoCentral_Nacao_J = TearOff.CodBancoCentral_Nacao
				End If
				Return _CodBancoCentral_Nacao_J
			End Get
		End Property
	
		Private _CodBancoCentral_Nacao_J As JoinCondition = Nothing

			
		''' <summary>
		''' Cached AtInat_Nacao join condition, looked up or created through TearOff.
		''' </summary>
		Public ReadOnly Property AtInat_Nacao() As JoinCondition
			Get
				If _AtInat_Nacao_J Is Nothing Then
					_AtInat_Nacao_J = TearOff.AtInat_Nacao
				End If
				Return _AtInat_Nacao_J
			End Get
		End Property
	
		Private _AtInat_Nacao_J As JoinCondition = Nothing

			
		Public ReadOnly Property ESocial_Nacao() As JoinCondition
			Get
				If _ESocial_Nacao_J Is Nothing Then
					_ESocial_Nacao_J = TearOff.ESocial_Nacao
				End If
				Return _ESocial_Nacao_J
			End Get
		End Property
	
		Private _ESocial_Nacao_J As JoinCondition = Nothing

		''' <summary>
		''' Looks up or creates conditions by the bare column name in the shared JoinParameter.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Keeps the JoinParameter itself. The parameter is named clause, but it is not a
			''' JoinClause.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		
			''' <summary>
			''' Lookup is by the unqualified column name. A second access returns the condition
			''' already stored, not a new one.
			''' </summary>
			Public ReadOnly Property Codigo_Nacao() As JoinCondition
				Get
					' The literal key must equal ColumnNames.Codigo_Nacao, or this lookup and the
					' add below would disagree.
					If _clause.JoinConditions.ContainsKey ("Codigo_Nacao") Then
						Return _clause.JoinConditions ("Codigo_Nacao")
					Else
						' A new Equal condition. The last argument is the table name literal, not
						' QuerySource.
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.Codigo_Nacao, Parameters.Codigo_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						' Once stored, later reads and AddJoinCondition(Nothing,
						' Parameters.Codigo_Nacao) find this same condition.
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property Descr_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("Descr_Nacao") Then
						Return _clause.JoinConditions ("Descr_Nacao")
					Else
						' Same lookup-or-create for Descr_Nacao.
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.Descr_Nacao, Parameters.Descr_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property UsrCad_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("UsrCad_Nacao") Then
						Return _clause.JoinConditions ("UsrCad_Nacao")
					Else
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.UsrCad_Nacao, Parameters.UsrCad_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property DataCad_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("DataCad_Nacao") Then
						Return _clause.JoinConditions ("DataCad_Nacao")
					Else
						' Same lookup-or-create for DataCad_Nacao.
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.DataCad_Nacao, Parameters.DataCad_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property Anexos_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("Anexos_Nacao") Then
						Return _clause.JoinConditions ("Anexos_Nacao")
					Else
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.Anexos_Nacao, Parameters.Anexos_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property CodNacaoRAIS_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("CodNacaoRAIS_Nacao") Then
						Return _clause.JoinConditions ("CodNacaoRAIS_Nacao")
					Else
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.CodNacaoRAIS_Nacao, Parameters.CodNacaoRAIS_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property Nacionalidade_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("Nacionalidade_Nacao") Then
						Return _clause.JoinConditions ("Nacionalidade_Nacao")
					Else
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.Nacionalidade_Nacao, Parameters.Nacionalidade_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property CodBancoCentral_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("CodBancoCentral_Nacao") Then
						Return _clause.JoinConditions ("CodBancoCentral_Nacao")
					Else
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.CodBancoCentral_Nacao, Parameters.CodBancoCentral_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property AtInat_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("AtInat_Nacao") Then
						Return _clause.JoinConditions ("AtInat_Nacao")
					Else
						' Same lookup-or-create for AtInat_Nacao.
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.AtInat_Nacao, Parameters.AtInat_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			Public ReadOnly Property ESocial_Nacao() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey ("ESocial_Nacao") Then
						Return _clause.JoinConditions ("ESocial_Nacao")
					Else
						' Same lookup-or-create for ESocial_Nacao.
						Dim jc As JoinCondition = new JoinCondition(ColumnNames.ESocial_Nacao, Parameters.ESocial_Nacao, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Nacao")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			
			''' <summary>
			''' The JoinParameter shared with the owning JoinClause.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' A list of join parameters with typed indexing by alias.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an alias that is not present. A new JoinClause is built on every
		''' read, so its cached conditions do not carry over between reads. Conditions already
		''' added stay in the underlying JoinParameter and are found again by name.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Checking Contains first lets a missing alias return Nothing.
				If Not MyBase.Contains(JoinedAlias) Then Return Nothing
				' A fresh wrapper around the stored JoinParameter.
				Return new JoinClause(MyBase.Item(JoinedAlias))
			End Get
		End Property
	End Class		

	''' <summary>
	''' Holds Nothing until Joins is first read.
	''' </summary>
	Private myJoins As JoinsProxy = Nothing
	
	''' <summary>
	''' SetJoins runs only when the proxy is first created, so the query and this property
	''' always share one list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get 
			If myJoins Is Nothing Then
				myJoins = new JoinsProxy
				' Registers the proxy with the query so joins added through it take part in the
				' generated SQL.
				MyBase.Query.SetJoins(myJoins)
			End If
			Return myJoins
		End Get
	End Property
	
	#End Region

       ''' <summary>
       ''' Builds a positional INSERT, so parameter order and column order must match.
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As Command
           Dim cmd = New Command()

           Dim strSQLFieldsList As New System.Text.StringBuilder
           Dim strSQLParamsList As New System.Text.StringBuilder
           ' Plain text command. The "?" marks are filled by position from cmd.Parameters.
           cmd.CommandType = CommandTypeEnum.adCmdText

           ' Fills the command with the ten column parameters in their fixed order.
           CreateParameters(cmd)

           For Each param As Parameter In cmd.Parameters
               strSQLFieldsList.Append("[")
               ' The '@' is stripped to get the column name, for example "@Descr_Nacao" becomes
               ' "[Descr_Nacao],".
               strSQLFieldsList.Append(param.Name.Replace("@", ""))
               strSQLFieldsList.Append("],")

               ' One "?" per parameter, kept in step with the column list built above.
               strSQLParamsList.Append("?,")
           Next
           ' Column list and "?" list are built from the same parameter loop, so each placeholder
           ' lines up by position with its column. With the ten parameters from CreateParameters
           ' this gives "[Codigo_Nacao],...,[ESocial_Nacao]" and ten "?" marks. ToString(0,
           ' Length - 1) drops the trailing comma. That is only valid because CreateParameters
           ' never leaves the list empty; with no parameters the length would be -1.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
            strSQLFieldsList.ToString(0, strSQLFieldsList.Length - 1),
            strSQLParamsList.ToString(0, strSQLParamsList.Length - 1))
           ' The parameters are returned with the command, without values. The caller supplies
           ' them.
           Return cmd
       End Function

       ''' <summary>
       ''' Uses the same parameter list as the insert. The SQL text itself comes from the base
       ''' class.
       ''' </summary>
       Protected Overrides Function GetUpdateCommand() As Command
           Dim cmd As New Command
           cmd.CommandType = CommandTypeEnum.adCmdText

           CreateParameters(cmd)

           ' GetSQLUpdate builds the text from the parameters just appended, so their order is set
           ' by CreateParameters.
           cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

           Return cmd
       End Function

       ''' <summary>
       ''' Only the key parameter is appended. The parameter declarations come first, followed by
       ''' the DELETE filtered on the primary key.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As Command
           Dim strSQLWhere = New StringBuilder

           Dim cmd As New Command

           cmd.CommandType = CommandTypeEnum.adCmdText

           ' Only the key parameter is needed, because the DELETE filters on the key alone.
           cmd.Parameters.Append (Parameters.Codigo_Nacao)
           ' Uses the overload that takes a Command, unlike the dictionary overload used in
           ' LoadByPrimaryKey.
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           ' Appended after the declarations, giving "DELETE FROM [Nacao] WHERE " followed by the
           ' key filter.
           cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

           Return cmd
       End Function

       ''' <summary>
       ''' The append order here sets the column order of the INSERT text and of the parameters
       ''' passed to GetSQLUpdate. Add or move columns here only, never in the builders.
       ''' </summary>
       Private Sub CreateParameters(ByVal cmd As Command)
           
           ' The key comes first, so it is the first column and the first "?" in the INSERT.
           cmd.Parameters.Append(Parameters.Codigo_Nacao)
		cmd.Parameters.Append(Parameters.Descr_Nacao)
		cmd.Parameters.Append(Parameters.UsrCad_Nacao)
		cmd.Parameters.Append(Parameters.DataCad_Nacao)
		cmd.Parameters.Append(Parameters.Anexos_Nacao)
		cmd.Parameters.Append(Parameters.CodNacaoRAIS_Nacao)
		cmd.Parameters.Append(Parameters.Nacionalidade_Nacao)
		cmd.Parameters.Append(Parameters.CodBancoCentral_Nacao)
		cmd.Parameters.Append(Parameters.AtInat_Nacao)
		cmd.Parameters.Append(Parameters.ESocial_Nacao)

       End Sub

       ''' <summary>
       ''' Single-column key. It must name the same column as the key parameter used in
       ''' LoadByPrimaryKey and GetDeleteCommand.
       ''' </summary>
       Protected Overrides Function GetPrimaryKeyFields() As String()
           ' Returns one element, so every key lookup here uses only Codigo_Nacao.
           Return New String() {"Codigo_Nacao"}
       End Function
       
       ''' <summary>
       ''' Positions the cursor by stepping from the first row. An Index of 0 or less stays on the
       ''' first row. An Index from 1 to RowCount - 1 steps Index times, e.g. 3 lands on the fourth
       ''' row. An Index of RowCount or more steps RowCount - 1 times and ends on the last row.
       ''' </summary>
       Public Overloads Sub Item(ByVal Index As Integer)
           ' With RowCount 5 and Index 7, the loop runs from 0 to 3, so there are four moves and
           ' the cursor ends on the fifth row. With RowCount 0 and Index 0 this branch is taken
           ' and the loop does not run.
           If Index >= MyBase.RowCount Then
               MyBase.Rewind()
               For i As Integer = 0 To MyBase.RowCount - 2
                   MyBase.MoveNext()
               Next
           ElseIf Index <= 0 Then
               ' A negative Index is treated the same as 0.
               MyBase.Rewind()
           Else
               MyBase.Rewind()
               ' With Index 2, this runs for i = 0 and 1, so there are two moves and the cursor
               ' ends on the third row.
               For i As Integer = 0 To Index - 1
                   MyBase.MoveNext()
               Next
           End If
       End Sub
	
	''' <summary>
	''' The only check run is the required-field check. The Catch uses Throw without an argument,
	''' which rethrows the same exception with its stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objNacaoInfo As NacaoInfo)
		Try
			
			Me.ValidaDadosNotNull(objNacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Called at the start of both Delete overloads with the key value.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Codigo_Nacao As String)
	
	End Sub
	
	''' <summary>
	''' Every missing required field is collected first. One exception then names all of them,
	''' e.g. "Codigo_Nacao,Descr_Nacao," including the trailing comma. No exception is thrown
	''' when the list stays empty.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objNacaoInfo As NacaoInfo)
		
		' Collects missing field names, each followed by a comma.
		Dim campo As String = ""
		Try
			
			' Only Nothing counts as missing. An empty string passes this check.
			If objNacaoInfo.Codigo_Nacao Is Nothing Then
				campo &= "Codigo_Nacao,"
			End If
			If objNacaoInfo.Descr_Nacao Is Nothing Then
				campo &= "Descr_Nacao,"
			End If
			If objNacaoInfo.UsrCad_Nacao Is Nothing Then
				campo &= "UsrCad_Nacao,"
			End If
			If objNacaoInfo.DataCad_Nacao = "#12:00:00 AM#" Then
				campo &= "DataCad_Nacao,"
			End If
			' With only Descr_Nacao missing, campo is "Descr_Nacao," and that text is passed to
			' the exception.
			If campo <> "" Then
				' The first argument is an empty string, and the second lists every missing field.
				Throw New ExceptionValoresInvalidos("", campo)
			End If
		Catch ex As Exception
			Throw
		End Try			
	
	End Sub
	
	''' <summary>
	''' If rows are loaded and one has the same primary key, that row is reused and overwritten.
	''' Otherwise a new row is appended, and always when nothing is loaded. Validation runs
	''' first, so a missing required field throws before any row is touched.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objNacaoInfo As NacaoInfo)
		Try
			
			' Runs before any cursor movement, so a failed check leaves the cursor and the rows
			' unchanged.
			Me.ValidaDados(objNacaoInfo)

			' An empty set skips the key search and appends a row directly.
			If (MyBase.RowCount <> 0) Then
			
				' Moves the DefaultView cursor to the row with the same key, or to EOF when no row
				' matches.
				MyBase.FindByPrimaryKey(objNacaoInfo)
				
				' EOF means no loaded row matches, so a new row is appended and the values below
				' fill it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			
			Else
			
				MyBase.AddNew()
			
			End If
		
			' The required columns are copied without NULL checks because validation has already
			' rejected missing ones.
			Me.Codigo_Nacao = objNacaoInfo.Codigo_Nacao
		
			Me.Descr_Nacao = objNacaoInfo.Descr_Nacao
		
			Me.UsrCad_Nacao = objNacaoInfo.UsrCad_Nacao
		
			Me.DataCad_Nacao = objNacaoInfo.DataCad_Nacao
		
			' Optional columns: a NULL in the info object becomes NULL in the row, not the
			' type's default value.
			If objNacaoInfo.IsColumnNull(objNacaoInfo.ColumnNames().Anexos_Nacao) then
				' The column name comes from the info object's ColumnNames, so it must equal this
				' entity's column name.
				MyBase.SetColumnNull(objNacaoInfo.ColumnNames().Anexos_Nacao)
			Else
				Me.Anexos_Nacao = objNacaoInfo.Anexos_Nacao
			End If
			If objNacaoInfo.IsColumnNull(objNacaoInfo.ColumnNames().CodNacaoRAIS_Nacao) then
				' The same NULL-preserving copy for CodNacaoRAIS_Nacao.
				MyBase.SetColumnNull(objNacaoInfo.ColumnNames().CodNacaoRAIS_Nacao)
			Else
				Me.CodNacaoRAIS_Nacao = objNacaoInfo.CodNacaoRAIS_Nacao
			End If
			If objNacaoInfo.IsColumnNull(objNacaoInfo.ColumnNames().Nacionalidade_Nacao) then
				' The same NULL-preserving copy for Nacionalidade_Nacao.
				MyBase.SetColumnNull(objNacaoInfo.ColumnNames().Nacionalidade_Nacao)
			Else
				Me.Nacionalidade_Nacao = objNacaoInfo.Nacionalidade_Nacao
			End If
			If objNacaoInfo.IsColumnNull(objNacaoInfo.ColumnNames().CodBancoCentral_Nacao) then
				' The same NULL-preserving copy for CodBancoCentral_Nacao.
				MyBase.SetColumnNull(objNacaoInfo.ColumnNames().CodBancoCentral_Nacao)
			Else
				Me.CodBancoCentral_Nacao = objNacaoInfo.CodBancoCentral_Nacao
			End If
		
			' AtInat_Nacao is always copied, with no NULL check, unlike the other optional
			' columns.
			Me.AtInat_Nacao = objNacaoInfo.AtInat_Nacao
		
			If objNacaoInfo.IsColumnNull(objNacaoInfo.ColumnNames().ESocial_Nacao) then
				' The same NULL-preserving copy for ESocial_Nacao.
				MyBase.SetColumnNull(objNacaoInfo.ColumnNames().ESocial_Nacao)
			Else
				Me.ESocial_Nacao = objNacaoInfo.ESocial_Nacao
			End If
			
		Catch ex As Exception
			' Rethrows without wrapping, so the caller sees the original exception.
			Throw
		End Try		
	End Sub
	
	''' <summary>
	''' Required fields are checked before the base insert, so an incomplete object never
	''' reaches the database.
	''' </summary>
	Public Sub Insert(ByVal objNacaoInfo As NacaoInfo)
		Try
			
			' A missing required field throws here, so MyBase.Insert is never called for an
			' incomplete object.
			Me.ValidaDados(objNacaoInfo)

			' The base insert receives the same info object that passed validation.
			MyBase.Insert(objNacaoInfo)	
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Same required-field check as Insert, applied before the update.
	''' </summary>
	Public Sub Alter(ByVal objNacaoInfo As NacaoInfo)
		Try
			
			' The same required-field rule applies to updates, so an update cannot clear a
			' required field to Nothing.
			Me.ValidaDados(objNacaoInfo)
			
			MyBase.Alter(objNacaoInfo)	
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an info object holding only the key, which is all the delete needs.
	''' </summary>
	Public Overloads Sub Delete(ByVal Codigo_Nacao As String)
		Try
			
			' Runs before the info object is built, using the raw key.
			Me.ValidaDELETE(Codigo_Nacao)
			
			Dim objInfo As New NacaoInfo
			' Only the key is set. The other fields keep the defaults of a new NacaoInfo.
			objInfo.Codigo_Nacao = Codigo_Nacao
			
			' Hands off to the overload below, which deletes in the database and then from the
			' loaded rows.
			Delete(objInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' The record is deleted in the database first. Then the matching row, if loaded, is
	''' removed from the local rows. Position and filter are saved before the lookup and
	''' restored after it, so the caller's cursor and filter are the same as before the call.
	''' </summary>
	Public Overloads Sub Delete(ByVal objNacaoInfo As NacaoInfo)
		
		Dim objNacao As New Nacao
			
		Try
			
			' Receives only the key from the info object.
			Me.ValidaDELETE(objNacaoInfo.Codigo_Nacao)

			' The database delete runs before the local rows are looked at.
			MyBase.Delete(objNacaoInfo)
			
			' With no rows loaded, there is nothing local to remove, so the save, find and restore
			' are skipped.
			If (MyBase.RowCount <> 0) Then
			
				' Must be called before FindByPrimaryKey moves the cursor, so that the position
				' can be put back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
			
				' A copy holding only the key, so the lookup depends on nothing else in the
				' caller's object.
				Dim tmpInfo As New NacaoInfo
				tmpInfo.Codigo_Nacao = objNacaoInfo.Codigo_Nacao
			
				' Leaves the cursor on the matching row, or at EOF when the key is not loaded.
				MyBase.FindByPrimaryKey(tmpInfo)
			
				' A key that is not among the loaded rows leaves them untouched. The database
				' delete has already run by then.
				If Not Me.DefaultView.EOF Then
					' Removes only the current row, which is the one the key lookup just found.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' The local delete is accepted at once, so the removed row does not stay
					' pending and is not sent to the database again.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				' Restores the cursor and filter saved above, whether or not a row was removed.
				MyBase.RestaurarPosicaoFiltro()
				
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Returns a new info object on every call. Changing it does not change the row.
	''' </summary>
	Public Function GetInfoData() As NacaoInfo
		Dim objNacaoInfo As New NacaoInfo
		
		' The info object is returned with no fields set when there is no current row, that
		' is, when BOF or EOF is true.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The required columns are copied without NULL checks.
			objNacaoInfo.Codigo_Nacao = Me.Codigo_Nacao
		
			objNacaoInfo.Descr_Nacao = Me.Descr_Nacao
		
			objNacaoInfo.UsrCad_Nacao = Me.UsrCad_Nacao
		
			objNacaoInfo.DataCad_Nacao = Me.DataCad_Nacao
		
			' Optional columns are copied only when not NULL, so a NULL leaves the info object's
			' default in place. Here the names are literals, not ColumnNames constants.
			If Not MyBase.IsColumnNull("Anexos_Nacao") Then
				objNacaoInfo.Anexos_Nacao = Me.Anexos_Nacao
			End If
			If Not MyBase.IsColumnNull("CodNacaoRAIS_Nacao") Then
				objNacaoInfo.CodNacaoRAIS_Nacao = Me.CodNacaoRAIS_Nacao
			End If
			If Not MyBase.IsColumnNull("Nacionalidade_Nacao") Then
				objNacaoInfo.Nacionalidade_Nacao = Me.Nacionalidade_Nacao
			End If
			If Not MyBase.IsColumnNull("CodBancoCentral_Nacao") Then
				objNacaoInfo.CodBancoCentral_Nacao = Me.CodBancoCentral_Nacao
			End If
		
			' Copied without a NULL check, the same as in AddNew(NacaoInfo).
			objNacaoInfo.AtInat_Nacao = Me.AtInat_Nacao
		
			If Not MyBase.IsColumnNull("ESocial_Nacao") Then
				objNacaoInfo.ESocial_Nacao = Me.ESocial_Nacao
			End If
		End If	
		
		' When there is no current row, the object is returned with no fields set.
		Return objNacaoInfo
	End Function
End Class
