' Maps the PlanoContasProxAno table onto an ADO-based entity. The entity loads rows, exposes each
' column as a typed property and as a string property, and builds the INSERT, UPDATE and DELETE
' commands that the base class runs. Nested WhereClause, AggregateClause and JoinClause objects
' register filters, aggregates and join conditions on the entity's shared Query object. Each
' caches what it creates, so repeated reads return the same object until it is reset. The four key
' columns Ano_ppa, NumMsc_ppa, ContaPlc_ppa and Empresa_ppa drive LoadByPrimaryKey,
' GetDeleteCommand and both Delete overloads, while AddNew and GetInfoData test the three Prox
' columns for null. AddNew, Insert and Alter check the info object before handing it to the base
' class, and GetInfoData copies the current row back into an info object.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB

''' <summary>
''' Encapsulates the 'PlanoContasProxAno' table.
''' </summary>
Public MustInherit Class _PlanoContasProxAno
	Inherits SqlClientEntity

	#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the owning entity's Query. The entity is kept so that each filter
	''' can be registered together with the entity's QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and then reused for the life of the clause. Unlike the cached
		''' properties further down, every read of a TearOff property adds another WhereParameter,
		''' so reading TearOff.Ano_ppa twice registers two filters on Ano_ppa.
		''' </summary>
		<ComVisible(False)> _
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every getter here has a side effect. It creates an Equal WhereParameter from the column
		''' name and the matching Parameters factory, appends it to the entity's Query, and returns
		''' it so the caller can go on configuring it.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Ano_ppa() As WhereParameter
				Get
					' Parameters.Ano_ppa calls the factory on each access rather than returning a
					' stored object, so every WhereParameter is built around its own call result.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_ppa, Parameters.Ano_ppa, WhereParameter.Operand.Equal)
					' The entity's QuerySource is passed along with the parameter; it is
					' "PlanoContasProxAno" as set in the entity constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMsc_ppa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_ppa, Parameters.NumMsc_ppa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPlc_ppa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaPlc_ppa, Parameters.ContaPlc_ppa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ppa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ppa, Parameters.Empresa_ppa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxAno_ppa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProxAno_ppa, Parameters.ProxAno_ppa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxNumMsc_ppa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProxNumMsc_ppa, Parameters.ProxNumMsc_ppa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxContaPlc_ppa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProxContaPlc_ppa, Parameters.ProxContaPlc_ppa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference through which every getter reaches the owning entity and its Query.
			''' </summary>
			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Caches the first TearOff result, so repeated reads of Where.Ano_ppa return one filter
		''' and register it only once. A second, independent filter on the same column has to come
		''' from TearOff directly.
		''' </summary>
		Public ReadOnly Property Ano_ppa() As WhereParameter 
			Get
				If _Ano_ppa_W Is Nothing Then
					_Ano_ppa_W = TearOff.Ano_ppa
				End If
				Return _Ano_ppa_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_ppa() As WhereParameter 
			Get
				If _NumMsc_ppa_W Is Nothing Then
					_NumMsc_ppa_W = TearOff.NumMsc_ppa
				End If
				Return _NumMsc_ppa_W
			End Get
		End Property

		Public ReadOnly Property ContaPlc_ppa() As WhereParameter 
			Get
				If _ContaPlc_ppa_W Is Nothing Then
					_ContaPlc_ppa_W = TearOff.ContaPlc_ppa
				End If
				Return _ContaPlc_ppa_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ppa() As WhereParameter 
			Get
				If _Empresa_ppa_W Is Nothing Then
					_Empresa_ppa_W = TearOff.Empresa_ppa
				End If
				Return _Empresa_ppa_W
			End Get
		End Property

		Public ReadOnly Property ProxAno_ppa() As WhereParameter 
			Get
				If _ProxAno_ppa_W Is Nothing Then
					_ProxAno_ppa_W = TearOff.ProxAno_ppa
				End If
				Return _ProxAno_ppa_W
			End Get
		End Property

		Public ReadOnly Property ProxNumMsc_ppa() As WhereParameter 
			Get
				If _ProxNumMsc_ppa_W Is Nothing Then
					_ProxNumMsc_ppa_W = TearOff.ProxNumMsc_ppa
				End If
				Return _ProxNumMsc_ppa_W
			End Get
		End Property

		Public ReadOnly Property ProxContaPlc_ppa() As WhereParameter 
			Get
				If _ProxContaPlc_ppa_W Is Nothing Then
					_ProxContaPlc_ppa_W = TearOff.ProxContaPlc_ppa
				End If
				Return _ProxContaPlc_ppa_W
			End Get
		End Property

		''' <summary>
		''' One cached filter per column. Nothing means no filter has been added through the cached
		''' property since the last reset.
		''' </summary>
		Private _Ano_ppa_W As WhereParameter = Nothing
		Private _NumMsc_ppa_W As WhereParameter = Nothing
		Private _ContaPlc_ppa_W As WhereParameter = Nothing
		Private _Empresa_ppa_W As WhereParameter = Nothing
		Private _ProxAno_ppa_W As WhereParameter = Nothing
		Private _ProxNumMsc_ppa_W As WhereParameter = Nothing
		Private _ProxContaPlc_ppa_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the seven caches and also flushes the Query's where list, so that both sides stay
		''' in step. Clearing only the fields would leave the old filters in the query, and the next
		''' property read would then add another filter beside them.
		''' </summary>
		Public Sub WhereClauseReset()

			_Ano_ppa_W = Nothing
			_NumMsc_ppa_W = Nothing
			_ContaPlc_ppa_W = Nothing
			_Empresa_ppa_W = Nothing
			_ProxAno_ppa_W = Nothing
			_ProxNumMsc_ppa_W = Nothing
			_ProxContaPlc_ppa_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		''' <summary>
		''' Not cleared by WhereClauseReset, because the tear-off keeps no per-filter state of its
		''' own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same lazy, cached pattern as WhereClause but for aggregate parameters. These are
	''' added to the Query without a table name and without an operand.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		<ComVisible(False)>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each getter appends a new AggregateParameter to the Query on every read and returns it.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Ano_ppa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_ppa, Parameters.Ano_ppa)
					' Unlike AddWhereParemeter, this call receives no QuerySource, only the
					' parameter itself.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMsc_ppa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_ppa, Parameters.NumMsc_ppa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPlc_ppa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaPlc_ppa, Parameters.ContaPlc_ppa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ppa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ppa, Parameters.Empresa_ppa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxAno_ppa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProxAno_ppa, Parameters.ProxAno_ppa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxNumMsc_ppa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProxNumMsc_ppa, Parameters.ProxNumMsc_ppa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxContaPlc_ppa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProxContaPlc_ppa, Parameters.ProxContaPlc_ppa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The first read creates and registers the aggregate through TearOff; later reads return
		''' the cached one without adding it again.
		''' </summary>
		Public ReadOnly Property Ano_ppa() As AggregateParameter 
			Get
				If _Ano_ppa_W Is Nothing Then
					_Ano_ppa_W = TearOff.Ano_ppa
				End If
				Return _Ano_ppa_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_ppa() As AggregateParameter 
			Get
				If _NumMsc_ppa_W Is Nothing Then
					_NumMsc_ppa_W = TearOff.NumMsc_ppa
				End If
				Return _NumMsc_ppa_W
			End Get
		End Property

		Public ReadOnly Property ContaPlc_ppa() As AggregateParameter 
			Get
				If _ContaPlc_ppa_W Is Nothing Then
					_ContaPlc_ppa_W = TearOff.ContaPlc_ppa
				End If
				Return _ContaPlc_ppa_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ppa() As AggregateParameter 
			Get
				If _Empresa_ppa_W Is Nothing Then
					_Empresa_ppa_W = TearOff.Empresa_ppa
				End If
				Return _Empresa_ppa_W
			End Get
		End Property

		Public ReadOnly Property ProxAno_ppa() As AggregateParameter 
			Get
				If _ProxAno_ppa_W Is Nothing Then
					_ProxAno_ppa_W = TearOff.ProxAno_ppa
				End If
				Return _ProxAno_ppa_W
			End Get
		End Property

		Public ReadOnly Property ProxNumMsc_ppa() As AggregateParameter 
			Get
				If _ProxNumMsc_ppa_W Is Nothing Then
					_ProxNumMsc_ppa_W = TearOff.ProxNumMsc_ppa
				End If
				Return _ProxNumMsc_ppa_W
			End Get
		End Property

		Public ReadOnly Property ProxContaPlc_ppa() As AggregateParameter 
			Get
				If _ProxContaPlc_ppa_W Is Nothing Then
					_ProxContaPlc_ppa_W = TearOff.ProxContaPlc_ppa
				End If
				Return _ProxContaPlc_ppa_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregates, one per column, each cleared only by AggregateClauseReset.
		''' </summary>
		Private _Ano_ppa_W As AggregateParameter = Nothing
		Private _NumMsc_ppa_W As AggregateParameter = Nothing
		Private _ContaPlc_ppa_W As AggregateParameter = Nothing
		Private _Empresa_ppa_W As AggregateParameter = Nothing
		Private _ProxAno_ppa_W As AggregateParameter = Nothing
		Private _ProxNumMsc_ppa_W As AggregateParameter = Nothing
		Private _ProxContaPlc_ppa_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and flushes the Query's aggregate list together, for the same reason
		''' as WhereClauseReset: the cached objects and the query's list must agree.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Ano_ppa_W = Nothing
			_NumMsc_ppa_W = Nothing
			_ContaPlc_ppa_W = Nothing
			_Empresa_ppa_W = Nothing
			_ProxAno_ppa_W = Nothing
			_ProxNumMsc_ppa_W = Nothing
			_ProxContaPlc_ppa_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Shared factories for the ADO parameters of the seven columns. The names carry an @ prefix
	''' that GetInsertCommand and AddJoinCondition strip to recover column names. Each name without
	''' its @ must therefore equal the matching ColumnNames constant, or the generated SQL will
	''' refer to a column that does not exist.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Ano_ppa As Parameter
			Get
				' The third argument is 0 for the five SmallInt columns and 25 for the two VarChar
				' columns, ContaPlc_ppa and ProxContaPlc_ppa.
				Return UAUADODBUtil.CriaADODBAParameter("@Ano_ppa", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMsc_ppa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_ppa", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaPlc_ppa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContaPlc_ppa", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_ppa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ppa", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProxAno_ppa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProxAno_ppa", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProxNumMsc_ppa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProxNumMsc_ppa", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProxContaPlc_ppa As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProxContaPlc_ppa", SqlDbType.VarChar, 25)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Compile-time constants for .NET callers. PlanoContasProxAnoColumnNames below returns the
	''' same strings as instance properties for COM clients, so a rename must change both classes.
	''' </summary>
	<ComVisible(False)>
	Public class ColumnNames

		Public Const Ano_ppa As String = "Ano_ppa"
		Public Const NumMsc_ppa As String = "NumMsc_ppa"
		Public Const ContaPlc_ppa As String = "ContaPlc_ppa"
		Public Const Empresa_ppa As String = "Empresa_ppa"
		Public Const ProxAno_ppa As String = "ProxAno_ppa"
		Public Const ProxNumMsc_ppa As String = "ProxNumMsc_ppa"
		Public Const ProxContaPlc_ppa As String = "ProxContaPlc_ppa"

	End Class
	#End Region	

	#Region "ColumnNamesCOM"
	''' <summary>
	''' Marked ComClass so that COM clients get the column names through properties. An instance is
	''' handed out by ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class PlanoContasProxAnoColumnNames

		Public ReadOnly Property Ano_ppa() As String
			Get
				Return "Ano_ppa"
			End Get
		End Property

		Public ReadOnly Property NumMsc_ppa() As String
			Get
				Return "NumMsc_ppa"
			End Get
		End Property

		Public ReadOnly Property ContaPlc_ppa() As String
			Get
				Return "ContaPlc_ppa"
			End Get
		End Property

		Public ReadOnly Property Empresa_ppa() As String
			Get
				Return "Empresa_ppa"
			End Get
		End Property

		Public ReadOnly Property ProxAno_ppa() As String
			Get
				Return "ProxAno_ppa"
			End Get
		End Property

		Public ReadOnly Property ProxNumMsc_ppa() As String
			Get
				Return "ProxNumMsc_ppa"
			End Get
		End Property

		Public ReadOnly Property ProxContaPlc_ppa() As String
			Get
				Return "ProxContaPlc_ppa"
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Per-instance store of Field handles. Each column property passes its slot here to GetField
	''' together with the column name.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Where, Aggregate and Joins each create their object on first read and keep it for later
	''' reads.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Holds one Field per column. Every slot starts as Nothing and is read only through
	''' MyBase.GetField.
	''' </summary>
	Private Class MyFields

		Public Property Ano_ppa As Field
		Public Property NumMsc_ppa As Field
		Public Property ContaPlc_ppa As Field
		Public Property Empresa_ppa As Field
		Public Property ProxAno_ppa As Field
		Public Property ProxNumMsc_ppa As Field
		Public Property ProxContaPlc_ppa As Field

	End Class

#Region "Constructor"
	''' <summary>
	''' QuerySource names the table for LoadAll, LoadByPrimaryKey, the generated commands and the
	''' where filters, so it has to be set before any of them runs.
	''' </summary>
	Public Sub New()

		Me.QuerySource = "PlanoContasProxAno"
	End Sub
#End Region

#Region "Default Methods Table Insert, Update, Delete Overrides"
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every column of every row. No parameters are needed, so Nothing is passed as the
	''' parameter list.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Takes its key arguments in the order GetPrimaryKeyFields lists them. The text it sends is
	''' the parameter declarations, then SELECT * FROM [PlanoContasProxAno] WHERE, then the base
	''' class's key predicate. The four values travel in the parameters dictionary.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Ano_ppa As Short,ByVal ContaPlc_ppa As String,ByVal Empresa_ppa As Short,ByVal NumMsc_ppa As Short) As Boolean
		Dim parameters As ListDictionary = New ListDictionary
		Dim sqlPrimaryKeyWhere As String = ""

		parameters.Add(_PlanoContasProxAno.Parameters.Ano_ppa, Ano_ppa)
		parameters.Add(_PlanoContasProxAno.Parameters.NumMsc_ppa, NumMsc_ppa)
		parameters.Add(_PlanoContasProxAno.Parameters.ContaPlc_ppa, ContaPlc_ppa)
		parameters.Add(_PlanoContasProxAno.Parameters.Empresa_ppa, Empresa_ppa)

		' Turns the four key parameters into a declaration prefix that is placed in front of the
		' SELECT text.
		Dim strAccessKeyDeclares As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		Dim strAccessKeySelect As String = "SELECT * FROM [" & QuerySource & "] WHERE "

		strAccessKeyDeclares = strAccessKeyDeclares & strAccessKeySelect
		' The WHERE predicate comes from the base class rather than being built here, so it is not
		' tied to the Add order above.
		sqlPrimaryKeyWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strAccessKeyDeclares + sqlPrimaryKeyWhere, parameters, CommandTypeEnum.adCmdText)
	End Function
#End Region

	#Region "ColumnNames"
	Private _columnNamesCOM As PlanoContasProxAnoColumnNames

	''' <summary>
	''' Creates the COM column-name object once and returns the same instance on later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As PlanoContasProxAnoColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New PlanoContasProxAnoColumnNames()
		End If
		Return _columnNamesCOM
	End Function
	#End Region

	#Region "Properties"

	''' <summary>
	''' The typed properties read and write through GetField and the base class's Short and String
	''' helpers, with no null test of their own. To tell a null column apart, use IsColumnNull or
	''' the s_ properties below.
	''' </summary>
	Public Overridable Property Ano_ppa As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.Ano_ppa, "Ano_ppa"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(Me.fields.Ano_ppa, "Ano_ppa"), Value)
		End Set
	End Property

	Public Overridable Property NumMsc_ppa As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.NumMsc_ppa, "NumMsc_ppa"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(Me.fields.NumMsc_ppa, "NumMsc_ppa"), Value)
		End Set
	End Property

	Public Overridable Property ContaPlc_ppa As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.ContaPlc_ppa, "ContaPlc_ppa"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.ContaPlc_ppa, "ContaPlc_ppa"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_ppa As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ppa, "Empresa_ppa"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ppa, "Empresa_ppa"), Value)
		End Set
	End Property

	Public Overridable Property ProxAno_ppa As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.ProxAno_ppa, "ProxAno_ppa"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(Me.fields.ProxAno_ppa, "ProxAno_ppa"), Value)
		End Set
	End Property

	Public Overridable Property ProxNumMsc_ppa As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.ProxNumMsc_ppa, "ProxNumMsc_ppa"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(Me.fields.ProxNumMsc_ppa, "ProxNumMsc_ppa"), Value)
		End Set
	End Property

	Public Overridable Property ProxContaPlc_ppa As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.ProxContaPlc_ppa, "ProxContaPlc_ppa"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.ProxContaPlc_ppa, "ProxContaPlc_ppa"), Value)
		End Set
	End Property

	''' <summary>
	''' The string form maps a null column to String.Empty and maps String.Empty back to a null
	''' column. Any other text goes through SetShortAsString and then into the typed Ano_ppa setter,
	''' so "12" is stored as 12.
	''' </summary>
	Public Overridable Property s_Ano_ppa As String
	Get
		If MyBase.IsColumnNull("Ano_ppa") Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Ano_ppa, "Ano_ppa"))
		End If
	End Get
	Set(ByVal value As String)
		' Only the exact empty string clears the column. Whitespace such as " " is handed to
		' SetShortAsString instead.
		If String.Empty = value Then
			MyBase.SetColumnNull("Ano_ppa")
		Else
			' Assigning through the Ano_ppa property reuses the same GetField and SetShort path as
			' a typed write.
			Ano_ppa = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	Public Overridable Property s_NumMsc_ppa As String
	Get
		If MyBase.IsColumnNull("NumMsc_ppa") Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumMsc_ppa, "NumMsc_ppa"))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull("NumMsc_ppa")
		Else
			NumMsc_ppa = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	''' <summary>
	''' For this VarChar key column, writing "" makes the column null. An empty account text
	''' therefore cannot be stored through this property; it can only be stored through
	''' ContaPlc_ppa.
	''' </summary>
	Public Overridable Property s_ContaPlc_ppa As String
	Get
		If MyBase.IsColumnNull("ContaPlc_ppa") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContaPlc_ppa, "ContaPlc_ppa"))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull("ContaPlc_ppa")
		Else
			ContaPlc_ppa = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public Overridable Property s_Empresa_ppa As String
	Get
		If MyBase.IsColumnNull("Empresa_ppa") Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ppa, "Empresa_ppa"))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull("Empresa_ppa")
		Else
			Empresa_ppa = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	Public Overridable Property s_ProxAno_ppa As String
	Get
		If MyBase.IsColumnNull("ProxAno_ppa") Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.ProxAno_ppa, "ProxAno_ppa"))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull("ProxAno_ppa")
		Else
			ProxAno_ppa = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	Public Overridable Property s_ProxNumMsc_ppa As String
	Get
		If MyBase.IsColumnNull("ProxNumMsc_ppa") Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.ProxNumMsc_ppa, "ProxNumMsc_ppa"))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull("ProxNumMsc_ppa")
		Else
			ProxNumMsc_ppa = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	''' <summary>
	''' Same null mapping as s_ContaPlc_ppa, applied to the nullable ProxContaPlc_ppa column.
	''' </summary>
	Public Overridable Property s_ProxContaPlc_ppa As String
	Get
		If MyBase.IsColumnNull("ProxContaPlc_ppa") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ProxContaPlc_ppa, "ProxContaPlc_ppa"))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull("ProxContaPlc_ppa")
		Else
			ProxContaPlc_ppa = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	''' <summary>
	''' Created once and reused, so filters added through it build up across loads until
	''' WhereClauseReset is called.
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
	''' Created once and reused; aggregates persist until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
	Get
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If

		Return _aggregateClause
	End Get
	End Property

#End Region	

#Region "SQL Business Insert Update Delete Override"

	''' <summary>
	''' Takes every column from CreateParameters, strips the @ to form [column] names and emits one
	''' ? per parameter. The result is INSERT INTO [PlanoContasProxAno]
	''' ([Ano_ppa],[NumMsc_ppa],[ContaPlc_ppa],[Empresa_ppa],[ProxAno_ppa],[ProxNumMsc_ppa],[ProxContaPlc_ppa])
	''' VALUES (?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As New Command

		Dim strSQLColumns As New StringBuilder 
		Dim strSQLValues As New StringBuilder 

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd) 

		For Each p As Parameter In cmd.Parameters

			strSQLColumns.Append("[")
			strSQLColumns.Append(p.Name.Replace("@",""))
			strSQLColumns.Append("],")

			strSQLValues.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends seven
		' parameters, so neither builder is empty when it is trimmed.
		cmd.CommandText = "INSERT INTO [" & Me.QuerySource & "] (" & strSQLColumns.ToString(0, strSQLColumns.Length - 1) _
			& ")" & " VALUES (" & strSQLValues.ToString(0, strSQLValues.Length - 1) & ")" & "  " 

		Return cmd
	End Function

	''' <summary>
	''' The same seven parameters, in the same order, are given to GetSQLUpdate, which writes the
	''' statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command	
		Dim cmd As New Command

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function	

	''' <summary>
	''' Appends only the four key parameters, in column order. It then sets the declaration prefix
	''' as the start of the text and appends DELETE FROM [PlanoContasProxAno] WHERE followed by the
	''' base class's key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As New Command
		Dim strSQLWhere As New StringBuilder 

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.Ano_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.NumMsc_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.ContaPlc_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.Empresa_ppa)

		' Assigns rather than appends, so the declarations always start the command text, ahead of
		' the DELETE.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)	

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function	

	''' <summary>
	''' The order of the Append calls fixes both the column list and the placeholder order in the
	''' INSERT, as well as the parameter order given to GetSQLUpdate. A column added here appears in
	''' both statements at once.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command) 

		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.Ano_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.NumMsc_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.ContaPlc_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.Empresa_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.ProxAno_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.ProxNumMsc_ppa)
		cmd.Parameters.Append(_PlanoContasProxAno.Parameters.ProxContaPlc_ppa)

	End Sub

	''' <summary>
	''' Lists the key columns alphabetically. LoadByPrimaryKey and both Delete overloads take their
	''' key arguments in this same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
		Return New String(){"Ano_ppa", "ContaPlc_ppa", "Empresa_ppa", "NumMsc_ppa"}
	End Function		
#End Region	

#Region "Dynamic Query"

	Public Sub Item(Index As Integer)

		' Item positions the cursor by a zero-based index counted from the first row. With
		' RowCount 3, Item(2) rewinds and takes two steps to the third row. Item(5) or Item(3)
		' takes two steps. Item(0) or a negative index stops on the first row.
		If (Index >= RowCount) Then
			Rewind()
			' The upper bound RowCount - 2 gives RowCount - 1 steps and lands on the last row.
			' With RowCount 0 or 1 the loop does not run, so any index only rewinds.
			For i as Integer = 0 To RowCount -2
				MoveNext()
			Next
			Return
		End If
		If (Index <= 0) Then
			Rewind()
			Return
		End If

		Rewind()
		For i as Integer = 0 To Index -1
			MoveNext()
		Next

	End Sub

	''' <summary>
	''' Created once and registered with the Query through SetJoins at that moment. Later reads
	''' return the same registered list, and aliases added to it are seen by the Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = new JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property		
#End Region		

#Region "Proxy Class Interface Repositorio"

	''' <summary>
	''' Runs only the not-null check. The Try/Catch rethrows with Throw, which keeps the original
	''' stack trace.
	''' </summary>
	Private Sub ValidaDados(objPlanoContasProxAnoInfo As PlanoContasProxAnoInfo)
		Try	

			ValidaDadosNotNull(objPlanoContasProxAnoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Ano_ppa As Short, ContaPlc_ppa As String, Empresa_ppa As Short, NumMsc_ppa As Short)
	End Sub

	''' <summary>
	''' Collects the names of tested fields that are Nothing into a comma-separated list, for
	''' example "ContaPlc_ppa,", and throws ExceptionValoresInvalidos with that list. Only
	''' ContaPlc_ppa is tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPlanoContasProxAnoInfo As PlanoContasProxAnoInfo)
		Dim sListaCamposNulos As String = ""

		Try

			If objPlanoContasProxAnoInfo.ContaPlc_ppa Is Nothing Then
				sListaCamposNulos = sListaCamposNulos  & "ContaPlc_ppa,"
			End If

			' An empty list means every tested field was present, so nothing is thrown.
			If sListaCamposNulos <> "" Then
				Throw New ExceptionValoresInvalidos("", sListaCamposNulos)									
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works as an insert-or-overwrite on the rows already loaded. When rows exist,
	''' FindByPrimaryKey searches for the key; if the view ends at EOF, a new row is added, and
	''' otherwise the values are written over the current row. When no rows are loaded, a new row is
	''' always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPlanoContasProxAnoInfo As PlanoContasProxAnoInfo)
		Try
			ValidaDados(objPlanoContasProxAnoInfo)

			If not (Me.RowCount=0) Then
				Me.FindByPrimaryKey(objPlanoContasProxAnoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew	
				End If
			Else
				MyBase.AddNew	
			End If

			' The key columns are always copied. Only the three Prox columns below look at the
			' info object's null state first.
			Ano_ppa=objPlanoContasProxAnoInfo.Ano_ppa
			NumMsc_ppa=objPlanoContasProxAnoInfo.NumMsc_ppa
			ContaPlc_ppa=objPlanoContasProxAnoInfo.ContaPlc_ppa
			Empresa_ppa=objPlanoContasProxAnoInfo.Empresa_ppa
			' A null Prox value in the info is copied with SetColumnNull instead of going through
			' the typed setter, so it stays null in the row.
			If objPlanoContasProxAnoInfo.IsColumnNull(objPlanoContasProxAnoInfo.ColumnNames().ProxAno_ppa) Then
				SetColumnNull(objPlanoContasProxAnoInfo.ColumnNames().ProxAno_ppa)
			Else        
				ProxAno_ppa=objPlanoContasProxAnoInfo.ProxAno_ppa
			End If
			If objPlanoContasProxAnoInfo.IsColumnNull(objPlanoContasProxAnoInfo.ColumnNames().ProxNumMsc_ppa) Then
				SetColumnNull(objPlanoContasProxAnoInfo.ColumnNames().ProxNumMsc_ppa)
			Else        
				ProxNumMsc_ppa=objPlanoContasProxAnoInfo.ProxNumMsc_ppa
			End If
			If objPlanoContasProxAnoInfo.IsColumnNull(objPlanoContasProxAnoInfo.ColumnNames().ProxContaPlc_ppa) Then
				SetColumnNull(objPlanoContasProxAnoInfo.ColumnNames().ProxContaPlc_ppa)
			Else        
				ProxContaPlc_ppa=objPlanoContasProxAnoInfo.ProxContaPlc_ppa
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Validates first, so an info object missing ContaPlc_ppa throws before the base Insert runs.
	''' </summary>
	Public Overloads Sub Insert(ByVal objPlanoContasProxAnoInfo As PlanoContasProxAnoInfo)
		Try
			ValidaDados(objPlanoContasProxAnoInfo)

			MyBase.Insert(objPlanoContasProxAnoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Applies the same check as Insert before handing the object to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objPlanoContasProxAnoInfo As PlanoContasProxAnoInfo)
		Try
			ValidaDados(objPlanoContasProxAnoInfo) 

			MyBase.Alter(objPlanoContasProxAnoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Wraps the four key values in a new info object whose Prox fields are left unset, then
	''' forwards it to the info overload.
	''' </summary>
	Public Overloads Sub Delete(ByVal Ano_ppa As Short,ByVal ContaPlc_ppa As String,ByVal Empresa_ppa As Short,ByVal NumMsc_ppa As Short)
		Dim objPlanoContasProxAnoInfo As PlanoContasProxAnoInfo 

		Try
			ValidaDELETE(Ano_ppa, ContaPlc_ppa, Empresa_ppa, NumMsc_ppa)
			objPlanoContasProxAnoInfo = New PlanoContasProxAnoInfo()
			objPlanoContasProxAnoInfo.Ano_ppa = Ano_ppa
			objPlanoContasProxAnoInfo.NumMsc_ppa = NumMsc_ppa
			objPlanoContasProxAnoInfo.ContaPlc_ppa = ContaPlc_ppa
			objPlanoContasProxAnoInfo.Empresa_ppa = Empresa_ppa
			Delete(objPlanoContasProxAnoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then also removes the matching row from the locally loaded
	''' rows. To do this it saves position and filter, finds the row by key, deletes and accepts
	''' only that row, and then restores position and filter.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPlanoContasProxAnoInfo  As  PlanoContasProxAnoInfo)

		Dim objPlanoContasProxAno As New PlanoContasProxAno

		Try
			ValidaDELETE(objPlanoContasProxAnoInfo.Ano_ppa, objPlanoContasProxAnoInfo.ContaPlc_ppa, objPlanoContasProxAnoInfo.Empresa_ppa, objPlanoContasProxAnoInfo.NumMsc_ppa)

			MyBase.Delete(objPlanoContasProxAnoInfo)

			' With no rows loaded there is no local copy to remove and no position to save, so the
			' method ends here.
			If Me.RowCount=0 Then Exit Sub

			' Must stay paired with RestaurarPosicaoFiltro below, because the key search moves the
			' cursor that the caller was using.
			Me.ArmazenarPosicaoEFiltro()

			' A separate info object holding only the key fields is used for the search, leaving
			' the caller's object untouched.
			Dim objPlanoContasProxAnoInfoBusca As New PlanoContasProxAnoInfo()

			objPlanoContasProxAnoInfoBusca.Ano_ppa = objPlanoContasProxAnoInfo.Ano_ppa
			objPlanoContasProxAnoInfoBusca.NumMsc_ppa = objPlanoContasProxAnoInfo.NumMsc_ppa
			objPlanoContasProxAnoInfoBusca.ContaPlc_ppa = objPlanoContasProxAnoInfo.ContaPlc_ppa
			objPlanoContasProxAnoInfoBusca.Empresa_ppa = objPlanoContasProxAnoInfo.Empresa_ppa
			Me.FindByPrimaryKey(objPlanoContasProxAnoInfoBusca)

			If Not Me.DefaultView.EOF Then
				' adAffectCurrent limits both the delete and the accept to the row that was found.
				' AcceptChanges then commits the local removal of that row.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

			Me.RestaurarPosicaoFiltro()

		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Copies the current row into a new info object. Key columns are copied directly; Prox columns
	''' are copied only when not null, so a null column leaves that info field unset.
	''' </summary>
	Public Function GetInfoData() As PlanoContasProxAnoInfo 
		Dim objPlanoContasProxAnoInfo As New PlanoContasProxAnoInfo() 

		' The test is false when the view is at BOF or EOF, that is, when there is no
		' current row. In that case an empty info object is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objPlanoContasProxAnoInfo.Ano_ppa = Ano_ppa
			objPlanoContasProxAnoInfo.NumMsc_ppa = NumMsc_ppa
			objPlanoContasProxAnoInfo.ContaPlc_ppa = ContaPlc_ppa
			objPlanoContasProxAnoInfo.Empresa_ppa = Empresa_ppa
			If Not IsColumnNull("ProxAno_ppa") Then
				objPlanoContasProxAnoInfo.ProxAno_ppa = ProxAno_ppa
			End If
			If Not IsColumnNull("ProxNumMsc_ppa") Then
				objPlanoContasProxAnoInfo.ProxNumMsc_ppa = ProxNumMsc_ppa
			End If
			If Not IsColumnNull("ProxContaPlc_ppa") Then
				objPlanoContasProxAnoInfo.ProxContaPlc_ppa = ProxContaPlc_ppa
			End If
		End If
		Return objPlanoContasProxAnoInfo
	End Function	

	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and adds join conditions on this table's
	''' columns to it.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		<ComVisible(False)>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String) 
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn() 
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions and the seven cached conditions together. If only
		''' the list were cleared, the next property read would return a condition that is no longer
		''' in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Ano_ppa_J = Nothing
			Me._NumMsc_ppa_J = Nothing
			Me._ContaPlc_ppa_J = Nothing
			Me._Empresa_ppa_J = Nothing
			Me._ProxAno_ppa_J = Nothing
			Me._ProxNumMsc_ppa_J = Nothing
			Me._ProxContaPlc_ppa_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim cond As JoinCondition
			Dim key As String

			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@","")
			Else
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				cond = Me._joinparameter.JoinConditions(key)
			Else
				' The last argument is Nothing here, while the tear-off conditions pass
				' "PlanoContasProxAno" in that position.
				cond = new JoinCondition(key, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(cond)
			End If

			Return cond
		End Function

		''' <summary>
		''' Cached on first read. Because the tear-off also looks conditions up by key, even the
		''' uncached path returns the same condition object for a given column.
		''' </summary>
		Public ReadOnly Property Ano_ppa() As JoinCondition
			Get
				If _Ano_ppa_J Is Nothing Then
					_Ano_ppa_J = TearOff.Ano_ppa
				End If
				Return _Ano_ppa_J
			End Get
		End Property

		Public ReadOnly Property NumMsc_ppa() As JoinCondition
			Get
				If _NumMsc_ppa_J Is Nothing Then
					_NumMsc_ppa_J = TearOff.NumMsc_ppa
				End If
				Return _NumMsc_ppa_J
			End Get
		End Property

		Public ReadOnly Property ContaPlc_ppa() As JoinCondition
			Get
				If _ContaPlc_ppa_J Is Nothing Then
					_ContaPlc_ppa_J = TearOff.ContaPlc_ppa
				End If
				Return _ContaPlc_ppa_J
			End Get
		End Property

		Public ReadOnly Property Empresa_ppa() As JoinCondition
			Get
				If _Empresa_ppa_J Is Nothing Then
					_Empresa_ppa_J = TearOff.Empresa_ppa
				End If
				Return _Empresa_ppa_J
			End Get
		End Property

		Public ReadOnly Property ProxAno_ppa() As JoinCondition
			Get
				If _ProxAno_ppa_J Is Nothing Then
					_ProxAno_ppa_J = TearOff.ProxAno_ppa
				End If
				Return _ProxAno_ppa_J
			End Get
		End Property

		Public ReadOnly Property ProxNumMsc_ppa() As JoinCondition
			Get
				If _ProxNumMsc_ppa_J Is Nothing Then
					_ProxNumMsc_ppa_J = TearOff.ProxNumMsc_ppa
				End If
				Return _ProxNumMsc_ppa_J
			End Get
		End Property

		Public ReadOnly Property ProxContaPlc_ppa() As JoinCondition
			Get
				If _ProxContaPlc_ppa_J Is Nothing Then
					_ProxContaPlc_ppa_J = TearOff.ProxContaPlc_ppa
				End If
				Return _ProxContaPlc_ppa_J
			End Get
		End Property

		''' <summary>
		''' Cached conditions, one per column, cleared together with the list by
		''' ClearJoinConditions.
		''' </summary>
		Private _Ano_ppa_J As JoinCondition = Nothing
		Private _NumMsc_ppa_J As JoinCondition = Nothing
		Private _ContaPlc_ppa_J As JoinCondition = Nothing
		Private _Empresa_ppa_J As JoinCondition = Nothing
		Private _ProxAno_ppa_J As JoinCondition = Nothing
		Private _ProxNumMsc_ppa_J As JoinCondition = Nothing
		Private _ProxContaPlc_ppa_J As JoinCondition = Nothing
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Unlike the where and aggregate tear-offs, these getters do not add a duplicate on each
		''' read. Each one looks up the condition by its bare column name and creates it only when
		''' it is missing.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Ano_ppa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Ano_ppa") Then
						where = Me._clause.JoinConditions("Ano_ppa")
					Else			
						' Uses the bare column name as the key, which is the same key
						' AddJoinCondition builds when FromJoinClause is Nothing, so both paths
						' share one condition.
						where = New JoinCondition("Ano_ppa", _PlanoContasProxAno.Parameters.Ano_ppa, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoContasProxAno")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMsc_ppa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumMsc_ppa") Then
						where = Me._clause.JoinConditions("NumMsc_ppa")
					Else			
						where = New JoinCondition("NumMsc_ppa", _PlanoContasProxAno.Parameters.NumMsc_ppa, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoContasProxAno")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPlc_ppa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ContaPlc_ppa") Then
						where = Me._clause.JoinConditions("ContaPlc_ppa")
					Else			
						where = New JoinCondition("ContaPlc_ppa", _PlanoContasProxAno.Parameters.ContaPlc_ppa, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoContasProxAno")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ppa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Empresa_ppa") Then
						where = Me._clause.JoinConditions("Empresa_ppa")
					Else			
						where = New JoinCondition("Empresa_ppa", _PlanoContasProxAno.Parameters.Empresa_ppa, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoContasProxAno")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxAno_ppa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ProxAno_ppa") Then
						where = Me._clause.JoinConditions("ProxAno_ppa")
					Else			
						where = New JoinCondition("ProxAno_ppa", _PlanoContasProxAno.Parameters.ProxAno_ppa, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoContasProxAno")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxNumMsc_ppa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ProxNumMsc_ppa") Then
						where = Me._clause.JoinConditions("ProxNumMsc_ppa")
					Else			
						where = New JoinCondition("ProxNumMsc_ppa", _PlanoContasProxAno.Parameters.ProxNumMsc_ppa, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoContasProxAno")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ProxContaPlc_ppa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ProxContaPlc_ppa") Then
						where = Me._clause.JoinConditions("ProxContaPlc_ppa")
					Else			
						where = New JoinCondition("ProxContaPlc_ppa", _PlanoContasProxAno.Parameters.ProxContaPlc_ppa, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoContasProxAno")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' Join parameters keyed by alias. Joins registers this list with the Query.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter 

		Public Sub New()
		End Sub

		''' <summary>
		''' Returns a new JoinClause wrapper on every call, so its cached conditions are not shared
		''' between reads. The conditions themselves live in the JoinParameter and persist. Returns
		''' Nothing for an alias that is not in the list.
		''' </summary>
		Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				End If
				Return Nothing
			End Get
		End Property

	End Class
	#End Region		

#End Region

End Class
