' Maps the composite-key table named in QuerySource onto an entity class, exposing its seven
' columns as typed properties and as string-valued s_ properties that treat an empty string as SQL
' NULL. GetPrimaryKeyFields lists all seven columns, so every column is part of the primary key.
' Loads, inserts, updates and deletes go through parameterized text commands built here, while the
' WHERE, aggregate and join builders register their parameters on the base Query object. AddNew,
' Insert and Alter run ValidaDados before touching data. Delete removes the row through the base
' class, then also drops the matching in-memory row while keeping the caller's cursor position and
' filter.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _PlanoIndexadorHist
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Every typed property hands its slot to GetField together with the
	''' column name, so each property reaches its column through this object.
	''' </summary>
	Private fields As MyFields = New MyFields
	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity. Its cached
	''' parameters therefore persist across queries until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and kept for the life of the entity, the same way as
	''' the WHERE builder.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on the first read of Joins. That is also the only point where it is handed to
	''' Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' The table name set here is used by the SELECT, INSERT and DELETE text and by every WHERE
		' parameter registration, so a subclass that changes it redirects all of them.
		Me.QuerySource = "PlanoIndexadorHist"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' No parameters are needed for a full-table read, so Nothing is passed as the parameter
		' list.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The arguments arrive in alphabetical order, matching GetPrimaryKeyFields, but they are added
	''' to the dictionary in column order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Data_pidxh As DateTime, ByVal Empresa_pidxh As Short, ByVal GrupoIdx_pidxh As Short, ByVal IdxReaj_pidxh As String, ByVal NumVen_pidxh As Integer, ByVal NumVhist_pidxh As Integer, ByVal ObraVen_pidxh As String) As Boolean
		Dim parametros As ListDictionary = New ListDictionary
		Dim strWhere As String = ""

		' Each key is a newly built Parameter object from the Parameters class, and the value
		' bound to it is the matching argument.
		parametros.Add(Parameters.ObraVen_pidxh, ObraVen_pidxh)
		parametros.Add(Parameters.Empresa_pidxh, Empresa_pidxh)
		parametros.Add(Parameters.NumVen_pidxh, NumVen_pidxh)
		parametros.Add(Parameters.NumVhist_pidxh, NumVhist_pidxh)
		parametros.Add(Parameters.IdxReaj_pidxh, IdxReaj_pidxh)
		parametros.Add(Parameters.Data_pidxh, Data_pidxh)
		parametros.Add(Parameters.GrupoIdx_pidxh, GrupoIdx_pidxh)

		' The parameter declaration text produced from the dictionary is placed ahead of the
		' SELECT, so the statement sent is declarations first, then the query.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' strWhere is still empty at this point, so this line ends with "WHERE ". The key
		' condition is fetched next and appended when the statement is executed.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql & strWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As PlanoIndexadorHistColumnNames
		' A Static local in an instance method is kept per entity instance, so each entity builds
		' its column-name object once and reuses it.
		Static objColumnNamesCOM As PlanoIndexadorHistColumnNames
		If objColumnNamesCOM Is Nothing Then
			objColumnNamesCOM = New PlanoIndexadorHistColumnNames
		End If
		Return objColumnNamesCOM
	End Function

#Region "Where Clause"
	''' <summary>
	''' Per-entity WHERE builder. Each column property yields an Equal-comparison WhereParameter
	''' that is registered on the entity's Query, and the caller sets its value afterwards.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Every property read here builds a new WhereParameter and registers it again. For
		''' example, reading TearOff.Empresa_pidxh twice adds two Empresa_pidxh conditions, which is
		''' how a column can be filtered more than once.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property ObraVen_pidxh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVen_pidxh, Parameters.ObraVen_pidxh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pidxh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pidxh, Parameters.Empresa_pidxh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_pidxh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_pidxh, Parameters.NumVen_pidxh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_pidxh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_pidxh, Parameters.NumVhist_pidxh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pidxh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdxReaj_pidxh, Parameters.IdxReaj_pidxh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_pidxh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_pidxh, Parameters.Data_pidxh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_pidxh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.GrupoIdx_pidxh, Parameters.GrupoIdx_pidxh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning WhereClause, used to reach its entity's Query and QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read goes through the tear-off and registers one parameter. Later reads return
		''' that same object without registering again, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property ObraVen_pidxh() As WhereParameter
			Get
				If _ObraVen_pidxh_W Is Nothing Then
					_ObraVen_pidxh_W = TearOff.ObraVen_pidxh
				End If
				Return _ObraVen_pidxh_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pidxh() As WhereParameter
			Get
				If _Empresa_pidxh_W Is Nothing Then
					_Empresa_pidxh_W = TearOff.Empresa_pidxh
				End If
				Return _Empresa_pidxh_W
			End Get
		End Property

		Public ReadOnly Property NumVen_pidxh() As WhereParameter
			Get
				If _NumVen_pidxh_W Is Nothing Then
					_NumVen_pidxh_W = TearOff.NumVen_pidxh
				End If
				Return _NumVen_pidxh_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_pidxh() As WhereParameter
			Get
				If _NumVhist_pidxh_W Is Nothing Then
					_NumVhist_pidxh_W = TearOff.NumVhist_pidxh
				End If
				Return _NumVhist_pidxh_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pidxh() As WhereParameter
			Get
				If _IdxReaj_pidxh_W Is Nothing Then
					_IdxReaj_pidxh_W = TearOff.IdxReaj_pidxh
				End If
				Return _IdxReaj_pidxh_W
			End Get
		End Property

		Public ReadOnly Property Data_pidxh() As WhereParameter
			Get
				If _Data_pidxh_W Is Nothing Then
					_Data_pidxh_W = TearOff.Data_pidxh
				End If
				Return _Data_pidxh_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_pidxh() As WhereParameter
			Get
				If _GrupoIdx_pidxh_W Is Nothing Then
					_GrupoIdx_pidxh_W = TearOff.GrupoIdx_pidxh
				End If
				Return _GrupoIdx_pidxh_W
			End Get
		End Property

		''' <summary>
		''' Cache of the parameter already registered for each column. Nothing means the next
		''' property read will register a new one.
		''' </summary>
		Private _ObraVen_pidxh_W As WhereParameter = Nothing
		Private _Empresa_pidxh_W As WhereParameter = Nothing
		Private _NumVen_pidxh_W As WhereParameter = Nothing
		Private _NumVhist_pidxh_W As WhereParameter = Nothing
		Private _IdxReaj_pidxh_W As WhereParameter = Nothing
		Private _Data_pidxh_W As WhereParameter = Nothing
		Private _GrupoIdx_pidxh_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cached parameters and the Query's WHERE list. Clearing only the cache
		''' would leave stale conditions in the query, and clearing only the query would let the
		''' properties return parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_ObraVen_pidxh_W = Nothing
			_Empresa_pidxh_W = Nothing
			_NumVen_pidxh_W = Nothing
			_NumVhist_pidxh_W = Nothing
			_IdxReaj_pidxh_W = Nothing
			_Data_pidxh_W = Nothing
			_GrupoIdx_pidxh_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Per-entity aggregate builder with the same shape as WhereClause. Its parameters go to
	''' Query.AddAggregateParameter and carry no operand.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Like the WHERE tear-off, every read builds and registers a new AggregateParameter, so
		''' repeated reads add repeated aggregates on the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property ObraVen_pidxh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVen_pidxh, Parameters.ObraVen_pidxh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pidxh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pidxh, Parameters.Empresa_pidxh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_pidxh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_pidxh, Parameters.NumVen_pidxh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_pidxh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_pidxh, Parameters.NumVhist_pidxh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pidxh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_pidxh, Parameters.IdxReaj_pidxh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_pidxh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_pidxh, Parameters.Data_pidxh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_pidxh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoIdx_pidxh, Parameters.GrupoIdx_pidxh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning AggregateClause, used to reach its entity's Query.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Registers through the tear-off only on the first read and then returns the cached
		''' parameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property ObraVen_pidxh() As AggregateParameter
			Get
				If _ObraVen_pidxh_W Is Nothing Then
					_ObraVen_pidxh_W = TearOff.ObraVen_pidxh
				End If
				Return _ObraVen_pidxh_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pidxh() As AggregateParameter
			Get
				If _Empresa_pidxh_W Is Nothing Then
					_Empresa_pidxh_W = TearOff.Empresa_pidxh
				End If
				Return _Empresa_pidxh_W
			End Get
		End Property

		Public ReadOnly Property NumVen_pidxh() As AggregateParameter
			Get
				If _NumVen_pidxh_W Is Nothing Then
					_NumVen_pidxh_W = TearOff.NumVen_pidxh
				End If
				Return _NumVen_pidxh_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_pidxh() As AggregateParameter
			Get
				If _NumVhist_pidxh_W Is Nothing Then
					_NumVhist_pidxh_W = TearOff.NumVhist_pidxh
				End If
				Return _NumVhist_pidxh_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pidxh() As AggregateParameter
			Get
				If _IdxReaj_pidxh_W Is Nothing Then
					_IdxReaj_pidxh_W = TearOff.IdxReaj_pidxh
				End If
				Return _IdxReaj_pidxh_W
			End Get
		End Property

		Public ReadOnly Property Data_pidxh() As AggregateParameter
			Get
				If _Data_pidxh_W Is Nothing Then
					_Data_pidxh_W = TearOff.Data_pidxh
				End If
				Return _Data_pidxh_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_pidxh() As AggregateParameter
			Get
				If _GrupoIdx_pidxh_W Is Nothing Then
					_GrupoIdx_pidxh_W = TearOff.GrupoIdx_pidxh
				End If
				Return _GrupoIdx_pidxh_W
			End Get
		End Property

		''' <summary>
		''' Cache of the aggregate already registered for each column. Nothing means the next read
		''' registers a new one.
		''' </summary>
		Private _ObraVen_pidxh_W As AggregateParameter = Nothing
		Private _Empresa_pidxh_W As AggregateParameter = Nothing
		Private _NumVen_pidxh_W As AggregateParameter = Nothing
		Private _NumVhist_pidxh_W As AggregateParameter = Nothing
		Private _IdxReaj_pidxh_W As AggregateParameter = Nothing
		Private _Data_pidxh_W As AggregateParameter = Nothing
		Private _GrupoIdx_pidxh_W As AggregateParameter = Nothing

		''' <summary>
		''' Empties both the cached parameters and the Query's aggregate list, so the next read of a
		''' column property starts a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

			_ObraVen_pidxh_W = Nothing
			_Empresa_pidxh_W = Nothing
			_NumVen_pidxh_W = Nothing
			_NumVhist_pidxh_W = Nothing
			_IdxReaj_pidxh_W = Nothing
			_Data_pidxh_W = Nothing
			_GrupoIdx_pidxh_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region

#Region "Parameters"
	''' <summary>
	''' Each shared property builds a new ADODB parameter on every read, so two reads never return
	''' the same object. This matters where parameters are appended to commands or used as
	''' dictionary keys.
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property ObraVen_pidxh As Parameter
			Get
				' The string key columns are declared VarChar with size 5. The fixed-width types
				' below pass size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVen_pidxh", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_pidxh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pidxh", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVen_pidxh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVen_pidxh", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVhist_pidxh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_pidxh", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdxReaj_pidxh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdxReaj_pidxh", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Data_pidxh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_pidxh", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property GrupoIdx_pidxh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_pidxh", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' COM-visible wrapper that returns the ColumnNames constants through instance properties.
	''' ColumnNames itself is hidden from COM and exposes only constants.
	''' </summary>
	<ComClass()> _
	Public Class PlanoIndexadorHistColumnNames

		Public ReadOnly Property ObraVen_pidxh() As String
			Get
				Return ColumnNames.ObraVen_pidxh
			End Get
		End Property

		Public ReadOnly Property Empresa_pidxh() As String
			Get
				Return ColumnNames.Empresa_pidxh
			End Get
		End Property

		Public ReadOnly Property NumVen_pidxh() As String
			Get
				Return ColumnNames.NumVen_pidxh
			End Get
		End Property

		Public ReadOnly Property NumVhist_pidxh() As String
			Get
				Return ColumnNames.NumVhist_pidxh
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pidxh() As String
			Get
				Return ColumnNames.IdxReaj_pidxh
			End Get
		End Property

		Public ReadOnly Property Data_pidxh() As String
			Get
				Return ColumnNames.Data_pidxh
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_pidxh() As String
			Get
				Return ColumnNames.GrupoIdx_pidxh
			End Get
		End Property

	End Class

#Region "ColumnNames"
	''' <summary>
	''' Each constant equals its column name. They serve as field names, WHERE column names,
	''' join-condition keys and the primary key list.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const ObraVen_pidxh As String = "ObraVen_pidxh"
		Public Const Empresa_pidxh As String = "Empresa_pidxh"
		Public Const NumVen_pidxh As String = "NumVen_pidxh"
		Public Const NumVhist_pidxh As String = "NumVhist_pidxh"
		Public Const IdxReaj_pidxh As String = "IdxReaj_pidxh"
		Public Const Data_pidxh As String = "Data_pidxh"
		Public Const GrupoIdx_pidxh As String = "GrupoIdx_pidxh"
	End Class
#End Region

	''' <summary>
	''' Holder for the Field slots used by GetField. It is private, so only this class reads or
	''' writes it.
	''' </summary>
	Private Class MyFields
		Public Property ObraVen_pidxh As Field
		Public Property Empresa_pidxh As Field
		Public Property NumVen_pidxh As Field
		Public Property NumVhist_pidxh As Field
		Public Property IdxReaj_pidxh As Field
		Public Property Data_pidxh As Field
		Public Property GrupoIdx_pidxh As Field
	End Class

#Region "Properties"
	''' <summary>
	''' The typed properties read and write the current row through the base GetX and SetX helpers.
	''' Which row is current depends on the cursor, for example after Item or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property ObraVen_pidxh() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraVen_pidxh, ColumnNames.ObraVen_pidxh))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraVen_pidxh, ColumnNames.ObraVen_pidxh), Value)
		End Set
	End Property

	Public Overridable Property Empresa_pidxh() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pidxh, ColumnNames.Empresa_pidxh))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pidxh, ColumnNames.Empresa_pidxh), Value)
		End Set
	End Property

	Public Overridable Property NumVen_pidxh() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_pidxh, ColumnNames.NumVen_pidxh))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVen_pidxh, ColumnNames.NumVen_pidxh), Value)
		End Set
	End Property

	Public Overridable Property NumVhist_pidxh() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_pidxh, ColumnNames.NumVhist_pidxh))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVhist_pidxh, ColumnNames.NumVhist_pidxh), Value)
		End Set
	End Property

	Public Overridable Property IdxReaj_pidxh() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IdxReaj_pidxh, ColumnNames.IdxReaj_pidxh))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IdxReaj_pidxh, ColumnNames.IdxReaj_pidxh), Value)
		End Set
	End Property

	Public Overridable Property Data_pidxh() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_pidxh, ColumnNames.Data_pidxh))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_pidxh, ColumnNames.Data_pidxh), Value)
		End Set
	End Property

	Public Overridable Property GrupoIdx_pidxh() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.GrupoIdx_pidxh, ColumnNames.GrupoIdx_pidxh))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.GrupoIdx_pidxh, ColumnNames.GrupoIdx_pidxh), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column. A NULL column reads as String.Empty, and assigning String.Empty
	''' writes NULL, so callers cannot tell an empty string apart from NULL here.
	''' </summary>
	Public Overridable Property s_ObraVen_pidxh() As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraVen_pidxh) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVen_pidxh, ColumnNames.ObraVen_pidxh))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic a Nothing string compares equal to String.Empty, so assigning
			' Nothing also sets the column to NULL.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ObraVen_pidxh)
			Else
				' Non-empty text is passed through SetStringAsString and then stored with the
				' typed setter, so both routes end in SetString.
				Me.ObraVen_pidxh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL rule as s_ObraVen_pidxh. The text form comes from GetShortAsString, and text
	''' assigned here is converted with SetShortAsString before the typed setter stores it.
	''' </summary>
	Public Overridable Property s_Empresa_pidxh() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_pidxh) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pidxh, ColumnNames.Empresa_pidxh))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_pidxh)
			Else
				Me.Empresa_pidxh = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL rule, with the conversions done by GetIntegerAsString and SetIntegerAsString on
	''' NumVen_pidxh.
	''' </summary>
	Public Overridable Property s_NumVen_pidxh() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVen_pidxh) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_pidxh, ColumnNames.NumVen_pidxh))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVen_pidxh)
			Else
				Me.NumVen_pidxh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL rule, with the integer conversions applied to NumVhist_pidxh.
	''' </summary>
	Public Overridable Property s_NumVhist_pidxh() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVhist_pidxh) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_pidxh, ColumnNames.NumVhist_pidxh))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVhist_pidxh)
			Else
				Me.NumVhist_pidxh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL rule as s_ObraVen_pidxh, applied to IdxReaj_pidxh.
	''' </summary>
	Public Overridable Property s_IdxReaj_pidxh() As String
		Get
			If Me.IsColumnNull(ColumnNames.IdxReaj_pidxh) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdxReaj_pidxh, ColumnNames.IdxReaj_pidxh))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IdxReaj_pidxh)
			Else
				Me.IdxReaj_pidxh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL rule, with the conversions done by GetDateTimeAsString and SetDateTimeAsString on
	''' Data_pidxh.
	''' </summary>
	Public Overridable Property s_Data_pidxh() As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_pidxh) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_pidxh, ColumnNames.Data_pidxh))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Data_pidxh)
			Else
				Me.Data_pidxh = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL rule, with the short conversions applied to GrupoIdx_pidxh.
	''' </summary>
	Public Overridable Property s_GrupoIdx_pidxh() As String
		Get
			If Me.IsColumnNull(ColumnNames.GrupoIdx_pidxh) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.GrupoIdx_pidxh, ColumnNames.GrupoIdx_pidxh))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.GrupoIdx_pidxh)
			Else
				Me.GrupoIdx_pidxh = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property


#End Region
#Region "Query Methods"

	''' <summary>
	''' Lazily created and then reused, so conditions built through Where accumulate on the entity's
	''' Query until reset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Lazily created and then reused, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT whose column list is derived from the parameter names that
	''' CreateParameters appends.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim strColumns As StringBuilder = New StringBuilder
		Dim strParameters As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' A parameter named "@ObraVen_pidxh" contributes "[ObraVen_pidxh]," to the column list and
		' "?," to the values list.
		For Each param As Parameter In cmd.Parameters
			strColumns.Append("[")
			strColumns.Append(param.Name.Replace("@", ""))
			strColumns.Append("],")

			strParameters.Append("?,")
		Next

		' CreateParameters always appends seven parameters, so dropping the last character only
		' removes a trailing comma. The result is "INSERT INTO [PlanoIndexadorHist]
		' ([ObraVen_pidxh],...,[GrupoIdx_pidxh]) VALUES (?,?,?,?,?,?,?)".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strParameters.ToString(0, strParameters.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' The parameters are appended before GetSQLUpdate runs because the UPDATE text is generated
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Appends all seven key parameters, since every column is in the key, and then builds the
	''' DELETE text.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlCommand As New StringBuilder

		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.ObraVen_pidxh)
		cmd.Parameters.Append(Parameters.Empresa_pidxh)
		cmd.Parameters.Append(Parameters.NumVen_pidxh)
		cmd.Parameters.Append(Parameters.NumVhist_pidxh)
		cmd.Parameters.Append(Parameters.IdxReaj_pidxh)
		cmd.Parameters.Append(Parameters.Data_pidxh)
		cmd.Parameters.Append(Parameters.GrupoIdx_pidxh)

		' The declaration text for the appended parameters comes first, and the DELETE statement
		' is concatenated after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE text comes from the base GetWherePrimaryKey, which is driven by the key
		' columns returned by GetPrimaryKeyFields.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' The fixed append order here sets the column order of the INSERT text and the parameter order
	''' given to GetSQLUpdate. The "?" placeholders are positional, so reordering these lines
	''' reorders the bound columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.ObraVen_pidxh)
		cmd.Parameters.Append(Parameters.Empresa_pidxh)
		cmd.Parameters.Append(Parameters.NumVen_pidxh)
		cmd.Parameters.Append(Parameters.NumVhist_pidxh)
		cmd.Parameters.Append(Parameters.IdxReaj_pidxh)
		cmd.Parameters.Append(Parameters.Data_pidxh)
		cmd.Parameters.Append(Parameters.GrupoIdx_pidxh)
	End Sub

#End Region

	''' <summary>
	''' Lists all seven columns in alphabetical order, the same order as LoadByPrimaryKey's
	''' arguments and ValidaDELETE's arguments.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {ColumnNames.Data_pidxh, ColumnNames.Empresa_pidxh, ColumnNames.GrupoIdx_pidxh, ColumnNames.IdxReaj_pidxh, ColumnNames.NumVen_pidxh, ColumnNames.NumVhist_pidxh, ColumnNames.ObraVen_pidxh}

	End Function


	' <summary>
	' Sobrecarregando função do Dynamic Entity para corrigir que o Dynamic não está conseguindo poisar no registro desejado pois recuperao RowCount errado qdo a entity tem chave composta
	' </summary>
	' <param name="Index"></param>
	Public Sub Item(ByVal Index As Integer)
		' Positions the cursor by rewinding to the first row and stepping forward, so the cost
		' grows with Index.
		Dim _presentRowIndexPosition As Integer = 0

		' An index at or past RowCount moves RowCount - 1 times from the first row, which
		' leaves the cursor on the last row. Example: RowCount 3 and Index 5 give two
		' MoveNext calls from row 0.
		If Index >= Me.RowCount Then
			Me.Rewind()

			For _presentRowIndexPosition = 0 To (Me.RowCount - 2)
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then
			' A zero or negative Index, and an empty set with Index 0, leaves the cursor on the
			' first row after Rewind.
			Me.Rewind()
		Else
			' Index steps forward Index times from the first row. For example, Index 2 runs the
			' loop for 0 and 1, which is two MoveNext calls, landing on the third row.
			Me.Rewind()

			For _presentRowIndexPosition = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

#Region "Joins"

	''' <summary>
	''' The proxy is created and given to Query.SetJoins only once. Later reads return the same
	''' registered list.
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

#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter and exposes the columns of this table as join conditions on it.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off shares this clause's JoinParameter, so conditions created through either
		''' object land in the same JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and every cached property value together, so each
		''' property builds a new condition on its next read.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._ObraVen_pidxh_J = Nothing
			Me._Empresa_pidxh_J = Nothing
			Me._NumVen_pidxh_J = Nothing
			Me._NumVhist_pidxh_J = Nothing
			Me._IdxReaj_pidxh_J = Nothing
			Me._Data_pidxh_J = Nothing
			Me._GrupoIdx_pidxh_J = Nothing
		End Sub

		''' <summary>
		''' Adds or returns a condition keyed by the column expression. When FromJoinClause is
		''' Nothing the key is the bare column name taken from the parameter name.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With alias "p" and parameter "@Empresa_pidxh" the key becomes
				' "[p].[Empresa_pidxh]".
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A second call for the same key returns the existing condition unchanged, so a
			' different Operand passed in that call has no effect.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				Return Me._joinparameter.JoinConditions.Item(columnName)
			End If

			' Passes an empty string, False and two Nothing values. The tear-off properties
			' instead pass the table name as the last argument.
			Dim join As JoinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

			Me._joinparameter.AddJoinCondition(join)

			Return join
		End Function

		''' <summary>
		''' The first read delegates to the tear-off, and later reads return the cached condition
		''' until ClearJoinConditions. JoinsProxy.Item builds a new JoinClause on each lookup, so
		''' this cache lasts only as long as that wrapper.
		''' </summary>
		Public ReadOnly Property ObraVen_pidxh() As JoinCondition
			Get
				If _ObraVen_pidxh_J Is Nothing Then
					_ObraVen_pidxh_J = TearOff.ObraVen_pidxh
				End If
				Return _ObraVen_pidxh_J
			End Get
		End Property

		Public ReadOnly Property Empresa_pidxh() As JoinCondition
			Get
				If _Empresa_pidxh_J Is Nothing Then
					_Empresa_pidxh_J = TearOff.Empresa_pidxh
				End If
				Return _Empresa_pidxh_J
			End Get
		End Property

		Public ReadOnly Property NumVen_pidxh() As JoinCondition
			Get
				If _NumVen_pidxh_J Is Nothing Then
					_NumVen_pidxh_J = TearOff.NumVen_pidxh
				End If
				Return _NumVen_pidxh_J
			End Get
		End Property

		Public ReadOnly Property NumVhist_pidxh() As JoinCondition
			Get
				If _NumVhist_pidxh_J Is Nothing Then
					_NumVhist_pidxh_J = TearOff.NumVhist_pidxh
				End If
				Return _NumVhist_pidxh_J
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pidxh() As JoinCondition
			Get
				If _IdxReaj_pidxh_J Is Nothing Then
					_IdxReaj_pidxh_J = TearOff.IdxReaj_pidxh
				End If
				Return _IdxReaj_pidxh_J
			End Get
		End Property

		Public ReadOnly Property Data_pidxh() As JoinCondition
			Get
				If _Data_pidxh_J Is Nothing Then
					_Data_pidxh_J = TearOff.Data_pidxh
				End If
				Return _Data_pidxh_J
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_pidxh() As JoinCondition
			Get
				If _GrupoIdx_pidxh_J Is Nothing Then
					_GrupoIdx_pidxh_J = TearOff.GrupoIdx_pidxh
				End If
				Return _GrupoIdx_pidxh_J
			End Get
		End Property



		''' <summary>
		''' Per-wrapper cache of each column's condition. Nothing means the next property read goes
		''' back to the tear-off.
		''' </summary>
		Private _ObraVen_pidxh_J As JoinCondition = Nothing
		Private _Empresa_pidxh_J As JoinCondition = Nothing
		Private _NumVen_pidxh_J As JoinCondition = Nothing
		Private _NumVhist_pidxh_J As JoinCondition = Nothing
		Private _IdxReaj_pidxh_J As JoinCondition = Nothing
		Private _Data_pidxh_J As JoinCondition = Nothing
		Private _GrupoIdx_pidxh_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''<summary>
		''Clase TearOff para PlanoIndexadorHist.
		''</summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			''' <summary>
			''' Works directly on the JoinParameter, looking conditions up by bare column name
			''' before creating them, so repeated reads never add a duplicate.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property ObraVen_pidxh() As JoinCondition
				Get
					Dim where As JoinCondition

					' The key is the ColumnNames constant, so a condition added through
					' AddJoinCondition with an alias-qualified key is not found here.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraVen_pidxh) Then
						Return DirectCast(Me._clause.JoinConditions.Item(ColumnNames.ObraVen_pidxh), JoinCondition)
					Else

						' The new condition compares with Equal and is tagged with this table's
						' name as its last argument.
						where = New JoinCondition(ColumnNames.ObraVen_pidxh, Parameters.ObraVen_pidxh, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexadorHist")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pidxh() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pidxh) Then
						Return DirectCast(Me._clause.JoinConditions.Item(ColumnNames.Empresa_pidxh), JoinCondition)
					Else

						where = New JoinCondition(ColumnNames.Empresa_pidxh, Parameters.Empresa_pidxh, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexadorHist")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_pidxh() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVen_pidxh) Then
						Return DirectCast(Me._clause.JoinConditions.Item(ColumnNames.NumVen_pidxh), JoinCondition)
					Else

						where = New JoinCondition(ColumnNames.NumVen_pidxh, Parameters.NumVen_pidxh, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexadorHist")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_pidxh() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_pidxh) Then
						Return DirectCast(Me._clause.JoinConditions.Item(ColumnNames.NumVhist_pidxh), JoinCondition)
					Else

						where = New JoinCondition(ColumnNames.NumVhist_pidxh, Parameters.NumVhist_pidxh, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexadorHist")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pidxh() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdxReaj_pidxh) Then
						Return DirectCast(Me._clause.JoinConditions.Item(ColumnNames.IdxReaj_pidxh), JoinCondition)
					Else

						where = New JoinCondition(ColumnNames.IdxReaj_pidxh, Parameters.IdxReaj_pidxh, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexadorHist")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_pidxh() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_pidxh) Then
						Return DirectCast(Me._clause.JoinConditions.Item(ColumnNames.Data_pidxh), JoinCondition)
					Else

						where = New JoinCondition(ColumnNames.Data_pidxh, Parameters.Data_pidxh, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexadorHist")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_pidxh() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.GrupoIdx_pidxh) Then
						Return DirectCast(Me._clause.JoinConditions.Item(ColumnNames.GrupoIdx_pidxh), JoinCondition)
					Else

						where = New JoinCondition(ColumnNames.GrupoIdx_pidxh, Parameters.GrupoIdx_pidxh, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoIndexadorHist")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

	End Class


	''' <summary>
	''' Indexer over the registered joins by alias. It returns Nothing for an unknown alias,
	''' otherwise a newly built JoinClause around the stored JoinParameter.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class

#End Region

	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Efetua a validação dos dados do PlanoIndexadorHistInfo antes de gravar o registro no model.
	'' </summary>
	'' <param name="objPlanoIndexadorHistInfo"></param>
	''-------------------------------------------------------------------------------------------------
	Private Sub ValidaDados(ByVal objPlanoIndexadorHistInfo As PlanoIndexadorHistInfo)
		' Exceptions are rethrown unchanged, so callers see the ExceptionValoresInvalidos raised
		' by ValidaDadosNotNull.
		Try
			ValidaDadosNotNull(objPlanoIndexadorHistInfo)
		Catch exp As System.Exception
			Throw
		End Try
	End Sub
	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Efetua verificações de PK para realizar o delete.
	'' </summary>
	'' <param name="Data_pidxh"></param>
	'' <param name="Empresa_pidxh"></param>
	'' <param name="GrupoIdx_pidxh"></param>
	'' <param name="IdxReaj_pidxh"></param>
	'' <param name="NumVen_pidxh"></param>
	'' <param name="NumVhist_pidxh"></param>
	'' <param name="ObraVen_pidxh"></param>
	''-------------------------------------------------------------------------------------------------
	Private Sub ValidaDELETE(ByVal Data_pidxh As Date, ByVal Empresa_pidxh As Int16, ByVal GrupoIdx_pidxh As Int16, ByVal IdxReaj_pidxh As String, ByVal NumVen_pidxh As Integer, ByVal NumVhist_pidxh As Integer, ByVal ObraVen_pidxh As String)

	End Sub

	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Efetua validação dos dados do PlanoIndexadorHistInfo que não permitem elemento nulo.
	'' </summary>
	'' <param name="objPlanoIndexadorHistInfo"></param>
	''-------------------------------------------------------------------------------------------------
	Private Sub ValidaDadosNotNull(ByVal objPlanoIndexadorHistInfo As PlanoIndexadorHistInfo)
		' Collects the name of each missing required value, then raises one exception naming them
		' all.
		Dim msgCampos As String = ""

		Try

			' Only Nothing is rejected, so an empty string passes this check.
			If objPlanoIndexadorHistInfo.ObraVen_pidxh Is Nothing Then
				msgCampos += "ObraVen_pidxh,"
			End If
			If objPlanoIndexadorHistInfo.IdxReaj_pidxh Is Nothing Then
				msgCampos += "IdxReaj_pidxh,"
			End If
			' A Data_pidxh equal to the midnight-only date that this CDate call produces is
			' treated as not filled in.
			If objPlanoIndexadorHistInfo.Data_pidxh = CDate("#12:00:00 AM#") Then
				msgCampos += "Data_pidxh,"
			End If

			' When both strings are Nothing and the date is set, the message fields read
			' "ObraVen_pidxh,IdxReaj_pidxh," with a trailing comma.
			If msgCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", msgCampos)
			End If

		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Addnew do model PlanoIndexadorHist
	'' </summary>
	'' <param name="objPlanoIndexadorHistInfo"></param>
	''-------------------------------------------------------------------------------------------------
	Public Overloads Sub AddNew(ByVal objPlanoIndexadorHistInfo As PlanoIndexadorHistInfo)
		' Validation runs first, so invalid data throws before any row is added or changed.
		Try
			ValidaDados(objPlanoIndexadorHistInfo)

			' When rows are loaded, a key match makes that row current and it is overwritten
			' below. A row is added only when the search ends at EOF or nothing is loaded, so a
			' repeated key does not create a second in-memory row.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objPlanoIndexadorHistInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All seven values are assigned to whichever row is current, whether it was just added
			' or found by key.
			Me.ObraVen_pidxh = objPlanoIndexadorHistInfo.ObraVen_pidxh
			Me.Empresa_pidxh = objPlanoIndexadorHistInfo.Empresa_pidxh
			Me.NumVen_pidxh = objPlanoIndexadorHistInfo.NumVen_pidxh
			Me.NumVhist_pidxh = objPlanoIndexadorHistInfo.NumVhist_pidxh
			Me.IdxReaj_pidxh = objPlanoIndexadorHistInfo.IdxReaj_pidxh
			Me.Data_pidxh = objPlanoIndexadorHistInfo.Data_pidxh
			Me.GrupoIdx_pidxh = objPlanoIndexadorHistInfo.GrupoIdx_pidxh

		Catch exp As System.Exception
			Throw
		End Try
	End Sub
	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Insere os dados no model, com validação dos dados.
	'' </summary>
	'' <param name="objPlanoIndexadorHistInfo"></param>
	''-------------------------------------------------------------------------------------------------
	Public Sub Insert(ByVal objPlanoIndexadorHistInfo As PlanoIndexadorHistInfo)
		' Validates before handing the info to the base Insert, so rejected data never reaches it.
		Try
			ValidaDados(objPlanoIndexadorHistInfo)
			MyBase.Insert(objPlanoIndexadorHistInfo)
		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Efetua o update do registro no model, com validação dos dados.
	'' </summary>
	'' <param name="objPlanoIndexadorHistInfo"></param>
	''-------------------------------------------------------------------------------------------------
	Public Sub Alter(ByVal objPlanoIndexadorHistInfo As PlanoIndexadorHistInfo)
		' Validates before handing the info to the base Alter, like Insert.
		Try
			ValidaDados(objPlanoIndexadorHistInfo)
			MyBase.Alter(objPlanoIndexadorHistInfo)
		Catch exp As System.Exception
			Throw
		End Try
	End Sub
	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Efetua o delete de PlanoIndexadorHist pela chave primária.
	'' </summary>
	'' <param name="Data_pidxh"></param>
	'' <param name="Empresa_pidxh"></param>
	'' <param name="GrupoIdx_pidxh"></param>
	'' <param name="IdxReaj_pidxh"></param>
	'' <param name="NumVen_pidxh"></param>
	'' <param name="NumVhist_pidxh"></param>
	'' <param name="ObraVen_pidxh"></param>
	''-------------------------------------------------------------------------------------------------
	Public Sub Delete(ByVal Data_pidxh As Date, ByVal Empresa_pidxh As Int16, ByVal GrupoIdx_pidxh As Int16, ByVal IdxReaj_pidxh As String, ByVal NumVen_pidxh As Integer, ByVal NumVhist_pidxh As Integer, ByVal ObraVen_pidxh As String)
		' Packs the seven key values into an info object and delegates to the info overload, so
		' both Delete paths share one implementation.
		Try
			ValidaDELETE(Data_pidxh, Empresa_pidxh, GrupoIdx_pidxh, IdxReaj_pidxh, NumVen_pidxh, NumVhist_pidxh, ObraVen_pidxh)
			Dim objInfo As New PlanoIndexadorHistInfo()
			objInfo.ObraVen_pidxh = ObraVen_pidxh
			objInfo.Empresa_pidxh = Empresa_pidxh
			objInfo.NumVen_pidxh = NumVen_pidxh
			objInfo.NumVhist_pidxh = NumVhist_pidxh
			objInfo.IdxReaj_pidxh = IdxReaj_pidxh
			objInfo.Data_pidxh = Data_pidxh
			objInfo.GrupoIdx_pidxh = GrupoIdx_pidxh
			Me.Delete(objInfo)
		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Efetua validação dos dados antes de realizar o delete.
	'' </summary>
	'' <param name="objPlanoIndexadorHistInfo"></param>
	''-------------------------------------------------------------------------------------------------
	Public Sub Delete(ByVal objPlanoIndexadorHistInfo As PlanoIndexadorHistInfo)

		Dim objPlanoIndexadorHist As New PlanoIndexadorHist


		Try

			ValidaDELETE(objPlanoIndexadorHistInfo.Data_pidxh, objPlanoIndexadorHistInfo.Empresa_pidxh, objPlanoIndexadorHistInfo.GrupoIdx_pidxh, objPlanoIndexadorHistInfo.IdxReaj_pidxh, objPlanoIndexadorHistInfo.NumVen_pidxh, objPlanoIndexadorHistInfo.NumVhist_pidxh, objPlanoIndexadorHistInfo.ObraVen_pidxh)

			' The base Delete runs first, and the in-memory copy is removed only afterwards.
			MyBase.Delete(objPlanoIndexadorHistInfo)

			' With no rows loaded there is nothing in memory to remove, and the cursor is left
			' alone.
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter before the key search moves the cursor, so
				' RestaurarPosicaoFiltro can put them back.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim inf As PlanoIndexadorHistInfo = New PlanoIndexadorHistInfo()
				inf.ObraVen_pidxh = objPlanoIndexadorHistInfo.ObraVen_pidxh
				inf.Empresa_pidxh = objPlanoIndexadorHistInfo.Empresa_pidxh
				inf.NumVen_pidxh = objPlanoIndexadorHistInfo.NumVen_pidxh
				inf.NumVhist_pidxh = objPlanoIndexadorHistInfo.NumVhist_pidxh
				inf.IdxReaj_pidxh = objPlanoIndexadorHistInfo.IdxReaj_pidxh
				inf.Data_pidxh = objPlanoIndexadorHistInfo.Data_pidxh
				inf.GrupoIdx_pidxh = objPlanoIndexadorHistInfo.GrupoIdx_pidxh

				' The search is done with a separate info object carrying the same seven key
				' values.
				MyBase.FindByPrimaryKey(inf)

				' The in-memory row is deleted only when the search found it (not EOF), so a key
				' already gone from memory is skipped without error.
				If Not Me.DefaultView.EOF Then
					' Deleting the current view row and accepting the change on it removes the row
					' from the loaded set.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was removed, returning the caller to the saved
				' position and filter.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch exp As System.Exception
			Throw
		End Try
	End Sub
	''-------------------------------------------------------------------------------------------------
	'' <summary>
	'' Recupera os dados do PlanoIndexadorHistInfo
	'' </summary>
	''-------------------------------------------------------------------------------------------------
	Public Function GetInfoData() As PlanoIndexadorHistInfo

		' When there is a current row, the values are read through the typed properties, so they
		' reflect that row at the moment of the call.
		Dim objPlanoIndexadorHistInfo As New PlanoIndexadorHistInfo

		' The fields are copied only when there is a current row, that is, when the view is
		' at neither BOF nor EOF. Otherwise the caller gets a PlanoIndexadorHistInfo whose
		' fields were never set.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			objPlanoIndexadorHistInfo.ObraVen_pidxh = Me.ObraVen_pidxh
			objPlanoIndexadorHistInfo.Empresa_pidxh = Me.Empresa_pidxh
			objPlanoIndexadorHistInfo.NumVen_pidxh = Me.NumVen_pidxh
			objPlanoIndexadorHistInfo.NumVhist_pidxh = Me.NumVhist_pidxh
			objPlanoIndexadorHistInfo.IdxReaj_pidxh = Me.IdxReaj_pidxh
			objPlanoIndexadorHistInfo.Data_pidxh = Me.Data_pidxh
			objPlanoIndexadorHistInfo.GrupoIdx_pidxh = Me.GrupoIdx_pidxh
		End If

		GetInfoData = objPlanoIndexadorHistInfo
	End Function

End Class
