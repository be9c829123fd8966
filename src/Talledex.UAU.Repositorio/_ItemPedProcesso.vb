' Maps rows of the ItemPedProcesso table, keyed by six columns, onto a SqlClientEntity. LoadAll
' and LoadByPrimaryKey fill the entity through SQL, and the typed and string properties read and
' write the current row's columns. The nested WhereClause, AggregateClause and JoinClause builders
' register conditions in the base Query and cache one object per column; WhereClauseReset and
' AggregateClauseReset clear the cache and the matching Query list together, and
' ClearJoinConditions does the same for a join. The shared Parameters definitions feed the insert,
' update and delete commands. The Info-based AddNew, Insert and Alter validate the Info first, and
' AddNew and Delete also search the loaded rows by key, either to avoid adding a duplicate or to
' remove the deleted row locally.
#Region "Usings"

Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices ' For the ComVisible attribute

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
#End Region


''' <summary>
''' Encapsulates the 'ItemPedProcesso' table
''' </summary>
Public MustInherit Class _ItemPedProcesso
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Every typed property passes its slot, together
	''' with the column name, to GetField, so all six properties read and write through this single
	''' instance.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Stays Nothing until the Joins property is first read. That read creates the proxy and
	''' registers it with Query, so an entity that never touches Joins never has a join list
	''' attached to its queries.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Filled on first use by ColumnNamesCOM, so repeated calls get the same names object.
	''' </summary>
	Private _Item_Pedido_Processo_ColumnNames As _ItemPedProcesso.ItemPedProcessoColumnNames

#Region "Constructors"
	Public Sub New()
		' QuerySource is the table name used in every statement built here: the SELECTs, the
		' INSERT and DELETE text, and the where parameters, which are registered under it.
		' Changing it retargets all of them at once.
		Me.QuerySource = "ItemPedProcesso"
	End Sub
#End Region

	''' <summary>
	''' Forwards to the base unchanged. Unlike the AddNew overload that takes an Info, it runs no
	''' validation and no duplicate search.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		' Passes Nothing for the parameters because the statement has no placeholders, so every
		' row of the table is requested.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows that match all six key columns. The six values are put into the dictionary,
	''' the declaration text built from that dictionary starts the statement, the SELECT follows it,
	''' and the key condition from GetWherePrimaryKey is appended last at the LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ItemProc As Short, ByVal Insumo_ItemProc As String, ByVal ItemPed_ItemProc As Short, ByVal NumPedido_ItemProc As Integer, ByVal NumProc_ItemProc As Integer, ByVal Obra_ItemProc As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherestatement As String = ""

		' Each entry pairs a parameter definition with its argument value. The same dictionary
		' feeds both the declaration text and LoadFromSql.
		parameters.Add(_ItemPedProcesso.Parameters.Empresa_ItemProc, Empresa_ItemProc)
		parameters.Add(_ItemPedProcesso.Parameters.Obra_ItemProc, Obra_ItemProc)
		parameters.Add(_ItemPedProcesso.Parameters.Insumo_ItemProc, Insumo_ItemProc)
		parameters.Add(_ItemPedProcesso.Parameters.NumPedido_ItemProc, NumPedido_ItemProc)
		parameters.Add(_ItemPedProcesso.Parameters.ItemPed_ItemProc, ItemPed_ItemProc)
		parameters.Add(_ItemPedProcesso.Parameters.NumProc_ItemProc, NumProc_ItemProc)

		Dim sqlStatement As String
		sqlStatement = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherestatement is still empty at this point, so this line ends with "WHERE ". The
		' condition itself is attached in the concatenation at the LoadFromSql call.
		sqlStatement += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherestatement
		' Must run before the LoadFromSql call, because the concatenation there is the only place
		' the key condition enters the SQL.
		wherestatement = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlStatement + wherestatement, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As _ItemPedProcesso.ItemPedProcessoColumnNames

		' The first call creates the names object; every later call returns that same instance.
		If _Item_Pedido_Processo_ColumnNames Is Nothing Then
			_Item_Pedido_Processo_ColumnNames = New _ItemPedProcesso.ItemPedProcessoColumnNames()
		End If
		Return _Item_Pedido_Processo_ColumnNames

	End Function

#Region "Model"
	''' <summary>
	''' Each getter and setter fetches the field through GetField with its cached slot and column
	''' name, then converts with the base helper for the column type. The two SMALLINT columns use
	''' Short, the two INT columns use Integer, and the two VARCHAR columns use String.
	''' </summary>
	Public Overridable Property Empresa_ItemProc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ItemProc, ColumnNames.Empresa_ItemProc))
		End Get

		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ItemProc, ColumnNames.Empresa_ItemProc), Value)
		End Set
	End Property

	Public Overridable Property Obra_ItemProc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_ItemProc, ColumnNames.Obra_ItemProc))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_ItemProc, ColumnNames.Obra_ItemProc), Value)
		End Set
	End Property

	Public Overridable Property Insumo_ItemProc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Insumo_ItemProc, ColumnNames.Insumo_ItemProc))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Insumo_ItemProc, ColumnNames.Insumo_ItemProc), Value)
		End Set
	End Property

	Public Overridable Property NumPedido_ItemProc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPedido_ItemProc, ColumnNames.NumPedido_ItemProc))
		End Get

		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPedido_ItemProc, ColumnNames.NumPedido_ItemProc), Value)
		End Set
	End Property

	Public Overridable Property ItemPed_ItemProc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.ItemPed_ItemProc, ColumnNames.ItemPed_ItemProc))
		End Get

		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ItemPed_ItemProc, ColumnNames.ItemPed_ItemProc), Value)
		End Set
	End Property

	Public Overridable Property NumProc_ItemProc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_ItemProc, ColumnNames.NumProc_ItemProc))
		End Get

		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_ItemProc, ColumnNames.NumProc_ItemProc), Value)
		End Set
	End Property


	''' <summary>
	''' String twin of Empresa_ItemProc, in which null and the empty string map to each other. A
	''' null column reads as String.Empty. Assigning String.Empty calls SetColumnNull, and so does
	''' assigning Nothing, because VB string equality treats Nothing as empty. Any other text is
	''' converted by SetShortAsString and stored through the typed setter. The other five s_
	''' properties follow the same pattern with their own converters.
	''' </summary>
	Public Overridable Property s_Empresa_ItemProc() As String
		Get
			If IsColumnNull(ColumnNames.Empresa_ItemProc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ItemProc, ColumnNames.Empresa_ItemProc))
			End If
		End Get

		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				SetColumnNull(ColumnNames.Empresa_ItemProc)
			Else
				' Writing through the typed property keeps a single write path for the column, so
				' text assignments and direct assignments end up in the same setter.
				Empresa_ItemProc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping as s_Empresa_ItemProc. Non-empty text passes through SetStringAsString and
	''' then into the typed Obra_ItemProc setter.
	''' </summary>
	Public Overridable Property s_Obra_ItemProc() As String
		Get
			If IsColumnNull(ColumnNames.Obra_ItemProc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ItemProc, ColumnNames.Obra_ItemProc))
			End If
		End Get

		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				SetColumnNull(ColumnNames.Obra_ItemProc)
			Else
				Obra_ItemProc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping. For example, assigning "" and then reading back gives "" again, because
	''' the column is now null.
	''' </summary>
	Public Overridable Property s_Insumo_ItemProc() As String
		Get
			If IsColumnNull(ColumnNames.Insumo_ItemProc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Insumo_ItemProc, ColumnNames.Insumo_ItemProc))
			End If
		End Get

		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				SetColumnNull(ColumnNames.Insumo_ItemProc)
			Else
				Insumo_ItemProc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer converters here. A null column reads as "" rather than as a number, so callers must
	''' check for the empty string before parsing.
	''' </summary>
	Public Overridable Property s_NumPedido_ItemProc() As String
		Get
			If IsColumnNull(ColumnNames.NumPedido_ItemProc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedido_ItemProc, ColumnNames.NumPedido_ItemProc))
			End If
		End Get

		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				SetColumnNull(ColumnNames.NumPedido_ItemProc)
			Else
				NumPedido_ItemProc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short converters, with the same empty-string-to-null rule as the other s_ properties.
	''' </summary>
	Public Overridable Property s_ItemPed_ItemProc() As String
		Get
			If IsColumnNull(ColumnNames.ItemPed_ItemProc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemPed_ItemProc, ColumnNames.ItemPed_ItemProc))
			End If
		End Get

		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				SetColumnNull(ColumnNames.ItemPed_ItemProc)
			Else
				ItemPed_ItemProc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer converters, with the same empty-string-to-null rule as the other s_ properties.
	''' </summary>
	Public Overridable Property s_NumProc_ItemProc() As String
		Get
			If IsColumnNull(ColumnNames.NumProc_ItemProc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_ItemProc, ColumnNames.NumProc_ItemProc))
			End If
		End Get

		Set(ByVal Value As String)
			If (String.Empty = Value) Then
				SetColumnNull(ColumnNames.NumProc_ItemProc)
			Else
				NumProc_ItemProc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions for the entity's Query. Each column property hands out one cached
	''' WhereParameter. That parameter is created on first access through TearOff, which also
	''' registers it with Query under QuerySource, so repeated reads reuse one condition instead of
	''' adding another. When the same column needs more than one condition, use TearOff directly.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause and shared by all six cached column properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Every property read builds a new equality WhereParameter from the column name and a
		''' Parameters entry, then adds it to the entity's Query before returning it. Reading the
		''' same property twice therefore registers two conditions on that column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_ItemProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItemProc, Parameters.Empresa_ItemProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ItemProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ItemProc, Parameters.Obra_ItemProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_ItemProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Insumo_ItemProc, Parameters.Insumo_ItemProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_ItemProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_ItemProc, Parameters.NumPedido_ItemProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_ItemProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPed_ItemProc, Parameters.ItemPed_ItemProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_ItemProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_ItemProc, Parameters.NumProc_ItemProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read asks TearOff, which registers the condition in Query. Later reads return
		''' the stored object without touching Query again. The other five properties cache in the
		''' same way.
		''' </summary>
		Public ReadOnly Property Empresa_ItemProc() As WhereParameter
			Get
				If _Empresa_ItemProc_W Is Nothing Then
					_Empresa_ItemProc_W = TearOff.Empresa_ItemProc
				End If
				Return _Empresa_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property Obra_ItemProc() As WhereParameter
			Get
				If _Obra_ItemProc_W Is Nothing Then
					_Obra_ItemProc_W = TearOff.Obra_ItemProc
				End If
				Return _Obra_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property Insumo_ItemProc() As WhereParameter
			Get
				If _Insumo_ItemProc_W Is Nothing Then
					_Insumo_ItemProc_W = TearOff.Insumo_ItemProc
				End If
				Return _Insumo_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_ItemProc() As WhereParameter
			Get
				If _NumPedido_ItemProc_W Is Nothing Then
					_NumPedido_ItemProc_W = TearOff.NumPedido_ItemProc
				End If
				Return _NumPedido_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_ItemProc() As WhereParameter
			Get
				If _ItemPed_ItemProc_W Is Nothing Then
					_ItemPed_ItemProc_W = TearOff.ItemPed_ItemProc
				End If
				Return _ItemPed_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property NumProc_ItemProc() As WhereParameter
			Get
				If _NumProc_ItemProc_W Is Nothing Then
					_NumProc_ItemProc_W = TearOff.NumProc_ItemProc
				End If
				Return _NumProc_ItemProc_W
			End Get
		End Property

		''' <summary>
		''' Clears both halves of the state together: the six cached parameters and the conditions
		''' held in Query. If only Query were flushed, a later read of a column property would
		''' return a cached parameter that is no longer in the query, so the filter would be
		''' missing. If only the cache were cleared, the old conditions would stay active.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_ItemProc_W = Nothing
			_Obra_ItemProc_W = Nothing
			_Insumo_ItemProc_W = Nothing
			_NumPedido_ItemProc_W = Nothing
			_ItemPed_ItemProc_W = Nothing
			_NumProc_ItemProc_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub

		Private _Empresa_ItemProc_W As WhereParameter = Nothing
		Private _Obra_ItemProc_W As WhereParameter = Nothing
		Private _Insumo_ItemProc_W As WhereParameter = Nothing
		Private _NumPedido_ItemProc_W As WhereParameter = Nothing
		Private _ItemPed_ItemProc_W As WhereParameter = Nothing
		Private _NumProc_ItemProc_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Creates one WhereClause bound to this entity on first read. All later reads share it, so its
	''' cache and Query stay in step.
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
	''' Mirrors WhereClause for aggregates. Each column has one cached AggregateParameter, created
	''' through TearOff on first read and added to Query with AddAggregateParameter. Unlike where
	''' parameters, these are registered without QuerySource.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read builds a new AggregateParameter from the column name and its Parameters entry
		''' and adds it to Query, so two reads of the same property add two aggregates.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_ItemProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItemProc, Parameters.Empresa_ItemProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ItemProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ItemProc, Parameters.Obra_ItemProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_ItemProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Insumo_ItemProc, Parameters.Insumo_ItemProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_ItemProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_ItemProc, Parameters.NumPedido_ItemProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_ItemProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPed_ItemProc, Parameters.ItemPed_ItemProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_ItemProc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_ItemProc, Parameters.NumProc_ItemProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached like the where properties, giving one registration per column until
		''' AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property Empresa_ItemProc() As AggregateParameter
			Get
				If _Empresa_ItemProc_W Is Nothing Then
					_Empresa_ItemProc_W = TearOff.Empresa_ItemProc
				End If
				Return _Empresa_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property Obra_ItemProc() As AggregateParameter
			Get
				If _Obra_ItemProc_W Is Nothing Then
					_Obra_ItemProc_W = TearOff.Obra_ItemProc
				End If
				Return _Obra_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property Insumo_ItemProc() As AggregateParameter
			Get
				If _Insumo_ItemProc_W Is Nothing Then
					_Insumo_ItemProc_W = TearOff.Insumo_ItemProc
				End If
				Return _Insumo_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_ItemProc() As AggregateParameter
			Get
				If _NumPedido_ItemProc_W Is Nothing Then
					_NumPedido_ItemProc_W = TearOff.NumPedido_ItemProc
				End If
				Return _NumPedido_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_ItemProc() As AggregateParameter
			Get
				If _ItemPed_ItemProc_W Is Nothing Then
					_ItemPed_ItemProc_W = TearOff.ItemPed_ItemProc
				End If
				Return _ItemPed_ItemProc_W
			End Get
		End Property

		Public ReadOnly Property NumProc_ItemProc() As AggregateParameter
			Get
				If _NumProc_ItemProc_W Is Nothing Then
					_NumProc_ItemProc_W = TearOff.NumProc_ItemProc
				End If
				Return _NumProc_ItemProc_W
			End Get
		End Property

		''' <summary>
		''' Clears the six cached parameters and the aggregate list in Query together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_ItemProc_W = Nothing
			_Obra_ItemProc_W = Nothing
			_Insumo_ItemProc_W = Nothing
			_NumPedido_ItemProc_W = Nothing
			_ItemPed_ItemProc_W = Nothing
			_NumProc_ItemProc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		Private _Empresa_ItemProc_W As AggregateParameter = Nothing
		Private _Obra_ItemProc_W As AggregateParameter = Nothing
		Private _Insumo_ItemProc_W As AggregateParameter = Nothing
		Private _NumPedido_ItemProc_W As AggregateParameter = Nothing
		Private _ItemPed_ItemProc_W As AggregateParameter = Nothing
		Private _NumProc_ItemProc_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created lazily and then shared, so the aggregate cache and the Query list refer to the same
	''' set of parameters.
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

#Region "Commands"
	''' <summary>
	''' Builds a positional INSERT from the command's own parameter list. With the six parameters
	''' from CreateParameters, the loop yields
	''' "[Empresa_ItemProc],[Obra_ItemProc],...,[NumProc_ItemProc]," and "?,?,?,?,?,?,". Then
	''' ToString(0, Length - 1) drops each trailing comma. Columns and placeholders come from the
	''' same loop, so the Nth "?" always lines up with the Nth column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			' The column name is the parameter name with "@" removed. Each parameter name must
			' therefore be its column name with a leading "@", which is how the Parameters class
			' builds them.
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next

		' Neither list is ever empty here, because CreateParameters always appends six parameters.
		' With zero parameters, Length - 1 would be -1 and ToString would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' The update text comes from the base GetSQLUpdate. It receives the same six parameters, in
	''' the same order, as the insert command.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Appends the six key parameters in the CreateParameters order. The text is the declaration
	''' built from them followed by a DELETE whose condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.Empresa_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.Obra_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.Insumo_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.NumPedido_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.ItemPed_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.NumProc_ItemProc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Defines the parameter order shared by insert and update. A new column has to be appended
	''' here and also added to Parameters, ColumnNames and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.Empresa_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.Obra_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.Insumo_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.NumPedido_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.ItemPed_ItemProc)
		cmd.Parameters.Append(_ItemPedProcesso.Parameters.NumProc_ItemProc)
	End Sub

	''' <summary>
	''' Lists all six columns, so every key lookup and delete needs all six values. The names are in
	''' alphabetical order, which differs from the order used in CreateParameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Empresa_ItemProc, ColumnNames.Insumo_ItemProc, ColumnNames.ItemPed_ItemProc, ColumnNames.NumPedido_ItemProc, ColumnNames.NumProc_ItemProc, ColumnNames.Obra_ItemProc}
	End Function
#End Region

	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. With
	''' RowCount = 3, Index = 1 gives one MoveNext and the second row. Index = 5 gives two
	''' MoveNext calls, which leaves the cursor on the last row. Negative and zero values land
	''' on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An index at or beyond RowCount steps RowCount - 1 times, which always ends on the
		' last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount = 0 the range 0 To -2 is empty, so the entity only rewinds.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' The range 0 To Index - 1 runs Index times; for example, Index = 2 gives two MoveNext
			' calls and lands on the third row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' The first read creates the proxy and hands it to Query.SetJoins. Later reads return that
	''' same object, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Valida os dados da table itemPedProcesso.
	''' </summary>
	''' <param name="objItemPedProcessoInfo">objItemPedProcessoInfo</param>
	Private Sub ValidaDados(ByVal objItemPedProcessoInfo As ItemPedProcessoInfo)

		' Delegates the checks to ValidaDadosNotNull. The Catch uses a bare Throw, which passes on
		' the original exception with its stack trace.
		Try
			ValidaDadosNotNull(objItemPedProcessoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_ItemProc As Int16, ByVal Insumo_ItemProc As String, ByVal ItemPed_ItemProc As Int16, ByVal NumPedido_ItemProc As Int32, ByVal NumProc_ItemProc As Int32, ByVal Obra_ItemProc As String)

	End Sub

	''' <summary>
	''' Collects the names of the string fields that are Nothing into one comma-terminated list and
	''' throws a single ExceptionValoresInvalidos carrying that list, so the caller sees every
	''' missing field at once. With both fields missing, the list is
	''' "Obra_ItemProc,Insumo_ItemProc,". Only Nothing is rejected; an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItemPedProcessoInfo As ItemPedProcessoInfo)
		Dim strMensagem As String = ""

		Try
			If objItemPedProcessoInfo.Obra_ItemProc Is Nothing Then
				strMensagem += "Obra_ItemProc,"
			End If

			If objItemPedProcessoInfo.Insumo_ItemProc Is Nothing Then
				strMensagem += "Insumo_ItemProc,"
			End If

			If strMensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", strMensagem)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' AddNew() adiciona um Novo item a entidade itemPedProcesso.
	''' </summary>
	''' <param name="objItemPedProcessoInfo">objItemPedProcessoInfo</param>
	Public Overloads Sub AddNew(ByVal objItemPedProcessoInfo As ItemPedProcessoInfo)

		' Validation runs first, so an invalid Info throws before any row is added. When rows are
		' already loaded, FindByPrimaryKey searches for the same key, and a row is added only when
		' the search ends at EOF. With no rows loaded, the search is skipped. The six assignments
		' below run in every case, so when a match was found they write to the current row rather
		' than to a new one.
		Try
			ValidaDados(objItemPedProcessoInfo)
			If Me.RowCount <> 0 Then
				'antes de incluir nova informação é feito uma busca no banco
				Me.FindByPrimaryKey(objItemPedProcessoInfo)
				' EOF after the search means no loaded row carries this key.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					'só adicionamos o registro se não existir igual no banco
					MyBase.AddNew()
				End If
			Else
				'Se não há dados, basta adicionar novo valor 
				MyBase.AddNew()
			End If
			Empresa_ItemProc = objItemPedProcessoInfo.Empresa_ItemProc
			Obra_ItemProc = objItemPedProcessoInfo.Obra_ItemProc
			Insumo_ItemProc = objItemPedProcessoInfo.Insumo_ItemProc
			NumPedido_ItemProc = objItemPedProcessoInfo.NumPedido_ItemProc
			ItemPed_ItemProc = objItemPedProcessoInfo.ItemPed_ItemProc
			NumProc_ItemProc = objItemPedProcessoInfo.NumProc_ItemProc
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Insert() executa instrução do sql para inserir um novo item
	''' </summary>
	''' <param name="objItemPedProcessoInfo">objItemPedProcessoInfo</param>
	Public Overloads Sub Insert(ByVal objItemPedProcessoInfo As ItemPedProcessoInfo)

		' Validation comes before the base insert, so a rejected Info never reaches the database
		' call.
		Try
			ValidaDados(objItemPedProcessoInfo)
			MyBase.Insert(objItemPedProcessoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' altera os dados da entidade itemPedProcesso.
	''' </summary>
	''' <param name="objItemPedProcessoInfo">objItemPedProcessoInfo</param>
	Public Overloads Sub Alter(ByVal objItemPedProcessoInfo As ItemPedProcessoInfo)

		' Validation comes before the base alter, so a rejected Info never reaches the database
		' call.
		Try
			ValidaDados(objItemPedProcessoInfo)
			MyBase.Alter(objItemPedProcessoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' exclui os dados da entidade itemPedProcesso.
	''' </summary>
	''' <param name="Empresa_ItemProc">Empresa_ItemProc</param>
	''' <param name="Insumo_ItemProc">Insumo_ItemProc</param>
	''' <param name="ItemPed_ItemProc">ItemPed_ItemProc</param>
	''' <param name="NumPedido_ItemProc">NumPedido_ItemProc</param>
	''' <param name="NumProc_ItemProc">NumProc_ItemProc</param>
	''' <param name="Obra_ItemProc">Obra_ItemProc</param>
	Public Overloads Sub Delete(ByVal Empresa_ItemProc As Int16, ByVal Insumo_ItemProc As String, ByVal ItemPed_ItemProc As Int16, ByVal NumPedido_ItemProc As Int32, ByVal NumProc_ItemProc As Int32, ByVal Obra_ItemProc As String)
		' Packs the six key values into an Info and forwards it to the Info overload, so both
		' Delete overloads share one path.
		Try
			ValidaDELETE(Empresa_ItemProc, Insumo_ItemProc, ItemPed_ItemProc, NumPedido_ItemProc, NumProc_ItemProc, Obra_ItemProc)
			Dim objItemPedProcessoInfo As New ItemPedProcessoInfo
			objItemPedProcessoInfo.Empresa_ItemProc = Empresa_ItemProc
			objItemPedProcessoInfo.Obra_ItemProc = Obra_ItemProc
			objItemPedProcessoInfo.Insumo_ItemProc = Insumo_ItemProc
			objItemPedProcessoInfo.NumPedido_ItemProc = NumPedido_ItemProc
			objItemPedProcessoInfo.ItemPed_ItemProc = ItemPed_ItemProc
			objItemPedProcessoInfo.NumProc_ItemProc = NumProc_ItemProc

			Delete(objItemPedProcessoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' exclui os dados da entidade itemPedProcesso.
	''' </summary>
	''' <param name="objItemPedProcessoInfo">objItemPedProcessoInfo</param>
	Public Overloads Sub Delete(ByVal objItemPedProcessoInfo As ItemPedProcessoInfo)
		' After the base delete, removes the matching row from the loaded recordset as well.
		' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search and the local
		' delete. When no rows are loaded, the local step is skipped entirely.
		Dim objItemPedProcesso As New ItemPedProcesso
		Try
			ValidaDELETE(objItemPedProcessoInfo.Empresa_ItemProc, objItemPedProcessoInfo.Insumo_ItemProc, objItemPedProcessoInfo.ItemPed_ItemProc, objItemPedProcessoInfo.NumPedido_ItemProc, objItemPedProcessoInfo.NumProc_ItemProc, objItemPedProcessoInfo.Obra_ItemProc)

			MyBase.Delete(objItemPedProcessoInfo)

			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				Dim objItemPedProcessoSearch As New ItemPedProcessoInfo
				objItemPedProcessoSearch.Empresa_ItemProc = objItemPedProcessoInfo.Empresa_ItemProc
				objItemPedProcessoSearch.Obra_ItemProc = objItemPedProcessoInfo.Obra_ItemProc
				objItemPedProcessoSearch.Insumo_ItemProc = objItemPedProcessoInfo.Insumo_ItemProc
				objItemPedProcessoSearch.NumPedido_ItemProc = objItemPedProcessoInfo.NumPedido_ItemProc
				objItemPedProcessoSearch.ItemPed_ItemProc = objItemPedProcessoInfo.ItemPed_ItemProc
				objItemPedProcessoSearch.NumProc_ItemProc = objItemPedProcessoInfo.NumProc_ItemProc
				Me.FindByPrimaryKey(objItemPedProcessoSearch)
				' A search that ends at EOF means the row was not loaded, so there is nothing to
				' remove locally.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Affects only the current row. AcceptChanges on the current row then commits
					' the removal inside the recordset.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Monta e retorna uma estrutura com os dados da entidade itemPedProcesso.
	''' </summary>
	Public Function GetInfoData() As ItemPedProcessoInfo
		Dim objItemPedProcessoInfo As New ItemPedProcessoInfo

		' The condition is false when BOF or EOF is true, which happens when there is no
		' current row. In that case an Info with its default values is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objItemPedProcessoInfo.Empresa_ItemProc = Empresa_ItemProc
			objItemPedProcessoInfo.Obra_ItemProc = Obra_ItemProc
			objItemPedProcessoInfo.Insumo_ItemProc = Insumo_ItemProc
			objItemPedProcessoInfo.NumPedido_ItemProc = NumPedido_ItemProc
			objItemPedProcessoInfo.ItemPed_ItemProc = ItemPed_ItemProc
			objItemPedProcessoInfo.NumProc_ItemProc = NumProc_ItemProc
		End If

		Return objItemPedProcessoInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of returning a stored
	''' instance, so each command that appends these asks the factory again. The names carry the "@"
	''' that GetInsertCommand and AddJoinCondition strip to get the column name. The sizes are 5 and
	''' 10 for the VARCHAR columns and 0 for the SMALLINT and INT columns.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		Public Shared ReadOnly Property Empresa_ItemProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItemProc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_ItemProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ItemProc", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Insumo_ItemProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Insumo_ItemProc", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property NumPedido_ItemProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_ItemProc", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ItemPed_ItemProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_ItemProc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumProc_ItemProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_ItemProc", SqlDbType.Int, 0)
			End Get
		End Property
	End Class
#End Region

#Region "Item_Pedido_Processo COM Column Names Class"
	''' <summary>
	''' Exposes the same strings as the ColumnNames constants, but as instance properties, because
	''' COM clients see instance members and not shared constants.
	''' </summary>
	<ComClass()>
	Public Class ItemPedProcessoColumnNames

		Public Sub New()
		End Sub

		''' <summary>
		''' Empresa_ItemProc: Type = java.sql.Types.SMALLINT, Length = 0, Precision = 5, NumericScale = 0.  
		''' </summary>
		Public ReadOnly Property Empresa_ItemProc() As String
			Get
				Return "Empresa_ItemProc"
			End Get
		End Property

		''' <summary>
		''' Obra_ItemProc: Type = java.sql.Types.VARCHAR, Length = 5, Precision = 0, NumericScale = 0.  
		''' </summary>
		Public ReadOnly Property Obra_ItemProc() As String
			Get
				Return "Obra_ItemProc"
			End Get
		End Property

		''' <summary>
		''' Insumo_ItemProc: Type = java.sql.Types.VARCHAR, Length = 10, Precision = 0, NumericScale = 0.  
		''' </summary>
		Public ReadOnly Property Insumo_ItemProc() As String
			Get
				Return "Insumo_ItemProc"
			End Get
		End Property

		''' <summary>
		''' NumPedido_ItemProc: Type = java.sql.Types.INTEGER, Length = 0, Precision = 10, NumericScale = 0.  
		''' </summary>
		Public ReadOnly Property NumPedido_ItemProc() As String
			Get
				Return "NumPedido_ItemProc"
			End Get
		End Property

		''' <summary>
		''' ItemPed_ItemProc: Type = java.sql.Types.SMALLINT, Length = 0, Precision = 5, NumericScale = 0.  
		''' </summary>
		Public ReadOnly Property ItemPed_ItemProc() As String
			Get
				Return "ItemPed_ItemProc"
			End Get
		End Property

		''' <summary>
		''' NumProc_ItemProc: Type = java.sql.Types.INTEGER, Length = 0, Precision = 10, NumericScale = 0.  
		''' </summary>
		Public ReadOnly Property NumProc_ItemProc() As String
			Get
				Return "NumProc_ItemProc"
			End Get
		End Property

	End Class
#End Region

#Region "Item_Pedido_Processo Column Names Class"
	''' <summary>
	''' Constants used by the typed properties, the clause builders, the join tear-offs and
	''' GetPrimaryKeyFields. Each value must match the table's column name exactly.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		''' <summary>
		''' Empresa_ItemProc: Type = java.sql.Types.SMALLINT, Length = 0, Precision = 5, NumericScale = 0.  
		''' </summary>
		Public Const Empresa_ItemProc As String = "Empresa_ItemProc"

		''' <summary>
		''' Obra_ItemProc: Type = java.sql.Types.VARCHAR, Length = 5, Precision = 0, NumericScale = 0.  
		''' </summary>
		Public Const Obra_ItemProc As String = "Obra_ItemProc"

		''' <summary>
		''' Insumo_ItemProc: Type = java.sql.Types.VARCHAR, Length = 10, Precision = 0, NumericScale = 0.  
		''' </summary>
		Public Const Insumo_ItemProc As String = "Insumo_ItemProc"

		''' <summary>
		''' NumPedido_ItemProc: Type = java.sql.Types.INTEGER, Length = 0, Precision = 10, NumericScale = 0.  
		''' </summary>
		Public Const NumPedido_ItemProc As String = "NumPedido_ItemProc"

		''' <summary>
		''' ItemPed_ItemProc: Type = java.sql.Types.SMALLINT, Length = 0, Precision = 5, NumericScale = 0.  
		''' </summary>
		Public Const ItemPed_ItemProc As String = "ItemPed_ItemProc"

		''' <summary>
		''' NumProc_ItemProc: Type = java.sql.Types.INTEGER, Length = 0, Precision = 10, NumericScale = 0.  
		''' </summary>
		Public Const NumProc_ItemProc As String = "NumProc_ItemProc"

	End Class
#End Region

#Region "Fields Collection Class"
	''' <summary>
	''' One Field slot per column, read by the typed properties through GetField.
	''' </summary>
	Private Class MyFields
		Private _Empresa_ItemProc As UAUADODB.Field
		Private _Obra_ItemProc As UAUADODB.Field
		Private _Insumo_ItemProc As UAUADODB.Field
		Private _NumPedido_ItemProc As UAUADODB.Field
		Private _ItemPed_ItemProc As UAUADODB.Field
		Private _NumProc_ItemProc As UAUADODB.Field

		Public Property Empresa_ItemProc() As UAUADODB.Field
			Get
				Return _Empresa_ItemProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_ItemProc = value
			End Set
		End Property
		Public Property Obra_ItemProc() As UAUADODB.Field
			Get
				Return _Obra_ItemProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Obra_ItemProc = value
			End Set
		End Property
		Public Property Insumo_ItemProc() As UAUADODB.Field
			Get
				Return _Insumo_ItemProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Insumo_ItemProc = value
			End Set
		End Property
		Public Property NumPedido_ItemProc() As UAUADODB.Field
			Get
				Return _NumPedido_ItemProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPedido_ItemProc = value
			End Set
		End Property
		Public Property ItemPed_ItemProc() As UAUADODB.Field
			Get
				Return _ItemPed_ItemProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ItemPed_ItemProc = value
			End Set
		End Property
		Public Property NumProc_ItemProc() As UAUADODB.Field
			Get
				Return _NumProc_ItemProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumProc_ItemProc = value
			End Set
		End Property
	End Class
#End Region

#Region "Join Syntax"

#Region "JoinParameter Class"
	''' <summary>
	''' Item_Pedido_Processo_Join can be used as as a substitute COMTypeLibrary wrapper for JoinParameter
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' Wraps one JoinParameter; every condition and result column added through this clause
		''' goes to that parameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result through the wrapped parameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions in the join parameter and the six cached condition fields
		''' together. Otherwise the properties would keep returning conditions that are no longer in
		''' JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_ItemProc_J = Nothing
			Me._Obra_ItemProc_J = Nothing
			Me._Insumo_ItemProc_J = Nothing
			Me._NumPedido_ItemProc_J = Nothing
			Me._ItemPed_ItemProc_J = Nothing
			Me._NumProc_ItemProc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As _ItemPedProcesso.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim Condition As Talledex.UAU.DAL.JoinCondition
			Dim FromJoinCondition As String

			If FromJoinClause Is Nothing Then
				FromJoinCondition = ColumnParameter.Name.Replace("@", "")
			Else
				FromJoinCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' The bare-name key matches the key used by TearOffJoinParameter. A call with no
			' FromJoinClause and a tear-off read for the same column therefore share one
			' condition, whichever created it first.
			If Me._joinparameter.JoinConditions.ContainsKey(FromJoinCondition) Then
				Condition = Me._joinparameter.JoinConditions(FromJoinCondition)
			Else
				Condition = New Talledex.UAU.DAL.JoinCondition(FromJoinCondition, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(Condition)
			End If
			Return Condition
		End Function

#Region "TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these reads first look the column up in
		''' JoinConditions. They create and add an equality condition only when none exists, so
		''' repeated reads return the same condition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_ItemProc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_ItemPedProcesso.ColumnNames.Empresa_ItemProc) Then
						where = Me._clause.JoinConditions(_ItemPedProcesso.ColumnNames.Empresa_ItemProc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(_ItemPedProcesso.ColumnNames.Empresa_ItemProc, _ItemPedProcesso.Parameters.Empresa_ItemProc, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedProcesso")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ItemProc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_ItemPedProcesso.ColumnNames.Obra_ItemProc) Then
						where = Me._clause.JoinConditions(_ItemPedProcesso.ColumnNames.Obra_ItemProc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(_ItemPedProcesso.ColumnNames.Obra_ItemProc, _ItemPedProcesso.Parameters.Obra_ItemProc, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedProcesso")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_ItemProc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_ItemPedProcesso.ColumnNames.Insumo_ItemProc) Then
						where = Me._clause.JoinConditions(_ItemPedProcesso.ColumnNames.Insumo_ItemProc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(_ItemPedProcesso.ColumnNames.Insumo_ItemProc, _ItemPedProcesso.Parameters.Insumo_ItemProc, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedProcesso")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_ItemProc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_ItemPedProcesso.ColumnNames.NumPedido_ItemProc) Then
						where = Me._clause.JoinConditions(_ItemPedProcesso.ColumnNames.NumPedido_ItemProc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(_ItemPedProcesso.ColumnNames.NumPedido_ItemProc, _ItemPedProcesso.Parameters.NumPedido_ItemProc, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedProcesso")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_ItemProc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_ItemPedProcesso.ColumnNames.ItemPed_ItemProc) Then
						where = Me._clause.JoinConditions(_ItemPedProcesso.ColumnNames.ItemPed_ItemProc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(_ItemPedProcesso.ColumnNames.ItemPed_ItemProc, _ItemPedProcesso.Parameters.ItemPed_ItemProc, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedProcesso")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_ItemProc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_ItemPedProcesso.ColumnNames.NumProc_ItemProc) Then
						where = Me._clause.JoinConditions(_ItemPedProcesso.ColumnNames.NumProc_ItemProc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(_ItemPedProcesso.ColumnNames.NumProc_ItemProc, _ItemPedProcesso.Parameters.NumProc_ItemProc, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedProcesso")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Cached in this clause. JoinsProxy.Item builds a new JoinClause on every lookup, so this
		''' cache lasts only while the caller keeps the clause. The key check in the tear-off still
		''' prevents duplicate conditions.
		''' </summary>
		Public ReadOnly Property Empresa_ItemProc() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Empresa_ItemProc_J Is Nothing Then
					Me._Empresa_ItemProc_J = TearOff.Empresa_ItemProc
				End If
				Return Me._Empresa_ItemProc_J
			End Get
		End Property

		Public ReadOnly Property Obra_ItemProc() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Obra_ItemProc_J Is Nothing Then
					Me._Obra_ItemProc_J = TearOff.Obra_ItemProc
				End If
				Return Me._Obra_ItemProc_J
			End Get
		End Property

		Public ReadOnly Property Insumo_ItemProc() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Insumo_ItemProc_J Is Nothing Then
					Me._Insumo_ItemProc_J = TearOff.Insumo_ItemProc
				End If
				Return Me._Insumo_ItemProc_J
			End Get
		End Property

		Public ReadOnly Property NumPedido_ItemProc() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumPedido_ItemProc_J Is Nothing Then
					Me._NumPedido_ItemProc_J = TearOff.NumPedido_ItemProc
				End If
				Return Me._NumPedido_ItemProc_J
			End Get
		End Property

		Public ReadOnly Property ItemPed_ItemProc() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ItemPed_ItemProc_J Is Nothing Then
					Me._ItemPed_ItemProc_J = TearOff.ItemPed_ItemProc
				End If
				Return Me._ItemPed_ItemProc_J
			End Get
		End Property

		Public ReadOnly Property NumProc_ItemProc() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumProc_ItemProc_J Is Nothing Then
					Me._NumProc_ItemProc_J = TearOff.NumProc_ItemProc
				End If
				Return Me._NumProc_ItemProc_J
			End Get
		End Property

		Private _joinparameter As JoinParameter

		Private _Empresa_ItemProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obra_ItemProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Insumo_ItemProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumPedido_ItemProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ItemPed_ItemProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumProc_ItemProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter
	End Class
#End Region

#Region "JoinsProxy"
	''' <summary>
	''' An indexer by alias. It returns a JoinClause over the stored JoinParameter, or Nothing when
	''' the alias is absent, so callers must test for Nothing before use.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' Each call wraps the parameter anew, so two lookups of the same alias give
					' different JoinClause objects over one JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

#End Region

End Class
