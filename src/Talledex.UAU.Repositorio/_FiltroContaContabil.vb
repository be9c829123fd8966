' Maps rows of the FiltroContaContabil source onto typed properties over a recordset kept by the
' SqlClientEntity base, and builds the SQL text for loading, inserting, updating and deleting
' those rows. LoadAll and LoadByPrimaryKey fill the recordset through LoadFromSql. The typed
' properties then read and write the current row, and the s_ string properties map an empty string
' to a database null. Where, Aggregate and Joins add conditions to the base's shared Query object,
' and each clause caches one parameter per column until it is reset. The Info-based AddNew, Insert
' and Alter validate first, rejecting a Nothing ContaInicial_fcc or UserFiltro_fcc. The primary
' key spans five columns: Ano_fcc, ContaInicial_fcc, Mascara_fcc, Relatorio_fcc and
' UserFiltro_fcc.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' You should not use this class directly. Extend or Aggregate with this class.
''' </summary> 
Public MustInherit Class _FiltroContaContabil
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Every typed property passes its slot to the base's GetField
	''' together with the column name, so the slot and the ColumnNames constant must stay paired.
	''' </summary>
	Private fields As New MyFields

	Public Sub New()
		' QuerySource is the table name used by every statement built here (LoadAll,
		' LoadByPrimaryKey, insert and delete). It is also the table key under which the where
		' tear-offs register their parameters.
		Me.QuerySource = "FiltroContaContabil"
	End Sub

	''' <summary>
	''' Only delegates to the base. The Info overload further down decides whether to call this or
	''' to overwrite a row that is already loaded.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' Selects every row and column of QuerySource with no parameters, since criteria is Nothing.
	''' The Boolean returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim criteria As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, criteria, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The arguments come in alphabetical order, as in GetPrimaryKeyFields, but the dictionary
	''' below is filled in a different order, starting with Mascara_fcc. Each Parameters property
	''' returns a new parameter object, which serves as the dictionary key, and the argument is
	''' stored as its value.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Ano_fcc As Short, ByVal ContaInicial_fcc As String, ByVal Mascara_fcc As Short, ByVal Relatorio_fcc As Byte, ByVal UserFiltro_fcc As String) As Boolean

		Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim sqlWhere As String = ""

		parameters.Add(_FiltroContaContabil.Parameters.Mascara_fcc, Mascara_fcc)
		parameters.Add(_FiltroContaContabil.Parameters.Ano_fcc, Ano_fcc)
		parameters.Add(_FiltroContaContabil.Parameters.ContaInicial_fcc, ContaInicial_fcc)
		parameters.Add(_FiltroContaContabil.Parameters.UserFiltro_fcc, UserFiltro_fcc)
		parameters.Add(_FiltroContaContabil.Parameters.Relatorio_fcc, Relatorio_fcc)

		' The parameter dictionary is turned into SQL text that is placed in front of the SELECT,
		' so the key values reach the statement through that prefix rather than through literals.
		Dim sqlDeclarationParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' sqlWhere is still empty at this point, so the text built here ends with "WHERE ". The
		' key condition is appended only in the LoadFromSql call below.
		sqlDeclarationParameters = sqlDeclarationParameters & "SELECT * FROM [" & QuerySource & "] WHERE " & sqlWhere

		' The primary-key condition comes from the base and is joined to the text that already
		' ends in "WHERE ".
		sqlWhere = MyBase.GetWherePrimaryKey


		' The dictionary is passed along with the text so the base can bind the five key values
		' when it runs the query.
		Return MyBase.LoadFromSql(sqlDeclarationParameters & sqlWhere, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance afterwards.
	''' ColumnNames is marked ComVisible(False), so this ComClass wrapper is the route by which COM
	''' clients get the same strings.
	''' </summary>
	Public Function ColumnNamesCOM() As FiltroContaContabilColumnNames

		If tc Is Nothing Then
			tc = New FiltroContaContabilColumnNames
		End If
		Return tc

	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. It stays Nothing until the first call.
	''' </summary>
	Private tc As FiltroContaContabilColumnNames

	''' <summary>
	''' Short matches the SmallInt type that Parameters gives this column. The getter and setter
	''' both go through GetField, so they act on whichever row the recordset cursor is on.
	''' </summary>
	Public Overridable Property Mascara_fcc() As Short

		Get

			' GetShort converts the raw field value. What it returns for a null column is decided
			' by the base, which is why s_Mascara_fcc checks IsColumnNull first.
			Return MyBase.GetShort(MyBase.GetField(fields.Mascara_fcc, ColumnNames.Mascara_fcc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Mascara_fcc, ColumnNames.Mascara_fcc), Value)
		End Set
	End Property

	Public Overridable Property Ano_fcc() As Short

		Get

			Return MyBase.GetShort(MyBase.GetField(fields.Ano_fcc, ColumnNames.Ano_fcc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Ano_fcc, ColumnNames.Ano_fcc), Value)
		End Set
	End Property

	''' <summary>
	''' A string key column whose parameter is VarChar 25. ValidaDadosNotNull rejects an Info whose
	''' value here is Nothing, but it accepts an empty string.
	''' </summary>
	Public Overridable Property ContaInicial_fcc() As String

		Get

			Return MyBase.GetString(MyBase.GetField(fields.ContaInicial_fcc, ColumnNames.ContaInicial_fcc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ContaInicial_fcc, ColumnNames.ContaInicial_fcc), Value)
		End Set
	End Property

	''' <summary>
	''' A string key column whose parameter is VarChar 8. Like ContaInicial_fcc, it is checked for
	''' Nothing before an insert, an alter or an AddNew.
	''' </summary>
	Public Overridable Property UserFiltro_fcc() As String

		Get

			Return MyBase.GetString(MyBase.GetField(fields.UserFiltro_fcc, ColumnNames.UserFiltro_fcc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UserFiltro_fcc, ColumnNames.UserFiltro_fcc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so the values range from 0 to 255.
	''' </summary>
	Public Overridable Property Relatorio_fcc() As Byte

		Get

			Return MyBase.GetByte(MyBase.GetField(fields.Relatorio_fcc, ColumnNames.Relatorio_fcc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Relatorio_fcc, ColumnNames.Relatorio_fcc), Value)
		End Set
	End Property

	''' <summary>
	''' Not part of the key. AddNew and GetInfoData treat it as nullable, setting or copying it only
	''' when the Info or the row holds a value.
	''' </summary>
	Public Overridable Property ContaFinal_plc() As String

		Get

			Return MyBase.GetString(MyBase.GetField(fields.ContaFinal_plc, ColumnNames.ContaFinal_plc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ContaFinal_plc, ColumnNames.ContaFinal_plc), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean matches the Bit parameter. AddNew and GetInfoData copy it without a null check,
	''' unlike the two nullable string columns.
	''' </summary>
	Public Overridable Property UtilizarFiltro_fcc() As Boolean

		Get

			Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarFiltro_fcc, ColumnNames.UtilizarFiltro_fcc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.UtilizarFiltro_fcc, ColumnNames.UtilizarFiltro_fcc), Value)
		End Set
	End Property

	''' <summary>
	''' Not part of the key. Its parameter is VarChar 50, and it is handled as nullable in AddNew
	''' and GetInfoData, like ContaFinal_plc.
	''' </summary>
	Public Overridable Property DescricaoFiltro_fcc() As String

		Get

			Return MyBase.GetString(MyBase.GetField(fields.DescricaoFiltro_fcc, ColumnNames.DescricaoFiltro_fcc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescricaoFiltro_fcc, ColumnNames.DescricaoFiltro_fcc), Value)
		End Set
	End Property

	''' <summary>
	''' A text view of Mascara_fcc. A null column reads as String.Empty, and writing String.Empty
	''' makes the column null. In VB the "=" string comparison treats Nothing as equal to "", so
	''' assigning Nothing also sets the column to null.
	''' </summary>
	Public Overridable Property s_Mascara_fcc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.Mascara_fcc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Mascara_fcc, ColumnNames.Mascara_fcc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Mascara_fcc)
			Else
				' Non-empty text is converted by SetShortAsString and then stored through the
				' typed setter. For example, "7" stores 7, and reading it back gives the base's
				' string form of 7. Text that is not a number is handled by the base's conversion.
				Me.Mascara_fcc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Works like s_Mascara_fcc: an empty string and null stand for each other. Setting "" and then
	''' reading back returns "" rather than "0".
	''' </summary>
	Public Overridable Property s_Ano_fcc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.Ano_fcc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Ano_fcc, ColumnNames.Ano_fcc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Ano_fcc)
			Else
				Me.Ano_fcc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a string column, the empty string cannot be stored as a real value through this
	''' property, because "" always becomes null. Use ContaInicial_fcc directly to store an empty
	''' string.
	''' </summary>
	Public Overridable Property s_ContaInicial_fcc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.ContaInicial_fcc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaInicial_fcc, ColumnNames.ContaInicial_fcc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ContaInicial_fcc)
			Else
				Me.ContaInicial_fcc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same rule as s_ContaInicial_fcc: assigning "" or Nothing makes UserFiltro_fcc null instead
	''' of an empty string.
	''' </summary>
	Public Overridable Property s_UserFiltro_fcc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.UserFiltro_fcc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UserFiltro_fcc, ColumnNames.UserFiltro_fcc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UserFiltro_fcc)
			Else
				Me.UserFiltro_fcc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reads go through GetByteAsString and writes through SetByteAsString. The byte range of 0 to
	''' 255 limits which text can be stored.
	''' </summary>
	Public Overridable Property s_Relatorio_fcc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.Relatorio_fcc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Relatorio_fcc, ColumnNames.Relatorio_fcc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Relatorio_fcc)
			Else
				Me.Relatorio_fcc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing "" makes the column null, which is also the state that AddNew copies when the Info
	''' marks ContaFinal_plc as null.
	''' </summary>
	Public Overridable Property s_ContaFinal_plc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.ContaFinal_plc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaFinal_plc, ColumnNames.ContaFinal_plc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ContaFinal_plc)
			Else
				Me.ContaFinal_plc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text form of the Bit column. Which strings SetBooleanAsString accepts as true or false
	''' is decided by the base.
	''' </summary>
	Public Overridable Property s_UtilizarFiltro_fcc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.UtilizarFiltro_fcc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UtilizarFiltro_fcc, ColumnNames.UtilizarFiltro_fcc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UtilizarFiltro_fcc)
			Else
				Me.UtilizarFiltro_fcc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Empty text stands for null here as well, so an empty description and a missing description
	''' look the same through this property.
	''' </summary>
	Public Overridable Property s_DescricaoFiltro_fcc() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.DescricaoFiltro_fcc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescricaoFiltro_fcc, ColumnNames.DescricaoFiltro_fcc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescricaoFiltro_fcc)
			Else
				Me.DescricaoFiltro_fcc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#Region "WhereParameter TearOff's"
	''' <summary>
	''' Builds equality conditions on the entity's Query. Each column property returns a
	''' WhereParameter that is created and registered on first access and then cached. Reading
	''' Where.Ano_fcc twice therefore adds one condition. Reading TearOff.Ano_fcc twice adds two
	''' separate conditions, for example two bounds on the same column.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
	
			''' <summary>
			''' Created lazily and then shared by every cached column property of this clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "TearOff's class"
			<ComVisible(False)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
					''' <summary>
					''' Every read of this property creates a new WhereParameter and adds it to the
					''' Query under QuerySource with the Equal operand. Reading it has a side
					''' effect, and repeated reads stack up conditions.
					''' </summary>
					Public ReadOnly Property Mascara_fcc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Mascara_fcc, Parameters.Mascara_fcc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Ano_fcc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_fcc, Parameters.Ano_fcc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ContaInicial_fcc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaInicial_fcc, Parameters.ContaInicial_fcc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UserFiltro_fcc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.UserFiltro_fcc, Parameters.UserFiltro_fcc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Relatorio_fcc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Relatorio_fcc, Parameters.Relatorio_fcc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ContaFinal_plc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaFinal_plc, Parameters.ContaFinal_plc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UtilizarFiltro_fcc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarFiltro_fcc, Parameters.UtilizarFiltro_fcc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DescricaoFiltro_fcc() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DescricaoFiltro_fcc, Parameters.DescricaoFiltro_fcc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property


				''' <summary>
				''' The owning clause. Through it the tear-off reaches the entity's Query and
				''' QuerySource.
				''' </summary>
				Private _clause As WhereClause

	
			End Class
			#End Region	

			''' <summary>
			''' Uses the tear-off only when the cache is empty, so repeated reads return the same
			''' registered parameter instead of adding new ones.
			''' </summary>
			Public ReadOnly Property Mascara_fcc() As WhereParameter 
				Get
					If Me._Mascara_fcc_W Is Nothing Then
						Me._Mascara_fcc_W = TearOff.Mascara_fcc
					End If
					Return Me._Mascara_fcc_W
				End Get
			End Property

			Public ReadOnly Property Ano_fcc() As WhereParameter 
				Get
					If Me._Ano_fcc_W Is Nothing Then
						Me._Ano_fcc_W = TearOff.Ano_fcc
					End If
					Return Me._Ano_fcc_W
				End Get
			End Property

			Public ReadOnly Property ContaInicial_fcc() As WhereParameter 
				Get
					If Me._ContaInicial_fcc_W Is Nothing Then
						Me._ContaInicial_fcc_W = TearOff.ContaInicial_fcc
					End If
					Return Me._ContaInicial_fcc_W
				End Get
			End Property

			Public ReadOnly Property UserFiltro_fcc() As WhereParameter 
				Get
					If Me._UserFiltro_fcc_W Is Nothing Then
						Me._UserFiltro_fcc_W = TearOff.UserFiltro_fcc
					End If
					Return Me._UserFiltro_fcc_W
				End Get
			End Property

			Public ReadOnly Property Relatorio_fcc() As WhereParameter 
				Get
					If Me._Relatorio_fcc_W Is Nothing Then
						Me._Relatorio_fcc_W = TearOff.Relatorio_fcc
					End If
					Return Me._Relatorio_fcc_W
				End Get
			End Property

			Public ReadOnly Property ContaFinal_plc() As WhereParameter 
				Get
					If Me._ContaFinal_plc_W Is Nothing Then
						Me._ContaFinal_plc_W = TearOff.ContaFinal_plc
					End If
					Return Me._ContaFinal_plc_W
				End Get
			End Property

			Public ReadOnly Property UtilizarFiltro_fcc() As WhereParameter 
				Get
					If Me._UtilizarFiltro_fcc_W Is Nothing Then
						Me._UtilizarFiltro_fcc_W = TearOff.UtilizarFiltro_fcc
					End If
					Return Me._UtilizarFiltro_fcc_W
				End Get
			End Property

			Public ReadOnly Property DescricaoFiltro_fcc() As WhereParameter 
				Get
					If Me._DescricaoFiltro_fcc_W Is Nothing Then
						Me._DescricaoFiltro_fcc_W = TearOff.DescricaoFiltro_fcc
					End If
					Return Me._DescricaoFiltro_fcc_W
				End Get
			End Property

			''' <summary>
			''' Per-column caches filled on first access. WhereClauseReset clears them.
			''' </summary>
			Private _Mascara_fcc_W As WhereParameter = Nothing
			Private _Ano_fcc_W As WhereParameter = Nothing
			Private _ContaInicial_fcc_W As WhereParameter = Nothing
			Private _UserFiltro_fcc_W As WhereParameter = Nothing
			Private _Relatorio_fcc_W As WhereParameter = Nothing
			Private _ContaFinal_plc_W As WhereParameter = Nothing
			Private _UtilizarFiltro_fcc_W As WhereParameter = Nothing
			Private _DescricaoFiltro_fcc_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave the old conditions in the
		''' Query. Flushing only the Query would leave cached parameters that later reads return but
		''' that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Mascara_fcc_W = Nothing
			Me._Ano_fcc_W = Nothing
			Me._ContaInicial_fcc_W = Nothing
			Me._UserFiltro_fcc_W = Nothing
			Me._Relatorio_fcc_W = Nothing
			Me._ContaFinal_plc_W = Nothing
			Me._UtilizarFiltro_fcc_W = Nothing
			Me._DescricaoFiltro_fcc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created once per entity, so every caller shares the same caches and the same underlying
	''' Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause, but registers AggregateParameter objects through
	''' AddAggregateParameter. No table name or operand is passed.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
	
			''' <summary>
			''' Created lazily and shared by the cached properties below.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "AggregateParameter TearOff's"
			<ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			
					''' <summary>
					''' Each read creates and registers a new aggregate parameter. The local
					''' variable is named where but holds an aggregate.
					''' </summary>
					Public ReadOnly Property Mascara_fcc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mascara_fcc, Parameters.Mascara_fcc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Ano_fcc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_fcc, Parameters.Ano_fcc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ContaInicial_fcc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaInicial_fcc, Parameters.ContaInicial_fcc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UserFiltro_fcc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UserFiltro_fcc, Parameters.UserFiltro_fcc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Relatorio_fcc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Relatorio_fcc, Parameters.Relatorio_fcc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ContaFinal_plc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaFinal_plc, Parameters.ContaFinal_plc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UtilizarFiltro_fcc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizarFiltro_fcc, Parameters.UtilizarFiltro_fcc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DescricaoFiltro_fcc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescricaoFiltro_fcc, Parameters.DescricaoFiltro_fcc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property


				''' <summary>
				''' Back-reference used to reach the entity's Query.
				''' </summary>
				Private _clause As AggregateClause
	
			End Class
			#End Region	

			''' <summary>
			''' Caches the first parameter, so repeated reads do not register more aggregates on the
			''' same column.
			''' </summary>
			Public ReadOnly Property Mascara_fcc() As AggregateParameter 
				Get
					If Me._Mascara_fcc_W Is Nothing Then
						Me._Mascara_fcc_W = TearOff.Mascara_fcc
					End If
					Return Me._Mascara_fcc_W
				End Get
			End Property

			Public ReadOnly Property Ano_fcc() As AggregateParameter 
				Get
					If Me._Ano_fcc_W Is Nothing Then
						Me._Ano_fcc_W = TearOff.Ano_fcc
					End If
					Return Me._Ano_fcc_W
				End Get
			End Property

			Public ReadOnly Property ContaInicial_fcc() As AggregateParameter 
				Get
					If Me._ContaInicial_fcc_W Is Nothing Then
						Me._ContaInicial_fcc_W = TearOff.ContaInicial_fcc
					End If
					Return Me._ContaInicial_fcc_W
				End Get
			End Property

			Public ReadOnly Property UserFiltro_fcc() As AggregateParameter 
				Get
					If Me._UserFiltro_fcc_W Is Nothing Then
						Me._UserFiltro_fcc_W = TearOff.UserFiltro_fcc
					End If
					Return Me._UserFiltro_fcc_W
				End Get
			End Property

			Public ReadOnly Property Relatorio_fcc() As AggregateParameter 
				Get
					If Me._Relatorio_fcc_W Is Nothing Then
						Me._Relatorio_fcc_W = TearOff.Relatorio_fcc
					End If
					Return Me._Relatorio_fcc_W
				End Get
			End Property

			Public ReadOnly Property ContaFinal_plc() As AggregateParameter 
				Get
					If Me._ContaFinal_plc_W Is Nothing Then
						Me._ContaFinal_plc_W = TearOff.ContaFinal_plc
					End If
					Return Me._ContaFinal_plc_W
				End Get
			End Property

			Public ReadOnly Property UtilizarFiltro_fcc() As AggregateParameter 
				Get
					If Me._UtilizarFiltro_fcc_W Is Nothing Then
						Me._UtilizarFiltro_fcc_W = TearOff.UtilizarFiltro_fcc
					End If
					Return Me._UtilizarFiltro_fcc_W
				End Get
			End Property

			Public ReadOnly Property DescricaoFiltro_fcc() As AggregateParameter 
				Get
					If Me._DescricaoFiltro_fcc_W Is Nothing Then
						Me._DescricaoFiltro_fcc_W = TearOff.DescricaoFiltro_fcc
					End If
					Return Me._DescricaoFiltro_fcc_W
				End Get
			End Property

			''' <summary>
			''' Per-column caches. AggregateClauseReset clears them.
			''' </summary>
			Private _Mascara_fcc_W As AggregateParameter = Nothing
			Private _Ano_fcc_W As AggregateParameter = Nothing
			Private _ContaInicial_fcc_W As AggregateParameter = Nothing
			Private _UserFiltro_fcc_W As AggregateParameter = Nothing
			Private _Relatorio_fcc_W As AggregateParameter = Nothing
			Private _ContaFinal_plc_W As AggregateParameter = Nothing
			Private _UtilizarFiltro_fcc_W As AggregateParameter = Nothing
			Private _DescricaoFiltro_fcc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's aggregate list together, for the same reason
		''' as WhereClauseReset: each cache must stay in step with the list it points into.
		''' </summary>
		Public Sub AggregateClauseReset()

			Me._Mascara_fcc_W = Nothing
			Me._Ano_fcc_W = Nothing
			Me._ContaInicial_fcc_W = Nothing
			Me._UserFiltro_fcc_W = Nothing
			Me._Relatorio_fcc_W = Nothing
			Me._ContaFinal_plc_W = Nothing
			Me._UtilizarFiltro_fcc_W = Nothing
			Me._DescricaoFiltro_fcc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	#Region "Join Clause"
	''' <summary>
	''' Wraps a single JoinParameter from the Joins list. JoinsProxy builds a new JoinClause on
	''' every lookup, so the _J caches last only as long as this wrapper. The conditions themselves
	''' live in the JoinParameter's JoinConditions, keyed by column name.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off works directly on the JoinParameter, not on this wrapper, so conditions it
		''' adds outlive the wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set. Clearing these columns is
		''' separate from clearing the join conditions.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached references together. Otherwise a cached
		''' JoinCondition would still be returned after being removed from JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Mascara_fcc_J = Nothing
			Me._Ano_fcc_J = Nothing
			Me._ContaInicial_fcc_J = Nothing
			Me._UserFiltro_fcc_J = Nothing
			Me._Relatorio_fcc_J = Nothing
			Me._ContaFinal_plc_J = Nothing
			Me._UtilizarFiltro_fcc_J = Nothing
			Me._DescricaoFiltro_fcc_J = Nothing
		End Sub

		''' <summary>
		''' Resolves the column name, then returns the existing condition for that name or creates
		''' and registers a new one. When the condition already exists, the Operand argument is
		''' ignored. A new condition is created with Nothing as its table argument, unlike the
		''' tear-off properties.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String

			If FromJoinClause Is Nothing Then
				' Removes every "@", so Parameters.Ano_fcc gives the name "Ano_fcc". That is the
				' same key the tear-off uses, so both routes share one entry in JoinConditions.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' Qualifies the column with the other join's alias. For example, alias F2 and
				' @Ano_fcc give [F2].[Ano_fcc], which is a different key from the unqualified
				' name.
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' Looks up by the resolved name so the same column is never added twice to one join.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = Me._joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		#Region "JoinParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Looks up the condition by the plain column name and creates it only if it is
			''' missing. The table argument is the literal "FiltroContaContabil", the same text the
			''' constructor assigns to QuerySource.
			''' </summary>
			Public ReadOnly Property Mascara_fcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mascara_fcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Mascara_fcc)
					Else
						condition = New JoinCondition(ColumnNames.Mascara_fcc, Parameters.Mascara_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Ano_fcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_fcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Ano_fcc)
					Else
						condition = New JoinCondition(ColumnNames.Ano_fcc, Parameters.Ano_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ContaInicial_fcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaInicial_fcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.ContaInicial_fcc)
					Else
						condition = New JoinCondition(ColumnNames.ContaInicial_fcc, Parameters.ContaInicial_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UserFiltro_fcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UserFiltro_fcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.UserFiltro_fcc)
					Else
						condition = New JoinCondition(ColumnNames.UserFiltro_fcc, Parameters.UserFiltro_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Relatorio_fcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Relatorio_fcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Relatorio_fcc)
					Else
						condition = New JoinCondition(ColumnNames.Relatorio_fcc, Parameters.Relatorio_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ContaFinal_plc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaFinal_plc) Then
						condition = Me._clause.JoinConditions(ColumnNames.ContaFinal_plc)
					Else
						condition = New JoinCondition(ColumnNames.ContaFinal_plc, Parameters.ContaFinal_plc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UtilizarFiltro_fcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UtilizarFiltro_fcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.UtilizarFiltro_fcc)
					Else
						condition = New JoinCondition(ColumnNames.UtilizarFiltro_fcc, Parameters.UtilizarFiltro_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DescricaoFiltro_fcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescricaoFiltro_fcc) Then
						condition = Me._clause.JoinConditions(ColumnNames.DescricaoFiltro_fcc)
					Else
						condition = New JoinCondition(ColumnNames.DescricaoFiltro_fcc, Parameters.DescricaoFiltro_fcc, "", WhereParameter.Operand.Equal, False, Nothing, "FiltroContaContabil")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' The JoinParameter that these tear-off properties read and fill.
			''' </summary>
			Private _clause As JoinParameter

		End Class
		#End Region

		''' <summary>
		''' Caches the condition for the life of this JoinClause. Because the tear-off reuses
		''' existing keys, a fresh wrapper still returns the same stored condition.
		''' </summary>
		Public ReadOnly Property Mascara_fcc() As JoinCondition
			Get
				If Me._Mascara_fcc_J Is Nothing Then
					Me._Mascara_fcc_J = TearOff.Mascara_fcc
				End If
				Return Me._Mascara_fcc_J
			End Get
		End Property

		Public ReadOnly Property Ano_fcc() As JoinCondition
			Get
				If Me._Ano_fcc_J Is Nothing Then
					Me._Ano_fcc_J = TearOff.Ano_fcc
				End If
				Return Me._Ano_fcc_J
			End Get
		End Property

		Public ReadOnly Property ContaInicial_fcc() As JoinCondition
			Get
				If Me._ContaInicial_fcc_J Is Nothing Then
					Me._ContaInicial_fcc_J = TearOff.ContaInicial_fcc
				End If
				Return Me._ContaInicial_fcc_J
			End Get
		End Property

		Public ReadOnly Property UserFiltro_fcc() As JoinCondition
			Get
				If Me._UserFiltro_fcc_J Is Nothing Then
					Me._UserFiltro_fcc_J = TearOff.UserFiltro_fcc
				End If
				Return Me._UserFiltro_fcc_J
			End Get
		End Property

		Public ReadOnly Property Relatorio_fcc() As JoinCondition
			Get
				If Me._Relatorio_fcc_J Is Nothing Then
					Me._Relatorio_fcc_J = TearOff.Relatorio_fcc
				End If
				Return Me._Relatorio_fcc_J
			End Get
		End Property

		Public ReadOnly Property ContaFinal_plc() As JoinCondition
			Get
				If Me._ContaFinal_plc_J Is Nothing Then
					Me._ContaFinal_plc_J = TearOff.ContaFinal_plc
				End If
				Return Me._ContaFinal_plc_J
			End Get
		End Property

		Public ReadOnly Property UtilizarFiltro_fcc() As JoinCondition
			Get
				If Me._UtilizarFiltro_fcc_J Is Nothing Then
					Me._UtilizarFiltro_fcc_J = TearOff.UtilizarFiltro_fcc
				End If
				Return Me._UtilizarFiltro_fcc_J
			End Get
		End Property

		Public ReadOnly Property DescricaoFiltro_fcc() As JoinCondition
			Get
				If Me._DescricaoFiltro_fcc_J Is Nothing Then
					Me._DescricaoFiltro_fcc_J = TearOff.DescricaoFiltro_fcc
				End If
				Return Me._DescricaoFiltro_fcc_J
			End Get
		End Property

		''' <summary>
		''' Per-column caches. ClearJoinConditions resets them.
		''' </summary>
		Private _Mascara_fcc_J As JoinCondition = Nothing
		Private _Ano_fcc_J As JoinCondition = Nothing
		Private _ContaInicial_fcc_J As JoinCondition = Nothing
		Private _UserFiltro_fcc_J As JoinCondition = Nothing
		Private _Relatorio_fcc_J As JoinCondition = Nothing
		Private _ContaFinal_plc_J As JoinCondition = Nothing
		Private _UtilizarFiltro_fcc_J As JoinCondition = Nothing
		Private _DescricaoFiltro_fcc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Shadows the base indexer so that lookups by alias return the typed JoinClause wrapper.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new wrapper on every access, or Nothing when the alias is not in the list, so
		''' callers must check for Nothing before using the result.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
	#End Region

	''' <summary>
	''' Builds a positional INSERT from CreateParameters. Column names are taken from the parameter
	''' names with "@" removed, giving [Mascara_fcc],[Ano_fcc],… and eight "?" placeholders. Both
	''' lists come from the same loop, so every placeholder lines up with its column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		Dim ParametersNames As New StringBuilder
		Dim ParametersValues As New StringBuilder


		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each oParameter As UAUADODB.Parameter In cmd.Parameters
			ParametersNames.Append("[")
			ParametersNames.Append(oParameter.Name.Replace("@", ""))
			ParametersNames.Append("],")
			ParametersValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. This needs at least one parameter;
		' with none, the length would be -1 and ToString would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
		                                ParametersNames.ToString(0, ParametersNames.Length - 1), ParametersValues.ToString(0, ParametersValues.Length - 1))


		Return cmd

	End Function

	''' <summary>
	''' Appends the same eight parameters in the same order as the insert, then lets the base turn
	''' that collection into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the five key parameters are appended, in the same order as the first five in
	''' CreateParameters. The declaration prefix is built from this command's collection before the
	''' DELETE text is added.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlWhere As New StringBuilder()
		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.Mascara_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.Ano_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.ContaInicial_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.UserFiltro_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.Relatorio_fcc)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The base supplies the key condition, which is appended after the declaration text built
		' just above.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' The order here sets the column order of the INSERT and the binding of its "?" placeholders.
	''' The first five entries are the key columns, in the same order used by GetDeleteCommand and
	''' LoadByPrimaryKey.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.Mascara_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.Ano_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.ContaInicial_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.UserFiltro_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.Relatorio_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.ContaFinal_plc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.UtilizarFiltro_fcc)
		cmd.Parameters.Append(_FiltroContaContabil.Parameters.DescricaoFiltro_fcc)

	End Sub

	''' <summary>
	''' Lists the key in alphabetical order, the same order as the arguments of LoadByPrimaryKey and
	''' Delete. This differs from the order in which the key parameters are appended.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Ano_fcc, ColumnNames.ContaInicial_fcc, ColumnNames.Mascara_fcc, ColumnNames.Relatorio_fcc, ColumnNames.UserFiltro_fcc}
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so each call costs Index moves.
	''' An Index at or above RowCount steps RowCount - 1 times and ends on the last row. Zero
	''' or a negative Index stays on the first row. With 3 rows, Index 2 gives the third row
	''' and Index 5 ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim index_file As Integer

		' With an empty recordset, RowCount is 0, so any Index of 0 or more takes this branch. The
		' loop from 0 to -2 then runs zero times, leaving only the Rewind.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For index_file = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' Runs Index times. For example, Index 1 calls MoveNext once and lands on the
				' second row.
				For index_file = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If

	End Sub

	''' <summary>
	''' Creates the proxy on first access and hands it to Query.SetJoins once, so joins added
	''' through the proxy are the ones the Query sees.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Currently runs only the not-null check. The Catch rethrows with Throw, which keeps the
	''' original exception and stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objFiltroContaContabilInfo As FiltroContaContabilInfo)
		Try
			' Valida o preenchimento dos campos com valor NULL
			ValidaDadosNotNull(objFiltroContaContabilInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Ano_fcc As Short, ByVal ContaInicial_fcc As String, ByVal Mascara_fcc As Short, ByVal Relatorio_fcc As Byte, ByVal UserFiltro_fcc As String)

		' Verifica se pode ser excluído.

	End Sub

	''' <summary>
	''' Collects the names of missing fields, each followed by a comma. If both are Nothing, the
	''' list is "ContaInicial_fcc,UserFiltro_fcc,". An empty string passes, because only Nothing is
	''' tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objFiltroContaContabilInfo As FiltroContaContabilInfo)
		Dim CamposNulos As String = ""
		Try
			If objFiltroContaContabilInfo.ContaInicial_fcc Is Nothing Then
				CamposNulos &= "ContaInicial_fcc,"
			End If

			If objFiltroContaContabilInfo.UserFiltro_fcc Is Nothing Then
				CamposNulos &= "UserFiltro_fcc,"
			End If

			If CamposNulos <> "" Then
				' Raised after both checks run, so a single exception reports every missing field
				' at once.
				Throw New ExceptionValoresInvalidos("", CamposNulos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Acts as an insert-or-overwrite on the loaded recordset. If rows are loaded, FindByPrimaryKey
	''' is expected to move the cursor onto the matching row, and EOF afterwards is taken to mean no
	''' match. Only then is a new row added. Otherwise the matching row is overwritten in place. The
	''' values are written below to whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objFiltroContaContabilInfo As FiltroContaContabilInfo)

		Try
			'Valida os dados
			ValidaDados(objFiltroContaContabilInfo)

			' With no rows loaded there is nothing to search, so a new row is added directly.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objFiltroContaContabilInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Mascara_fcc = objFiltroContaContabilInfo.Mascara_fcc
			Me.Ano_fcc = objFiltroContaContabilInfo.Ano_fcc
			Me.ContaInicial_fcc = objFiltroContaContabilInfo.ContaInicial_fcc
			Me.UserFiltro_fcc = objFiltroContaContabilInfo.UserFiltro_fcc
			Me.Relatorio_fcc = objFiltroContaContabilInfo.Relatorio_fcc

			' A null in the Info becomes a null column rather than a default value. The Info's
			' ColumnNames strings are passed straight to the base's SetColumnNull.
			If objFiltroContaContabilInfo.IsColumnNull(objFiltroContaContabilInfo.ColumnNames.ContaFinal_plc) Then
				MyBase.SetColumnNull(objFiltroContaContabilInfo.ColumnNames.ContaFinal_plc)
			Else
				Me.ContaFinal_plc = objFiltroContaContabilInfo.ContaFinal_plc
			End If
			Me.UtilizarFiltro_fcc = objFiltroContaContabilInfo.UtilizarFiltro_fcc
			If objFiltroContaContabilInfo.IsColumnNull(objFiltroContaContabilInfo.ColumnNames.DescricaoFiltro_fcc) Then
				MyBase.SetColumnNull(objFiltroContaContabilInfo.ColumnNames.DescricaoFiltro_fcc)
			Else
				Me.DescricaoFiltro_fcc = objFiltroContaContabilInfo.DescricaoFiltro_fcc
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates and then passes the Info to the base Insert. The recordset loaded in this entity
	''' is not changed here.
	''' </summary>
	Public Overloads Sub Insert(ByVal objFiltroContaContabilInfo As FiltroContaContabilInfo)
		Try
			'Valida os dados
			ValidaDados(objFiltroContaContabilInfo)

			'Insert
			MyBase.Insert(objFiltroContaContabilInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert, after which the base Alter receives the Info.
	''' </summary>
	Public Overloads Sub Alter(ByVal objFiltroContaContabilInfo As FiltroContaContabilInfo)
		Try
			'Valida os dados
			ValidaDados(objFiltroContaContabilInfo)

			'Update
			MyBase.Alter(objFiltroContaContabilInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info that carries only the five key values and hands it to the Info overload,
	''' which does the database delete and the local cleanup.
	''' </summary>
	Public Overloads Sub Delete(ByVal Ano_fcc As Short, ByVal ContaInicial_fcc As String, ByVal Mascara_fcc As Short, ByVal Relatorio_fcc As Byte, ByVal UserFiltro_fcc As String)
		Try
			'Valora se pode ser excluido
			ValidaDELETE(Ano_fcc, ContaInicial_fcc, Mascara_fcc, Relatorio_fcc, UserFiltro_fcc)

			Dim objFiltroContaContabilInfo As FiltroContaContabilInfo = New FiltroContaContabilInfo

			objFiltroContaContabilInfo.Mascara_fcc = Mascara_fcc
			objFiltroContaContabilInfo.Ano_fcc = Ano_fcc
			objFiltroContaContabilInfo.ContaInicial_fcc = ContaInicial_fcc
			objFiltroContaContabilInfo.UserFiltro_fcc = UserFiltro_fcc
			objFiltroContaContabilInfo.Relatorio_fcc = Relatorio_fcc

			'Exclui
			Me.Delete(objFiltroContaContabilInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it removes the same key from the
	''' local recordset so the loaded view matches the database.
	''' </summary>
	Public Overloads Sub Delete(ByVal objFiltroContaContabilInfo As FiltroContaContabilInfo)
		Dim objFiltroContaContabil As New FiltroContaContabil

		Try
			'Valora se pode ser excluido
			ValidaDELETE(objFiltroContaContabilInfo.Ano_fcc, objFiltroContaContabilInfo.ContaInicial_fcc, objFiltroContaContabilInfo.Mascara_fcc, objFiltroContaContabilInfo.Relatorio_fcc, objFiltroContaContabilInfo.UserFiltro_fcc)

			'Exclui
			MyBase.Delete(objFiltroContaContabilInfo)

			If Me.RowCount <> 0 Then

				' Saves the cursor position and filter before FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()

				' The search object carries only the key values, so any non-key values in the
				' caller's Info play no part in finding the row.
				Dim objFiltroContaContabilInfoNew As New FiltroContaContabilInfo
				objFiltroContaContabilInfoNew.Mascara_fcc = objFiltroContaContabilInfo.Mascara_fcc
				objFiltroContaContabilInfoNew.Ano_fcc = objFiltroContaContabilInfo.Ano_fcc
				objFiltroContaContabilInfoNew.ContaInicial_fcc = objFiltroContaContabilInfo.ContaInicial_fcc
				objFiltroContaContabilInfoNew.UserFiltro_fcc = objFiltroContaContabilInfo.UserFiltro_fcc
				objFiltroContaContabilInfoNew.Relatorio_fcc = objFiltroContaContabilInfo.Relatorio_fcc


				MyBase.FindByPrimaryKey(objFiltroContaContabilInfoNew)

				' If the key is not in the loaded rows, the local recordset is left unchanged and
				' only the position and filter are restored.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Commits the removal of the current row through the entity's own
					' AcceptChanges.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()

			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As FiltroContaContabilInfo
		Dim objFiltroContaContabilInfo As New FiltroContaContabilInfo
		' This copy is skipped when the recordset is at BOF or EOF, that is, when it has no
		' current row. In that case an Info with no values set is returned, not Nothing.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objFiltroContaContabilInfo.Mascara_fcc = Me.Mascara_fcc
			objFiltroContaContabilInfo.Ano_fcc = Me.Ano_fcc
			objFiltroContaContabilInfo.ContaInicial_fcc = Me.ContaInicial_fcc
			objFiltroContaContabilInfo.UserFiltro_fcc = Me.UserFiltro_fcc
			objFiltroContaContabilInfo.Relatorio_fcc = Me.Relatorio_fcc

			' A null column is skipped, so the Info keeps that field unset. This matches how
			' AddNew treats a null in the Info.
			If Not MyBase.IsColumnNull(ColumnNames.ContaFinal_plc) Then
				objFiltroContaContabilInfo.ContaFinal_plc = Me.ContaFinal_plc
			End If
			objFiltroContaContabilInfo.UtilizarFiltro_fcc = Me.UtilizarFiltro_fcc
			If Not MyBase.IsColumnNull(ColumnNames.DescricaoFiltro_fcc) Then
				objFiltroContaContabilInfo.DescricaoFiltro_fcc = Me.DescricaoFiltro_fcc
			End If

		End If

		Return objFiltroContaContabilInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property returns a new parameter on every read, so each command or dictionary gets its
	''' own objects. SmallInt maps to Short, TinyInt to Byte and Bit to Boolean. The VarChar sizes
	''' are 25, 8, 25 and 50, and fixed-size types pass 0.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Mascara_fcc As UAUADODB.Parameter
			Get
				' The name without its "@" must equal ColumnNames.Mascara_fcc, because
				' GetInsertCommand and AddJoinCondition derive column names this way.
				Return UAUADODBUtil.CriaADODBAParameter("@Mascara_fcc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ano_fcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ano_fcc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaInicial_fcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContaInicial_fcc", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property UserFiltro_fcc As UAUADODB.Parameter
			Get
				' Length 8 is the size declared for this key column's parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@UserFiltro_fcc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Relatorio_fcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Relatorio_fcc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaFinal_plc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContaFinal_plc", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property UtilizarFiltro_fcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizarFiltro_fcc", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescricaoFiltro_fcc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescricaoFiltro_fcc", SqlDbType.VarChar, 50)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Plain storage of Field references, one per column, used only by the typed properties of the
	''' outer class.
	''' </summary>
	Private Class MyFields

		Private _Mascara_fcc As Field
		Private _Ano_fcc As Field
		Private _ContaInicial_fcc As Field
		Private _UserFiltro_fcc As Field
		Private _Relatorio_fcc As Field
		Private _ContaFinal_plc As Field
		Private _UtilizarFiltro_fcc As Field
		Private _DescricaoFiltro_fcc As Field

		Public Property Mascara_fcc() As UAUADODB.Field
			Get
				Return _Mascara_fcc
			End Get

			Set(Value As UAUADODB.Field)
				_Mascara_fcc = Value
			End Set
		End Property

		Public Property Ano_fcc() As UAUADODB.Field
			Get
				Return _Ano_fcc
			End Get

			Set(Value As UAUADODB.Field)
				_Ano_fcc = Value
			End Set
		End Property

		Public Property ContaInicial_fcc() As UAUADODB.Field
			Get
				Return _ContaInicial_fcc
			End Get

			Set(Value As UAUADODB.Field)
				_ContaInicial_fcc = Value
			End Set
		End Property

		Public Property UserFiltro_fcc() As UAUADODB.Field
			Get
				Return _UserFiltro_fcc
			End Get

			Set(Value As UAUADODB.Field)
				_UserFiltro_fcc = Value
			End Set
		End Property

		Public Property Relatorio_fcc() As UAUADODB.Field
			Get
				Return _Relatorio_fcc
			End Get

			Set(Value As UAUADODB.Field)
				_Relatorio_fcc = Value
			End Set
		End Property

		Public Property ContaFinal_plc() As UAUADODB.Field
			Get
				Return _ContaFinal_plc
			End Get

			Set(Value As UAUADODB.Field)
				_ContaFinal_plc = Value
			End Set
		End Property

		Public Property UtilizarFiltro_fcc() As UAUADODB.Field
			Get
				Return _UtilizarFiltro_fcc
			End Get

			Set(Value As UAUADODB.Field)
				_UtilizarFiltro_fcc = Value
			End Set
		End Property

		Public Property DescricaoFiltro_fcc() As UAUADODB.Field
			Get
				Return _DescricaoFiltro_fcc
			End Get

			Set(Value As UAUADODB.Field)
				_DescricaoFiltro_fcc = Value
			End Set
		End Property
	End Class


	''' <summary>
	''' Each constant equals its property name and its parameter name without "@". The where,
	''' aggregate and join tear-offs use these strings as column names and as dictionary keys.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Mascara_fcc As String = "Mascara_fcc"
		Public Const Ano_fcc As String = "Ano_fcc"
		Public Const ContaInicial_fcc As String = "ContaInicial_fcc"
		Public Const UserFiltro_fcc As String = "UserFiltro_fcc"
		Public Const Relatorio_fcc As String = "Relatorio_fcc"
		Public Const ContaFinal_plc As String = "ContaFinal_plc"
		Public Const UtilizarFiltro_fcc As String = "UtilizarFiltro_fcc"
		Public Const DescricaoFiltro_fcc As String = "DescricaoFiltro_fcc"
		
	End Class

	''' <summary>
	''' Marked ComClass so COM clients can read through instance properties the same strings that
	''' ColumnNames holds as constants.
	''' </summary>
	<ComClass()>
	Public Class FiltroContaContabilColumnNames

		Public ReadOnly Property Mascara_fcc() As String 
			Get
				Return ColumnNames.Mascara_fcc
			End Get
		End Property

		Public ReadOnly Property Ano_fcc() As String 
			Get
				Return ColumnNames.Ano_fcc
			End Get
		End Property

		Public ReadOnly Property ContaInicial_fcc() As String 
			Get
				Return ColumnNames.ContaInicial_fcc
			End Get
		End Property

		Public ReadOnly Property UserFiltro_fcc() As String 
			Get
				Return ColumnNames.UserFiltro_fcc
			End Get
		End Property

		Public ReadOnly Property Relatorio_fcc() As String 
			Get
				Return ColumnNames.Relatorio_fcc
			End Get
		End Property

		Public ReadOnly Property ContaFinal_plc() As String 
			Get
				Return ColumnNames.ContaFinal_plc
			End Get
		End Property

		Public ReadOnly Property UtilizarFiltro_fcc() As String 
			Get
				Return ColumnNames.UtilizarFiltro_fcc
			End Get
		End Property

		Public ReadOnly Property DescricaoFiltro_fcc() As String 
			Get
				Return ColumnNames.DescricaoFiltro_fcc
			End Get
		End Property


	End Class
#End Region

End Class
