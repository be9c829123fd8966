' Maps the PlanoIndexador table, keyed by six columns, onto a SqlClientEntity row set and builds
' the SQL commands the base class runs to load, insert, update and delete its rows. Typed
' properties read and write the current row through GetField, and the s_ string properties add an
' empty-string-means-null conversion on top of them. Where, Aggregate and Joins lazily create
' helper clauses that register filter, aggregate and join parameters on the entity's Query, and
' each clause caches what it registered until it is reset. The Parameters class supplies the ADO
' parameter definitions; their names, minus the leading @, also serve as column names for the
' generated INSERT and for join keys. AddNew, Insert, Alter and Delete validate or wrap an Info
' object and then defer to the base class, keeping the in-memory rows in step with the database.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Repositório responsável por acessar as informações da tabela PlanoIndexador no Banco de Dados.
''' </summary>
Public MustInherit Class _PlanoIndexador
	Inherits SqlClientEntity

#Region "Construtor"

	''' <summary>
	''' QuerySource must be set here, before anything else runs, because LoadAll, LoadByPrimaryKey,
	''' the INSERT and DELETE text and every WHERE registration read the table name from it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "PlanoIndexador"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passing Nothing as the parameter list means the base class receives a bare SELECT over the
	''' whole table, with no declarations.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing)
	End Function

	''' <summary>
	''' The six arguments fill a ListDictionary keyed by their Parameter definitions, which is
	''' handed both to CriaDeclaracaoParametros, to produce the text that precedes the SELECT, and
	''' to LoadFromSql with the values.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Data_pidx As DateTime, ByVal Empresa_pidx As Int16, ByVal GrupoIdx_pidx As Int16, ByVal IdxReaj_pidx As String, ByVal NumVen_pidx As Int32, ByVal ObraVen_pidx As String) As Boolean

		Dim listCmdParams As ListDictionary = New ListDictionary()
		Dim strWHEREPrimaryKey As String = ""

		listCmdParams.Add(Parameters.Empresa_pidx, Empresa_pidx)
		listCmdParams.Add(Parameters.NumVen_pidx, NumVen_pidx)
		listCmdParams.Add(Parameters.ObraVen_pidx, ObraVen_pidx)
		listCmdParams.Add(Parameters.Data_pidx, Data_pidx)
		listCmdParams.Add(Parameters.IdxReaj_pidx, IdxReaj_pidx)
		listCmdParams.Add(Parameters.GrupoIdx_pidx, GrupoIdx_pidx)
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listCmdParams)
		' strWHEREPrimaryKey is still empty when this line runs, so the text built here ends with
		' "WHERE " and the key condition is appended only in the return statement below.
		' Reordering these two lines would not change the result, but dropping the later
		' concatenation would.
		strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWHEREPrimaryKey
		strWHEREPrimaryKey = GetWherePrimaryKey()

		' The returned Boolean is whatever LoadFromSql reports for this query.
		Return MyBase.LoadFromSql(strSQL + strWHEREPrimaryKey, listCmdParams)
	End Function

	''' <summary>
	''' These constants are the single source of the column names used by the typed properties, the
	''' WHERE and aggregate tear-offs and GetPrimaryKeyFields, so renaming a column means changing
	''' it here.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames
		Public Const Empresa_pidx As String = "Empresa_pidx"
		Public Const NumVen_pidx As String = "NumVen_pidx"
		Public Const ObraVen_pidx As String = "ObraVen_pidx"
		Public Const Data_pidx As String = "Data_pidx"
		Public Const IdxReaj_pidx As String = "IdxReaj_pidx"
		Public Const GrupoIdx_pidx As String = "GrupoIdx_pidx"
	End Class

	''' <summary>
	''' Utilizado apenas para interoperabilidade com o legado.
	''' </summary>
	<ComClass()>
	Public Class PlanoIndexadorColumnNames
		''' <summary>
		''' Each property only forwards the matching ColumnNames constant, so the two classes cannot
		''' drift apart.
		''' </summary>
		Public ReadOnly Property Empresa_pidx As String
			Get
				Return ColumnNames.Empresa_pidx
			End Get
		End Property
		Public ReadOnly Property NumVen_pidx As String
			Get
				Return ColumnNames.NumVen_pidx
			End Get
		End Property
		Public ReadOnly Property ObraVen_pidx As String
			Get
				Return ColumnNames.ObraVen_pidx
			End Get
		End Property
		Public ReadOnly Property Data_pidx As String
			Get
				Return ColumnNames.Data_pidx
			End Get
		End Property
		Public ReadOnly Property IdxReaj_pidx As String
			Get
				Return ColumnNames.IdxReaj_pidx
			End Get
		End Property
		Public ReadOnly Property GrupoIdx_pidx As String
			Get
				Return ColumnNames.GrupoIdx_pidx
			End Get
		End Property
	End Class

	''' <summary>
	''' Propriedade utilizada por outras camadas do Sistema para acessar as coleções de nome de colunas.
	''' </summary>
	Private _columnNamesCOM As PlanoIndexadorColumnNames
	''' <summary>
	''' Creates the column-name object on first call and returns that same instance on every later
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As PlanoIndexadorColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New PlanoIndexadorColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#End Region

#Region "Acesso as colunas da Entity"

	''' <summary>
	''' Holds one Field slot per column; every typed property passes its slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Each typed property works on the current row only, so callers must position the cursor, for
	''' example with Item or FindByPrimaryKey, before reading or writing.
	''' </summary>
	Public Overridable Property Empresa_pidx As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pidx, ColumnNames.Empresa_pidx))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pidx, ColumnNames.Empresa_pidx), value)
		End Set
	End Property

	Public Overridable Property NumVen_pidx As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_pidx, ColumnNames.NumVen_pidx))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumVen_pidx, ColumnNames.NumVen_pidx), value)
		End Set
	End Property

	Public Overridable Property ObraVen_pidx As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraVen_pidx, ColumnNames.ObraVen_pidx))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraVen_pidx, ColumnNames.ObraVen_pidx), value)
		End Set
	End Property

	Public Overridable Property Data_pidx As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_pidx, ColumnNames.Data_pidx))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_pidx, ColumnNames.Data_pidx), value)
		End Set
	End Property

	Public Overridable Property IdxReaj_pidx As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IdxReaj_pidx, ColumnNames.IdxReaj_pidx))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IdxReaj_pidx, ColumnNames.IdxReaj_pidx), value)
		End Set
	End Property

	Public Overridable Property GrupoIdx_pidx As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.GrupoIdx_pidx, ColumnNames.GrupoIdx_pidx))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.GrupoIdx_pidx, ColumnNames.GrupoIdx_pidx), value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties treat the empty string as SQL NULL in both directions. Reading a null
	''' column gives "", and assigning "" calls SetColumnNull instead of converting the text.
	''' </summary>
	Public Overridable Property s_Empresa_pidx As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_pidx) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pidx, ColumnNames.Empresa_pidx))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_pidx)
			Else
				' A non-empty value is converted by SetShortAsString and then written through the
				' typed Empresa_pidx setter, so it follows the same write path as a direct numeric
				' assignment.
				Me.Empresa_pidx = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, s_NumVen_pidx = "" nulls the column, while "42" is converted by
	''' SetIntegerAsString and stored through NumVen_pidx.
	''' </summary>
	Public Overridable Property s_NumVen_pidx As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVen_pidx) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_pidx, ColumnNames.NumVen_pidx))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumVen_pidx)
			Else
				Me.NumVen_pidx = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the conversion still goes through GetStringAsString and
	''' SetStringAsString, so the null rule is the only difference from the plain ObraVen_pidx
	''' property.
	''' </summary>
	Public Overridable Property s_ObraVen_pidx As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraVen_pidx) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVen_pidx, ColumnNames.ObraVen_pidx))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraVen_pidx)
			Else
				Me.ObraVen_pidx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text format produced and accepted for the date is whatever GetDateTimeAsString and
	''' SetDateTimeAsString use; this property only adds the empty-means-null rule.
	''' </summary>
	Public Overridable Property s_Data_pidx As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_pidx) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_pidx, ColumnNames.Data_pidx))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Data_pidx)
			Else
				Me.Data_pidx = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdxReaj_pidx As String
		Get
			If Me.IsColumnNull(ColumnNames.IdxReaj_pidx) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdxReaj_pidx, ColumnNames.IdxReaj_pidx))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IdxReaj_pidx)
			Else
				Me.IdxReaj_pidx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as s_Empresa_pidx, because both columns are SmallInt.
	''' </summary>
	Public Overridable Property s_GrupoIdx_pidx As String
		Get
			If Me.IsColumnNull(ColumnNames.GrupoIdx_pidx) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.GrupoIdx_pidx, ColumnNames.GrupoIdx_pidx))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.GrupoIdx_pidx)
			Else
				Me.GrupoIdx_pidx = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' One property per table column; the slots start as Nothing.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_pidx As UAUADODB.Field
		Public Property NumVen_pidx As UAUADODB.Field
		Public Property ObraVen_pidx As UAUADODB.Field
		Public Property Data_pidx As UAUADODB.Field
		Public Property IdxReaj_pidx As UAUADODB.Field
		Public Property GrupoIdx_pidx As UAUADODB.Field
	End Class

#End Region

#Region "Clausulas Where e Join"

	''' <summary>
	''' Chamado por Where.forPlanoIndexador.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class WhereClause

#Region " WhereParameter TearOff's "

		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a tear-off property creates a
		''' fresh WhereParameter and registers it again on the Query. Reading the same tear-off
		''' property twice therefore adds two filters on that column.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_pidx() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each filter starts with the Equal operand and the column's Parameter
					' definition, and it is registered under the entity's QuerySource, so the
					' table name must already be set.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_pidx, Parameters.Empresa_pidx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_pidx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVen_pidx, Parameters.NumVen_pidx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVen_pidx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraVen_pidx, Parameters.ObraVen_pidx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_pidx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Data_pidx, Parameters.Data_pidx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pidx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.IdxReaj_pidx, Parameters.IdxReaj_pidx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_pidx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.GrupoIdx_pidx, Parameters.GrupoIdx_pidx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The entity is kept so that both this clause and its tear-off reach the same Query
		''' object.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' Creates the tear-off once and reuses it; it holds a reference back to this clause in
		''' order to reach _entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Registers the Empresa_pidx filter only on first read and then returns that same object,
		''' so repeated reads such as Where.Empresa_pidx.Value = ... keep a single filter per column
		''' until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_pidx() As WhereParameter 
			Get
				If _Empresa_pidx_W Is Nothing Then
					_Empresa_pidx_W = TearOff.Empresa_pidx
				End If
				Return _Empresa_pidx_W
			End Get
		End Property

		Public ReadOnly Property NumVen_pidx() As WhereParameter 
			Get
				If _NumVen_pidx_W Is Nothing Then
					_NumVen_pidx_W = TearOff.NumVen_pidx
				End If
				Return _NumVen_pidx_W
			End Get
		End Property

		Public ReadOnly Property ObraVen_pidx() As WhereParameter 
			Get
				If _ObraVen_pidx_W Is Nothing Then
					_ObraVen_pidx_W = TearOff.ObraVen_pidx
				End If
				Return _ObraVen_pidx_W
			End Get
		End Property

		Public ReadOnly Property Data_pidx() As WhereParameter 
			Get
				If _Data_pidx_W Is Nothing Then
					_Data_pidx_W = TearOff.Data_pidx
				End If
				Return _Data_pidx_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pidx() As WhereParameter 
			Get
				If _IdxReaj_pidx_W Is Nothing Then
					_IdxReaj_pidx_W = TearOff.IdxReaj_pidx
				End If
				Return _IdxReaj_pidx_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_pidx() As WhereParameter 
			Get
				If _GrupoIdx_pidx_W Is Nothing Then
					_GrupoIdx_pidx_W = TearOff.GrupoIdx_pidx
				End If
				Return _GrupoIdx_pidx_W
			End Get
		End Property

		''' <summary>
		''' These caches are what stop a column from being registered twice; WhereClauseReset is the
		''' only code here that clears them.
		''' </summary>
		Private _Empresa_pidx_W As WhereParameter = Nothing
		Private _NumVen_pidx_W As WhereParameter = Nothing
		Private _ObraVen_pidx_W As WhereParameter = Nothing
		Private _Data_pidx_W As WhereParameter = Nothing
		Private _IdxReaj_pidx_W As WhereParameter = Nothing
		Private _GrupoIdx_pidx_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached filters and flushes the Query's WHERE list together. Clearing only one
		''' side would leave the caches and the Query out of step, so the next read would either
		''' skip registering or duplicate a filter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_pidx_W = Nothing
			_NumVen_pidx_W = Nothing
			_ObraVen_pidx_W = Nothing
			_Data_pidx_W = Nothing
			_IdxReaj_pidx_W = Nothing
			_GrupoIdx_pidx_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Built lazily with this entity as owner, and then reused, so cached filters survive across
	''' reads of Where.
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

	''' <summary>
	''' Chamado por Query.forPlanoIndexador.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the WHERE tear-off, each read here constructs and registers a new
		''' AggregateParameter; the local name "where" is only a variable name.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_pidx() As AggregateParameter
				Get
					' An aggregate parameter is built from the column name and its Parameter
					' definition, with no operand.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pidx, Parameters.Empresa_pidx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_pidx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_pidx, Parameters.NumVen_pidx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVen_pidx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVen_pidx, Parameters.ObraVen_pidx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_pidx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_pidx, Parameters.Data_pidx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pidx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_pidx, Parameters.IdxReaj_pidx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_pidx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoIdx_pidx, Parameters.GrupoIdx_pidx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' The aggregate clause reaches the same Query as the WHERE clause, through the owning
		''' entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub	

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the first AggregateParameter for the column, so later reads return it without
		''' adding another aggregate to the Query.
		''' </summary>
		Public ReadOnly Property Empresa_pidx() As AggregateParameter 
			Get
				If _Empresa_pidx_W Is Nothing Then
					_Empresa_pidx_W = TearOff.Empresa_pidx
				End If
				Return _Empresa_pidx_W
			End Get
		End Property

		Public ReadOnly Property NumVen_pidx() As AggregateParameter 
			Get
				If _NumVen_pidx_W Is Nothing Then
					_NumVen_pidx_W = TearOff.NumVen_pidx
				End If
				Return _NumVen_pidx_W
			End Get
		End Property

		Public ReadOnly Property ObraVen_pidx() As AggregateParameter 
			Get
				If _ObraVen_pidx_W Is Nothing Then
					_ObraVen_pidx_W = TearOff.ObraVen_pidx
				End If
				Return _ObraVen_pidx_W
			End Get
		End Property

		Public ReadOnly Property Data_pidx() As AggregateParameter 
			Get
				If _Data_pidx_W Is Nothing Then
					_Data_pidx_W = TearOff.Data_pidx
				End If
				Return _Data_pidx_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pidx() As AggregateParameter 
			Get
				If _IdxReaj_pidx_W Is Nothing Then
					_IdxReaj_pidx_W = TearOff.IdxReaj_pidx
				End If
				Return _IdxReaj_pidx_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_pidx() As AggregateParameter 
			Get
				If _GrupoIdx_pidx_W Is Nothing Then
					_GrupoIdx_pidx_W = TearOff.GrupoIdx_pidx
				End If
				Return _GrupoIdx_pidx_W
			End Get
		End Property

		Private _Empresa_pidx_W As AggregateParameter = Nothing
		Private _NumVen_pidx_W As AggregateParameter = Nothing
		Private _ObraVen_pidx_W As AggregateParameter = Nothing
		Private _Data_pidx_W As AggregateParameter = Nothing
		Private _IdxReaj_pidx_W As AggregateParameter = Nothing
		Private _GrupoIdx_pidx_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and calls FlushAggregateParameters, so that aggregates can
		''' be defined again from scratch.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_pidx_W = Nothing
			_NumVen_pidx_W = Nothing
			_ObraVen_pidx_W = Nothing
			_Data_pidx_W = Nothing
			_IdxReaj_pidx_W = Nothing
			_GrupoIdx_pidx_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first access and kept for the life of the entity, like Where.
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

#Region "SQL Generation methods"

	''' <summary>
	''' Column list and placeholders come from the same loop over the same parameters, so the
	''' positional "?" markers always line up with the bracketed columns. With the six parameters
	''' the text becomes INSERT INTO [PlanoIndexador]
	''' ([Empresa_pidx],[NumVen_pidx],...,[GrupoIdx_pidx]) VALUES (?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass
		Dim sbColumnsParams As StringBuilder = New StringBuilder
		Dim sbMarkParams As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		For Each objParameter As Parameter In cmd.Parameters
			sbColumnsParams.Append("[")
			' The column name is derived by stripping "@" from the parameter name, so each name in
			' Parameters must be exactly "@" plus the column name.
			sbColumnsParams.Append(objParameter.Name.Replace("@", ""))
			sbColumnsParams.Append("],")
			sbMarkParams.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma of each list. This relies on
		' CreateParameters having appended at least one parameter, otherwise the length passed
		' would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumnsParams.ToString(0, sbColumnsParams.Length - 1), sbMarkParams.ToString(0, sbMarkParams.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Parameters are appended in the same order as for INSERT, and GetSQLUpdate builds the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' The six key parameters are appended in the same order as in CreateParameters. The
	''' declaration text is placed before the DELETE, and the WHERE text comes from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass
		Dim sbColumnsParams As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_pidx)
		cmd.Parameters.Append(Parameters.NumVen_pidx)
		cmd.Parameters.Append(Parameters.ObraVen_pidx)
		cmd.Parameters.Append(Parameters.Data_pidx)
		cmd.Parameters.Append(Parameters.IdxReaj_pidx)
		cmd.Parameters.Append(Parameters.GrupoIdx_pidx)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This order is the order of the INSERT columns and placeholders. Any code that sets parameter
	''' values by position relies on it staying the same.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_pidx)
		cmd.Parameters.Append(Parameters.NumVen_pidx)
		cmd.Parameters.Append(Parameters.ObraVen_pidx)
		cmd.Parameters.Append(Parameters.Data_pidx)
		cmd.Parameters.Append(Parameters.IdxReaj_pidx)
		cmd.Parameters.Append(Parameters.GrupoIdx_pidx)
	End Sub

	''' <summary>
	''' Returns the key column names in alphabetical order, which differs from the order of
	''' CreateParameters. Each entry must match a ColumnNames constant.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { ColumnNames.Data_pidx, ColumnNames.Empresa_pidx, ColumnNames.GrupoIdx_pidx, ColumnNames.IdxReaj_pidx, ColumnNames.NumVen_pidx, ColumnNames.ObraVen_pidx}
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 3 gives three MoveNext
	''' calls, landing on the fourth row. Zero or a negative index stays on the first row. An
	''' index of RowCount or more steps RowCount - 1 times, which leaves the cursor on the
	''' last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With an empty row set and Index 0 or more, this branch runs because 0 >= 0, and the
			' loop from 0 to -2 makes no MoveNext call, leaving the cursor wherever Rewind puts
			' it.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' For example, Index 2 with RowCount 5 takes this branch, and i = 0 and 1 make two
			' MoveNext calls.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Each shared property calls CriaADODBAParameter on every access, so callers get the result of
	''' a separate call each time rather than a stored field.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_pidx() As Parameter
			Get
				' SmallInt matches the Int16 type of Empresa_pidx. A size of 0 is passed for the
				' fixed-width types, while the VarChar columns pass 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pidx", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVen_pidx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVen_pidx", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraVen_pidx() As Parameter
			Get
				' The VarChar size of 5 is the declared width of the ObraVen_pidx parameter; the
				' same value is used for IdxReaj_pidx.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVen_pidx", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Data_pidx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_pidx", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdxReaj_pidx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdxReaj_pidx", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property GrupoIdx_pidx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_pidx", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' Chamado por Query.forPlanoIndexador.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each property looks up its column in the JoinParameter's JoinConditions by plain column
		''' name and creates and adds the condition only when it is missing. Repeated reads
		''' therefore return the same JoinCondition instead of stacking duplicates.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_pidx() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_pidx") Then
						where = Me._clause.JoinConditions("Empresa_pidx")
					Else
						' New conditions start with the Equal operand, an empty third argument,
						' False, Nothing, and the table name as the last argument.
						where = New JoinCondition("Empresa_pidx", Parameters.Empresa_pidx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexador")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_pidx() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVen_pidx") Then
						where = Me._clause.JoinConditions("NumVen_pidx")
					Else
						where = New JoinCondition("NumVen_pidx", Parameters.NumVen_pidx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexador")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVen_pidx() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObraVen_pidx") Then
						where = Me._clause.JoinConditions("ObraVen_pidx")
					Else
						where = New JoinCondition("ObraVen_pidx", Parameters.ObraVen_pidx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexador")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_pidx() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Data_pidx") Then
						where = Me._clause.JoinConditions("Data_pidx")
					Else
						where = New JoinCondition("Data_pidx", Parameters.Data_pidx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexador")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pidx() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("IdxReaj_pidx") Then
						where = Me._clause.JoinConditions("IdxReaj_pidx")
					Else
						where = New JoinCondition("IdxReaj_pidx", Parameters.IdxReaj_pidx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexador")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_pidx() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("GrupoIdx_pidx") Then
						where = Me._clause.JoinConditions("GrupoIdx_pidx")
					Else
						where = New JoinCondition("GrupoIdx_pidx", Parameters.GrupoIdx_pidx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexador")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' The clause only wraps a JoinParameter it does not create; conditions and result columns
		''' are stored on that object, not on this wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
			
		''' <summary>
		''' The tear-off is built around the same JoinParameter, not around this wrapper, so it and
		''' the wrapper edit one shared condition set.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are forwarded to the joined table's JoinParameter; ClearResultColumn
		''' empties that same list.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the join parameter's conditions and sets the cached _J fields of this
		''' wrapper back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_pidx_J = Nothing
			Me._NumVen_pidx_J = Nothing
			Me._ObraVen_pidx_J = Nothing
			Me._Data_pidx_J = Nothing
			Me._IdxReaj_pidx_J = Nothing
			Me._GrupoIdx_pidx_J = Nothing
		End Sub

		''' <summary>
		''' Adiciona uma condição JOIN utilizando uma coluna da tabela principal ou outra tabela relacionada.
		''' 
		''' </summary>
		''' <param name="FromJoinClause">Define a origem da coluna: Infomando outra tabela (Join) ou com NULO, define coluna da tabela principal.</param>
		''' <param name="ColumnParameter">Nome da Coluna</param>
		''' <param name="Operand">Operador lógico.</param>
		''' <returns>Uma instância de JoinCondition com opções de conexão em cadeia.</returns>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			' The key decides whether an existing condition is reused. AddJoinCondition(Nothing,
			' Parameters.NumVen_pidx) gives key "NumVen_pidx", the same key used by the
			' NumVen_pidx property, so both return one shared condition. With a clause whose alias
			' is V, the key becomes "[V].[NumVen_pidx]".
			Dim strColumnKey As String
			If (FromJoinClause Is Nothing) Then
				'''' Chave na coleção de colunas JOIN para coluna da tabela principal
				strColumnKey = ColumnParameter.Name.Replace("@", "")
			Else
				'''' Chave na coleção de colunas JOIN para tabela relacionada.
				strColumnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim Condition As JoinCondition

			' When a condition with this key already exists it is returned unchanged, and the
			' Operand argument is ignored. The operand therefore takes effect only on the call
			' that creates the condition.
			If (_joinparameter.JoinConditions.ContainsKey(strColumnKey) = True) Then
				Condition = _joinparameter.JoinConditions(strColumnKey)
			Else
				' The last constructor argument here is Nothing, while the tear-off passes the
				' table name; whichever path creates the key first decides which value the
				' condition keeps.
				Condition = New JoinCondition(strColumnKey, ColumnParameter, "", Operand, False , Nothing, Nothing)
				_joinparameter.AddJoinCondition(Condition)
			End If

			Return Condition
		End Function

		''' <summary>
		''' The first read creates or finds the condition through the tear-off; later reads on this
		''' wrapper return the cached object until ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Empresa_pidx() As JoinCondition
			Get
				If _Empresa_pidx_J Is Nothing Then
					_Empresa_pidx_J = TearOff.Empresa_pidx
				End If
				Return _Empresa_pidx_J
			End Get
		End Property

		Public ReadOnly Property NumVen_pidx() As JoinCondition
			Get
				If _NumVen_pidx_J Is Nothing Then
					_NumVen_pidx_J = TearOff.NumVen_pidx
				End If
				Return _NumVen_pidx_J
			End Get
		End Property

		Public ReadOnly Property ObraVen_pidx() As JoinCondition
			Get
				If _ObraVen_pidx_J Is Nothing Then
					_ObraVen_pidx_J = TearOff.ObraVen_pidx
				End If
				Return _ObraVen_pidx_J
			End Get
		End Property

		Public ReadOnly Property Data_pidx() As JoinCondition
			Get
				If _Data_pidx_J Is Nothing Then
					_Data_pidx_J = TearOff.Data_pidx
				End If
				Return _Data_pidx_J
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pidx() As JoinCondition
			Get
				If _IdxReaj_pidx_J Is Nothing Then
					_IdxReaj_pidx_J = TearOff.IdxReaj_pidx
				End If
				Return _IdxReaj_pidx_J
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_pidx() As JoinCondition
			Get
				If _GrupoIdx_pidx_J Is Nothing Then
					_GrupoIdx_pidx_J = TearOff.GrupoIdx_pidx
				End If
				Return _GrupoIdx_pidx_J
			End Get
		End Property

		''' <summary>
		''' These caches live on the wrapper only. A JoinClause returned again by JoinsProxy starts
		''' with empty caches, but it still finds the earlier conditions through the JoinConditions
		''' keys.
		''' </summary>
		Private _Empresa_pidx_J As JoinCondition = Nothing
		Private _NumVen_pidx_J As JoinCondition = Nothing
		Private _ObraVen_pidx_J As JoinCondition = Nothing
		Private _Data_pidx_J As JoinCondition = Nothing
		Private _IdxReaj_pidx_J As JoinCondition = Nothing
		Private _GrupoIdx_pidx_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Classe de Interação com usuário. Criação de expressões JOIN.
	''' </summary>
	''' <param name="Index">Entre [Query.forPlanoIndexador.AddNewJoin("tabelaJoin")]</param>
	''' <example>Dim CF as DAL.Query Query.forPlanoIndexador.AddNewJoin("tabelaJoin").Índice dos JOINS iniciados com zero.</example>
	<ComVisibleAttribute(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
#Region "Join Clause Properties"
		''' <summary>
		''' Entre [Query.forPlanoIndexador.AddNewJoin("tabelaJoin").Índice dos JOINS iniciados com zero.</summary>
		''' <example>Dim CF as DAL.Query Query.forPlanoIndexador.AddNewJoin("tabelaJoin")</example>
		Public Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				' Unknown aliases yield Nothing instead of raising, so callers must check the
				' result. Each successful lookup wraps the stored JoinParameter in a new
				' JoinClause.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
#End Region
	End Class

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access the proxy is created and handed to Query.SetJoins exactly once; later
	''' accesses return the same proxy, so joins added through it stay attached to the Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

#Region "Save and Delete"

	''' <summary>
	''' Validation currently consists of the not-null checks; the catch block rethrows the original
	''' exception with its stack.
	''' </summary>
	Private Sub ValidaDados(objPlanoIndexadorInfo As PlanoIndexadorInfo)
		Try
			ValidaDadosNotNull(objPlanoIndexadorInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Data_pidx As DateTime, ByVal Empresa_pidx As Int16, ByVal GrupoIdx_pidx As Int16, ByVal IdxReaj_pidx As String, ByVal NumVen_pidx As Int32, ByVal ObraVen_pidx As String)
	End Sub

	''' <summary>
	''' Each failing column appends its name followed by a comma, and a single
	''' ExceptionValoresInvalidos is thrown after all checks. For example, with ObraVen_pidx and
	''' IdxReaj_pidx both Nothing, the second argument is "ObraVen_pidx,IdxReaj_pidx,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objPlanoIndexadorInfo As PlanoIndexadorInfo)
		Dim strColunas As String = ""
		Try
			If objPlanoIndexadorInfo.ObraVen_pidx Is Nothing Then
				strColunas = strColunas & "ObraVen_pidx,"
			End If
			If objPlanoIndexadorInfo.Data_pidx = "#12:00:00 AM#" Then
				strColunas = strColunas & "Data_pidx,"
			End If
			If objPlanoIndexadorInfo.IdxReaj_pidx Is Nothing Then
				strColunas = strColunas & "IdxReaj_pidx,"
			End If
			If strColunas <> "" Then
				Throw New ExceptionValoresInvalidos("", strColunas)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Cria um novo registro ou carrega registro existente, baseado na PK instância informada.
	''' </summary>
	''' <param name="objPlanoIndexadorInfo">Instância de Info com todos os campos da PK preenchidos.</param>
	''' <remarks></remarks>
	Public Overloads Sub AddNew(objPlanoIndexadorInfo As PlanoIndexadorInfo)
		Try
			ValidaDados(objPlanoIndexadorInfo)
			'Tenta carregar registro na coleção do BD caso não exista cria um novo.
			If Me.RowCount() Then
				FindByPrimaryKey(objPlanoIndexadorInfo)
				' If the key is already among the loaded rows, the found row becomes current and
				' is overwritten below instead of a duplicate being added. If it is not found, a
				' new row is appended.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The key fields are written to whichever row is now current, found or new, so this
			' step must follow the positioning above.
			Me.Empresa_pidx = objPlanoIndexadorInfo.Empresa_pidx
			Me.NumVen_pidx = objPlanoIndexadorInfo.NumVen_pidx
			Me.ObraVen_pidx = objPlanoIndexadorInfo.ObraVen_pidx
			Me.Data_pidx = objPlanoIndexadorInfo.Data_pidx
			Me.IdxReaj_pidx = objPlanoIndexadorInfo.IdxReaj_pidx
			Me.GrupoIdx_pidx = objPlanoIndexadorInfo.GrupoIdx_pidx
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Salva uma nova entidade em banco de dados.
	''' </summary>
	''' <param name="objPlanoIndexadorInfo">Define todos os campos da Entidade que será persistida em banco de dados</param>
	''' <remarks></remarks>
	Public Sub Insert(objPlanoIndexadorInfo As PlanoIndexadorInfo)
		' Validation runs first, so an Info that fails the not-null checks never reaches the base
		' Insert.
		Try
			ValidaDados(objPlanoIndexadorInfo)
			MyBase.Insert(objPlanoIndexadorInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Altera uma entidade em banco de dados, entidade deve possuir PK.
	''' </summary>
	''' <param name="objPlanoIndexadorInfo">Define todos os campos da Entidade que serão alterados em banco de dados</param>
	''' <remarks></remarks>
	Public Sub Alter(objPlanoIndexadorInfo As PlanoIndexadorInfo)
		' As with Insert, the not-null checks must pass before the base Alter receives the Info.
		Try
			ValidaDados(objPlanoIndexadorInfo)
			MyBase.Alter(objPlanoIndexadorInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Exclui uma entidade e todas filhas da coleção de repositórios em memória e em banco de dados, Pk é obrigatório.
	''' </summary>
	''' <remarks></remarks>
	Public Sub Delete(ByVal Data_pidx As DateTime, ByVal Empresa_pidx As Int16, ByVal GrupoIdx_pidx As Int16, ByVal IdxReaj_pidx As String, ByVal NumVen_pidx As Int32, ByVal ObraVen_pidx As String)
		Try
			ValidaDELETE(Data_pidx, Empresa_pidx, GrupoIdx_pidx, IdxReaj_pidx, NumVen_pidx, ObraVen_pidx)
			' The six key values are packed into an Info and passed to the Info overload, so both
			' Delete entry points share one path.
			Dim objPlanoIndexadorInfo As New PlanoIndexadorInfo
			objPlanoIndexadorInfo.Empresa_pidx = Empresa_pidx
			objPlanoIndexadorInfo.NumVen_pidx = NumVen_pidx
			objPlanoIndexadorInfo.ObraVen_pidx = ObraVen_pidx
			objPlanoIndexadorInfo.Data_pidx = Data_pidx
			objPlanoIndexadorInfo.IdxReaj_pidx = IdxReaj_pidx
			objPlanoIndexadorInfo.GrupoIdx_pidx = GrupoIdx_pidx
			Delete(objPlanoIndexadorInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Exclui uma entidade e todas filhas da coleção de repositórios em memória e em banco de dados, Pk é obrigatório.
	''' </summary>
	''' <param name="objPlanoIndexadorInfo">Instância de uma Info onde as propriedades da PK é usada para encontrar a entidade a ser excluida.</param>
	''' <example>PlanoIndexador.Delete(info)</example>
	''' <remarks></remarks>
	Public Sub Delete(objPlanoIndexadorInfo As PlanoIndexadorInfo)
		Dim objRepositorio As PlanoIndexador = New PlanoIndexador()
		Try
			ValidaDELETE(objPlanoIndexadorInfo.Data_pidx, objPlanoIndexadorInfo.Empresa_pidx, objPlanoIndexadorInfo.GrupoIdx_pidx, objPlanoIndexadorInfo.IdxReaj_pidx, objPlanoIndexadorInfo.NumVen_pidx, objPlanoIndexadorInfo.ObraVen_pidx)
			' The database delete happens first; the lines below only remove the matching row from
			' the loaded set, if any rows are loaded.
			MyBase.Delete(objPlanoIndexadorInfo)
			If Me.RowCount() Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, and RestaurarPosicaoFiltro puts them back afterwards, so callers keep
				' their place after the delete.
				ArmazenarPosicaoEFiltro()
				' A separate Info holding only the key fields is used for the in-memory search.
				Dim infoPesquisa As PlanoIndexadorInfo = New PlanoIndexadorInfo
				infoPesquisa.Empresa_pidx = objPlanoIndexadorInfo.Empresa_pidx
				infoPesquisa.NumVen_pidx = objPlanoIndexadorInfo.NumVen_pidx
				infoPesquisa.ObraVen_pidx = objPlanoIndexadorInfo.ObraVen_pidx
				infoPesquisa.Data_pidx = objPlanoIndexadorInfo.Data_pidx
				infoPesquisa.IdxReaj_pidx = objPlanoIndexadorInfo.IdxReaj_pidx
				infoPesquisa.GrupoIdx_pidx = objPlanoIndexadorInfo.GrupoIdx_pidx
				FindByPrimaryKey(infoPesquisa)
				If Me.DefaultView.EOF = false Then
					' The in-memory row is removed and accepted at once, so it is not treated as a
					' pending change later.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

	''' <summary>
	''' Retorna o objeto com os dados do Registro corrente.
	''' </summary>
	''' <returns>Retorna Instância de Info com todos os dados do objeto</returns>
	''' <remarks></remarks>
	Public Function GetInfoData() As PlanoIndexadorInfo
		' The Info is built from the typed properties, so it reflects the row the cursor is on at
		' call time.
		Dim objPlanoIndexadorInfo As PlanoIndexadorInfo = New PlanoIndexadorInfo
		' A view with no current row has EOF or BOF set. In that case an Info with
		' default field values is returned instead of reading a row.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objPlanoIndexadorInfo.Empresa_pidx = Me.Empresa_pidx
			objPlanoIndexadorInfo.NumVen_pidx = Me.NumVen_pidx
			objPlanoIndexadorInfo.ObraVen_pidx = Me.ObraVen_pidx
			objPlanoIndexadorInfo.Data_pidx = Me.Data_pidx
			objPlanoIndexadorInfo.IdxReaj_pidx = Me.IdxReaj_pidx
			objPlanoIndexadorInfo.GrupoIdx_pidx = Me.GrupoIdx_pidx
		End If
		Return objPlanoIndexadorInfo
	End Function

End Class
