' Maps rows of the OrcaPlanPendenciaSinc table onto a SqlClientEntity recordset, with typed and
' string accessors for each column, SQL command builders for insert, update and delete, and
' methods that validate an info object and copy its data. Query building goes through three helper
' layers: WhereClause and AggregateClause register parameters on the entity's Query, and
' JoinClause adds conditions to a JoinParameter. Each layer has a tear-off class that creates
' entries and a cached property layer that reuses them. Parameters supplies the typed ADODB
' parameter for each column and ColumnNames the matching names, and all layers share both.
' Num_opps is the key and the identity, so inserts leave it out of the column list and read it
' back through an output parameter.
Option Explicit On
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
''' <summary>
''' Cannot be created directly; the members it overrides and calls come from SqlClientEntity.
''' </summary>
Public MustInherit Class _OrcaPlanPendenciaSinc
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used in every SQL text built here (LoadAll,
		' LoadByPrimaryKey, insert, delete), so changing it retargets all of them.
		Me.QuerySource = "OrcaPlanPendenciaSinc"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim params As ListDictionary = Nothing
		' Loads every row; params is Nothing because the statement has no placeholders.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads only the row whose key matches. strWhere is still empty when strSql is built, so it
	''' adds nothing there; the primary-key condition from GetWherePrimaryKey is appended only in
	''' the final LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_opps As Integer) As Boolean

		Dim params As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		params.Add(Parameters.Num_opps, Num_opps)

		' The declaration text made from params comes first, so the parameter it names exists when
		' the SELECT runs.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql & strWhere, params, CommandTypeEnum.adCmdText)

	End Function

	Public Function ColumnNamesCOM() As OrcaPlanPendenciaSincColumnNames

		' A Static local keeps one column-names object per entity instance, made on the first call
		' and returned on each later call.
		Static objColumnNamesCOM As OrcaPlanPendenciaSincColumnNames
		If objColumnNamesCOM Is Nothing Then
			objColumnNamesCOM = New OrcaPlanPendenciaSincColumnNames()
		End If
		Return objColumnNamesCOM

	End Function

#Region "Where Clauses"
	''' <summary>
	''' Builds equality conditions on the entity's Query. The TearOff properties create and register
	''' a new parameter on every read. The properties of WhereClause itself cache the first one, so
	''' repeated reads of Where.X refer to one condition until WhereClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

#Region "WhereParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)

				Me._clause = clause

			End Sub


			Public ReadOnly Property Num_opps() As WhereParameter
				Get
					' Each read builds a fresh equality condition for the column and adds it to
					' the query under QuerySource; reading twice adds two separate conditions on
					' the same column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_opps, Parameters.Num_opps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPla_opps() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPla_opps, Parameters.NumPla_opps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPend_opps() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusPend_opps, Parameters.StatusPend_opps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescPendencia_opps() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescPendencia_opps, Parameters.DescPendencia_opps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_opps() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_opps, Parameters.DataAlt_opps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_opps() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_opps, Parameters.UsrAlt_opps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCio_opps() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCio_opps, Parameters.NumCio_opps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Owning clause; it gives the tear-off access to the entity whose Query receives the
			''' conditions.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Num_opps() As WhereParameter
			Get
				' The first access creates and registers the condition through TearOff. Later
				' accesses return that same object, so setting its value does not add a second
				' condition.
				If _Num_opps_W Is Nothing Then
					_Num_opps_W = TearOff.Num_opps
				End If
				Return _Num_opps_W
			End Get
		End Property

		Public ReadOnly Property NumPla_opps() As WhereParameter
			Get
				If _NumPla_opps_W Is Nothing Then
					_NumPla_opps_W = TearOff.NumPla_opps
				End If
				Return _NumPla_opps_W
			End Get
		End Property

		Public ReadOnly Property StatusPend_opps() As WhereParameter
			Get
				If _StatusPend_opps_W Is Nothing Then
					_StatusPend_opps_W = TearOff.StatusPend_opps
				End If
				Return _StatusPend_opps_W
			End Get
		End Property

		Public ReadOnly Property DescPendencia_opps() As WhereParameter
			Get
				If _DescPendencia_opps_W Is Nothing Then
					_DescPendencia_opps_W = TearOff.DescPendencia_opps
				End If
				Return _DescPendencia_opps_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_opps() As WhereParameter
			Get
				If _DataAlt_opps_W Is Nothing Then
					_DataAlt_opps_W = TearOff.DataAlt_opps
				End If
				Return _DataAlt_opps_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_opps() As WhereParameter
			Get
				If _UsrAlt_opps_W Is Nothing Then
					_UsrAlt_opps_W = TearOff.UsrAlt_opps
				End If
				Return _UsrAlt_opps_W
			End Get
		End Property

		Public ReadOnly Property NumCio_opps() As WhereParameter
			Get
				If _NumCio_opps_W Is Nothing Then
					_NumCio_opps_W = TearOff.NumCio_opps
				End If
				Return _NumCio_opps_W
			End Get
		End Property

		Private _Num_opps_W As WhereParameter = Nothing
		Private _NumPla_opps_W As WhereParameter = Nothing
		Private _StatusPend_opps_W As WhereParameter = Nothing
		Private _DescPendencia_opps_W As WhereParameter = Nothing
		Private _DataAlt_opps_W As WhereParameter = Nothing
		Private _UsrAlt_opps_W As WhereParameter = Nothing
		Private _NumCio_opps_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and flushes the query's where list, so the next read of
		''' any property registers a new condition. Both steps are needed: clearing only the cache
		''' leaves old conditions in the query, and flushing only leaves cached objects the query no
		''' longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_opps_W = Nothing
			_NumPla_opps_W = Nothing
			_StatusPend_opps_W = Nothing
			_DescPendencia_opps_W = Nothing
			_DataAlt_opps_W = Nothing
			_UsrAlt_opps_W = Nothing
			_NumCio_opps_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every condition added through this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created on first use and kept for the clause's lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. The tear-off adds a new AggregateParameter on
	''' each read, and the cached properties below return one per column until AggregateClauseReset
	''' flushes them.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)

				Me._clause = clause

			End Sub


			Public ReadOnly Property Num_opps() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand or table name is passed; the parameter
					' is added with AddAggregateParameter alone.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_opps, Parameters.Num_opps)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPla_opps() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPla_opps, Parameters.NumPla_opps)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPend_opps() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusPend_opps, Parameters.StatusPend_opps)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescPendencia_opps() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescPendencia_opps, Parameters.DescPendencia_opps)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_opps() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_opps, Parameters.DataAlt_opps)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_opps() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_opps, Parameters.UsrAlt_opps)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCio_opps() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCio_opps, Parameters.NumCio_opps)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Num_opps() As AggregateParameter
			Get
				' Cached so that repeated reads do not add the column to the aggregate list again.
				If _Num_opps_W Is Nothing Then
					_Num_opps_W = TearOff.Num_opps
				End If
				Return _Num_opps_W
			End Get
		End Property

		Public ReadOnly Property NumPla_opps() As AggregateParameter
			Get
				If _NumPla_opps_W Is Nothing Then
					_NumPla_opps_W = TearOff.NumPla_opps
				End If
				Return _NumPla_opps_W
			End Get
		End Property

		Public ReadOnly Property StatusPend_opps() As AggregateParameter
			Get
				If _StatusPend_opps_W Is Nothing Then
					_StatusPend_opps_W = TearOff.StatusPend_opps
				End If
				Return _StatusPend_opps_W
			End Get
		End Property

		Public ReadOnly Property DescPendencia_opps() As AggregateParameter
			Get
				If _DescPendencia_opps_W Is Nothing Then
					_DescPendencia_opps_W = TearOff.DescPendencia_opps
				End If
				Return _DescPendencia_opps_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_opps() As AggregateParameter
			Get
				If _DataAlt_opps_W Is Nothing Then
					_DataAlt_opps_W = TearOff.DataAlt_opps
				End If
				Return _DataAlt_opps_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_opps() As AggregateParameter
			Get
				If _UsrAlt_opps_W Is Nothing Then
					_UsrAlt_opps_W = TearOff.UsrAlt_opps
				End If
				Return _UsrAlt_opps_W
			End Get
		End Property

		Public ReadOnly Property NumCio_opps() As AggregateParameter
			Get
				If _NumCio_opps_W Is Nothing Then
					_NumCio_opps_W = TearOff.NumCio_opps
				End If
				Return _NumCio_opps_W
			End Get
		End Property

		Private _Num_opps_W As AggregateParameter = Nothing
		Private _NumPla_opps_W As AggregateParameter = Nothing
		Private _StatusPend_opps_W As AggregateParameter = Nothing
		Private _DescPendencia_opps_W As AggregateParameter = Nothing
		Private _DataAlt_opps_W As AggregateParameter = Nothing
		Private _UsrAlt_opps_W As AggregateParameter = Nothing
		Private _NumCio_opps_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the per-column cache and flushes the query's aggregate list together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_opps_W = Nothing
			_NumPla_opps_W = Nothing
			_StatusPend_opps_W = Nothing
			_DescPendencia_opps_W = Nothing
			_DataAlt_opps_W = Nothing
			_UsrAlt_opps_W = Nothing
			_NumCio_opps_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	End Class


#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls the factory on every read instead of holding a stored parameter. Names
	''' carry an "@" prefix, which the insert builder and AddJoinCondition strip to get the column
	''' name.
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Num_opps As Parameter
			Get
				' Int parameters pass size 0; the type alone fixes their width.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_opps", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPla_opps As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPla_opps", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property StatusPend_opps As Parameter
			Get
				' TinyInt matches the Byte type of the StatusPend_opps property.
				Return UAUADODBUtil.CriaADODBAParameter("@StatusPend_opps", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescPendencia_opps As Parameter
			Get
				' VarChar sizes bound the text: 8000 here and 8 for UsrAlt_opps. The numeric and
				' date parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@DescPendencia_opps", System.Data.SqlDbType.VarChar, 8000)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_opps As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_opps", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_opps As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_opps", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property NumCio_opps As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCio_opps", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Each constant equals its parameter name without the "@". The insert builder relies on this
	''' when it derives column names from parameter names.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const Num_opps = "Num_opps"
		Public Const NumPla_opps = "NumPla_opps"
		Public Const StatusPend_opps = "StatusPend_opps"
		Public Const DescPendencia_opps = "DescPendencia_opps"
		Public Const DataAlt_opps = "DataAlt_opps"
		Public Const UsrAlt_opps = "UsrAlt_opps"
		Public Const NumCio_opps = "NumCio_opps"
	End Class

	''' <summary>
	''' COM-visible copy of ColumnNames that exposes the same strings as instance properties;
	''' callers obtain it through ColumnNamesCOM.
	''' </summary>
	<ComClass()> Public Class OrcaPlanPendenciaSincColumnNames

		Public ReadOnly Property Num_opps As String
			Get
				Return ColumnNames.Num_opps
			End Get
		End Property

		Public ReadOnly Property NumPla_opps As String
			Get
				Return ColumnNames.NumPla_opps
			End Get
		End Property

		Public ReadOnly Property StatusPend_opps As String
			Get
				Return ColumnNames.StatusPend_opps
			End Get
		End Property

		Public ReadOnly Property DescPendencia_opps As String
			Get
				Return ColumnNames.DescPendencia_opps
			End Get
		End Property

		Public ReadOnly Property DataAlt_opps As String
			Get
				Return ColumnNames.DataAlt_opps
			End Get
		End Property

		Public ReadOnly Property UsrAlt_opps As String
			Get
				Return ColumnNames.UsrAlt_opps
			End Get
		End Property

		Public ReadOnly Property NumCio_opps As String
			Get
				Return ColumnNames.NumCio_opps
			End Get
		End Property

	End Class

#End Region


#Region "Properties"
	''' <summary>
	''' The typed accessors read and write the current row. Each passes the column's slot from
	''' fields and its name to GetField, then converts with the Get/Set method for the column's
	''' type.
	''' </summary>
	Public Overridable Property Num_opps As [Int32]
		Get
			Return Me.GetInteger(Me.GetField(fields.Num_opps, ColumnNames.Num_opps))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.Num_opps, ColumnNames.Num_opps), Value)
		End Set
	End Property

	Public Overridable Property NumPla_opps As [Int32]
		Get
			Return Me.GetInteger(Me.GetField(fields.NumPla_opps, ColumnNames.NumPla_opps))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.NumPla_opps, ColumnNames.NumPla_opps), Value)
		End Set
	End Property

	Public Overridable Property StatusPend_opps As [Byte]
		Get
			Return Me.GetByte(Me.GetField(fields.StatusPend_opps, ColumnNames.StatusPend_opps))
		End Get
		Set
			Me.SetByte(Me.GetField(fields.StatusPend_opps, ColumnNames.StatusPend_opps), Value)
		End Set
	End Property

	Public Overridable Property DescPendencia_opps As [String]
		Get
			Return Me.GetString(Me.GetField(fields.DescPendencia_opps, ColumnNames.DescPendencia_opps))
		End Get
		Set
			Me.SetString(Me.GetField(fields.DescPendencia_opps, ColumnNames.DescPendencia_opps), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_opps As [DateTime]
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataAlt_opps, ColumnNames.DataAlt_opps))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataAlt_opps, ColumnNames.DataAlt_opps), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_opps As [String]
		Get
			Return Me.GetString(Me.GetField(fields.UsrAlt_opps, ColumnNames.UsrAlt_opps))
		End Get
		Set
			Me.SetString(Me.GetField(fields.UsrAlt_opps, ColumnNames.UsrAlt_opps), Value)
		End Set
	End Property

	Public Overridable Property NumCio_opps As [Int32]
		Get
			Return Me.GetInteger(Me.GetField(fields.NumCio_opps, ColumnNames.NumCio_opps))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.NumCio_opps, ColumnNames.NumCio_opps), Value)
		End Set
	End Property


	''' <summary>
	''' String form of the column. A null column reads as an empty string, and assigning an empty
	''' string sets the column to null. Other text, for example "42", goes through
	''' SetIntegerAsString and then the typed setter; " " is not empty, so it is converted like any
	''' other text.
	''' </summary>
	Public Overridable Property s_Num_opps As String
		Get
			' Checked first so the typed getter is never used on a null column.
			If Me.IsColumnNull(ColumnNames.Num_opps) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_opps, ColumnNames.Num_opps))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_opps)
			Else
				Me.Num_opps = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPla_opps As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPla_opps) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumPla_opps, ColumnNames.NumPla_opps))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumPla_opps)
			Else
				Me.NumPla_opps = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusPend_opps As String
		Get
			If Me.IsColumnNull(ColumnNames.StatusPend_opps) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.StatusPend_opps, ColumnNames.StatusPend_opps))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.StatusPend_opps)
			Else
				Me.StatusPend_opps = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescPendencia_opps As String
		Get
			If Me.IsColumnNull(ColumnNames.DescPendencia_opps) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.DescPendencia_opps, ColumnNames.DescPendencia_opps))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DescPendencia_opps)
			Else
				Me.DescPendencia_opps = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_opps As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_opps) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_opps, ColumnNames.DataAlt_opps))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_opps)
			Else
				Me.DataAlt_opps = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_opps As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_opps) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_opps, ColumnNames.UsrAlt_opps))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_opps)
			Else
				Me.UsrAlt_opps = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCio_opps As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCio_opps) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumCio_opps, ColumnNames.NumCio_opps))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCio_opps)
			Else
				Me.NumCio_opps = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created once per entity and kept, so its cached conditions survive between queries until
	''' WhereClauseReset.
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
	''' Same lazy single instance as Where.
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

#Region "Persistence"

	''' <summary>
	''' Builds the INSERT with positional "?" markers. CreateParameters appends Num_opps last, so
	''' the column and value lists cover the other six parameters in order. The final "?" in the
	''' trailing SELECT then binds to Num_opps, which receives SCOPE_IDENTITY(). For example, the
	''' lists become "[NumPla_opps],...,[NumCio_opps]" and "?,?,?,?,?,?".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass
		Dim colscntr As New StringBuilder
		Dim valuescntr As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' The key is skipped because it is the identity column, filled by the database.
			If p.Name <> Parameters.Num_opps.Name Then
				colscntr.Append("[")
				' Removing "@" turns "@NumPla_opps" into the column NumPla_opps.
				colscntr.Append(p.Name.Replace("@", ""))
				colscntr.Append("],")
				valuescntr.Append("?,")
			End If
		Next

		Dim retID As New ParameterClass
		' The output direction lets the value assigned by the SELECT marker come back into this
		' parameter after execution.
		cmd.Parameters(Parameters.Num_opps.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from both lists. They are never empty,
		' because CreateParameters always adds six non-key parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", _
		Me.QuerySource, colscntr.ToString(0, colscntr.Length - 1), valuescntr.ToString(0, valuescntr.Length - 1), "?")

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter list as the insert, so GetSQLUpdate receives all seven columns with
	''' Num_opps last.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Binds only the key parameter. The declaration text from CriaDeclaracaoParametros precedes
	''' the DELETE, and the condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command


		Dim colscntr As New System.Text.StringBuilder

		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_opps)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' Order matters: the insert text maps its "?" markers to parameters by position, and Num_opps
	''' must stay last to line up with the SELECT marker. A new column's parameter must go before
	''' Num_opps.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumPla_opps)
		cmd.Parameters.Append(Parameters.StatusPend_opps)
		cmd.Parameters.Append(Parameters.DescPendencia_opps)
		cmd.Parameters.Append(Parameters.DataAlt_opps)
		cmd.Parameters.Append(Parameters.UsrAlt_opps)
		cmd.Parameters.Append(Parameters.NumCio_opps)
		cmd.Parameters.Append(Parameters.Num_opps)

	End Sub

	''' <summary>
	''' Num_opps is both the single key column and the identity column, which is why inserts leave
	''' it out and deletes bind only it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"Num_opps"}

	End Function

	Protected Overrides Function GetIdentityField() As String

		Return "Num_opps"

	End Function

	'PARA QUE NÃO DÊ ERRO AO POSICIONAR NO FIND e NÃO HAVER ELEMENTO
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		' When Index is at or past the row count, the cursor takes RowCount - 1 steps from the
		' first row and ends on the last row, instead of failing. For example, with 3 rows and
		' Index 5 it makes 2 moves.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With an empty recordset and Index 0 this branch is also taken; the loop 0 To -2 does
			' not run, so only Rewind happens.
			For i = 0 To RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		' Zero or a negative index positions on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		' Otherwise Index moves from the first row land on zero-based row Index; for example,
		' Index 2 makes two moves and ends on the third row.
		Me.Rewind()
		For i = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub
	''' <summary>
	''' Created on the first read and registered once with the query through SetJoins. Later reads
	''' return the same proxy, so joins added to it stay attached to this entity's query.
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
	''' Validation entry point used by AddNew, Insert and Alter; it delegates to ValidaDadosNotNull
	''' and rethrows whatever that raises.
	''' </summary>
	Private Sub ValidaDados(ByVal objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo)


		Try

			ValidaDadosNotNull(objOrcaPlanPendenciaSincInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub
	Private Sub ValidaDELETE(ByVal Num_opps As Integer)

	End Sub

	''' <summary>
	''' Collects the names of missing required fields into one list, each followed by a comma, then
	''' throws a single ExceptionValoresInvalidos with it. The caller sees every missing field at
	''' once, not only the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo)

		Dim strCamposObrigatorios As String = ""

		Try
			If objOrcaPlanPendenciaSincInfo.DataAlt_opps = "#12:00:00 AM#" Then
				strCamposObrigatorios &= "DataAlt_opps,"
			End If

			' UsrAlt_opps counts as missing only when it is Nothing; an empty string passes this
			' check.
			If objOrcaPlanPendenciaSincInfo.UsrAlt_opps Is Nothing Then
				strCamposObrigatorios &= "UsrAlt_opps,"
			End If

			If strCamposObrigatorios <> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposObrigatorios)
			End If


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Adds a new OrcaPlanPendenciaSincInfo
	''' </summary>
	Public Overloads Sub AddNew(ByVal objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo)

		Try

			Me.ValidaDados(objOrcaPlanPendenciaSincInfo)

			' When rows are loaded, the key lookup decides between updating and adding. If
			' FindByPrimaryKey leaves the view at EOF, a new row is added; otherwise the found row
			' stays current and its fields are overwritten below. With no rows loaded, a new row
			' is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objOrcaPlanPendenciaSincInfo)
				' EOF after the lookup means no loaded row has that key.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_opps is not copied, since it is the identity key. The two nullable columns below
			' are set to null when the info has them null, instead of receiving a typed value.
			Me.NumPla_opps = objOrcaPlanPendenciaSincInfo.NumPla_opps
			Me.StatusPend_opps = objOrcaPlanPendenciaSincInfo.StatusPend_opps
			If objOrcaPlanPendenciaSincInfo.IsColumnNull(objOrcaPlanPendenciaSincInfo.ColumnNames().DescPendencia_opps) Then
				Me.SetColumnNull(objOrcaPlanPendenciaSincInfo.ColumnNames().DescPendencia_opps)
			Else
				Me.DescPendencia_opps = objOrcaPlanPendenciaSincInfo.DescPendencia_opps
			End If

			Me.DataAlt_opps = objOrcaPlanPendenciaSincInfo.DataAlt_opps
			Me.UsrAlt_opps = objOrcaPlanPendenciaSincInfo.UsrAlt_opps
			If objOrcaPlanPendenciaSincInfo.IsColumnNull(objOrcaPlanPendenciaSincInfo.ColumnNames().NumCio_opps) Then
				Me.SetColumnNull(objOrcaPlanPendenciaSincInfo.ColumnNames().NumCio_opps)
			Else
				Me.NumCio_opps = objOrcaPlanPendenciaSincInfo.NumCio_opps
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, inserts through the base class, then returns the Num_opps value held by the info
	''' after the base insert.
	''' </summary>
	Public Function Insert(ByVal objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo) As Integer

		Try

			Me.ValidaDados(objOrcaPlanPendenciaSincInfo)

			MyBase.Insert(CType(objOrcaPlanPendenciaSincInfo, Info))

			Return objOrcaPlanPendenciaSincInfo.Num_opps
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Validation comes before the base update, so an info that fails it never reaches
	''' MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo)

		Try

			Me.ValidaDados(objOrcaPlanPendenciaSincInfo)

			MyBase.Alter(CType(objOrcaPlanPendenciaSincInfo, Info))
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info holding only the key and delegates to the info overload, which deletes in the
	''' database and in the loaded rows.
	''' </summary>
	Public Sub Delete(ByVal Num_opps As Integer)

		Try

			Me.ValidaDELETE(Num_opps)

			Dim objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo = New OrcaPlanPendenciaSincInfo()

			objOrcaPlanPendenciaSincInfo.Num_opps = Num_opps

			Me.Delete(objOrcaPlanPendenciaSincInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub


	Public Sub Delete(ByVal objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo)
		Dim sqlOrcaPlanPendenciaSinc As OrcaPlanPendenciaSinc = New OrcaPlanPendenciaSinc()
		Try

			Me.ValidaDELETE(objOrcaPlanPendenciaSincInfo.Num_opps)
			' After the base delete, the loaded recordset is brought into line by removing the
			' matching row locally.
			MyBase.Delete(CType(objOrcaPlanPendenciaSincInfo, Info))
			' Skipped when nothing is loaded, since there is no local row to remove.
			If Me.RowCount <> 0 Then

				' Position and filter are saved first because the lookup and delete below change
				' the current row; RestaurarPosicaoFiltro puts them back afterwards.
				Me.ArmazenarPosicaoEFiltro()

				Dim objOrcaPlanPendenciaSincInfoT As OrcaPlanPendenciaSincInfo = New OrcaPlanPendenciaSincInfo()
				' The lookup uses a fresh info that holds only the key.
				objOrcaPlanPendenciaSincInfoT.Num_opps = objOrcaPlanPendenciaSincInfo.Num_opps

				Me.FindByPrimaryKey(CType(objOrcaPlanPendenciaSincInfoT, Info))
				' The row is deleted locally and accepted only when the lookup finds it; otherwise
				' the recordset is left as it was.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Retrieve Info Data Sots"

	''' <summary>
	''' Copies the current row into a new info. DescPendencia_opps and NumCio_opps are copied only
	''' when not null, otherwise they stay as the new info has them.
	''' </summary>
	Public Function GetInfoData() As OrcaPlanPendenciaSincInfo

		Dim objOrcaPlanPendenciaSincInfo As OrcaPlanPendenciaSincInfo = New OrcaPlanPendenciaSincInfo()

		' An empty info is returned when the recordset is at BOF or EOF, that is, when there is
		' no current row.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then

			objOrcaPlanPendenciaSincInfo.Num_opps = Me.Num_opps
			objOrcaPlanPendenciaSincInfo.NumPla_opps = Me.NumPla_opps
			objOrcaPlanPendenciaSincInfo.StatusPend_opps = Me.StatusPend_opps
			If Not Me.IsColumnNull(ColumnNames.DescPendencia_opps) Then
				objOrcaPlanPendenciaSincInfo.DescPendencia_opps = Me.DescPendencia_opps
			End If

			objOrcaPlanPendenciaSincInfo.DataAlt_opps = Me.DataAlt_opps
			objOrcaPlanPendenciaSincInfo.UsrAlt_opps = Me.UsrAlt_opps
			If Not Me.IsColumnNull(ColumnNames.NumCio_opps) Then
				objOrcaPlanPendenciaSincInfo.NumCio_opps = Me.NumCio_opps
			End If

		End If

		Return objOrcaPlanPendenciaSincInfo

	End Function

#End Region

#Region "Fields"

	''' <summary>
	''' One Field slot per column, handed to GetField by every typed and string accessor.
	''' </summary>
	Private fields As MyFields = New MyFields()



	''' <summary>
	''' Plain holder with a readable and writable Field property for each column.
	''' </summary>
	Private Class MyFields

		Public Property Num_opps() As Field
			Get
				Return _Num_opps
			End Get
			Set(ByVal value As Field)
				_Num_opps = value
			End Set
		End Property

		Public Property NumPla_opps() As Field
			Get
				Return _NumPla_opps
			End Get
			Set(ByVal value As Field)
				_NumPla_opps = value
			End Set
		End Property

		Public Property StatusPend_opps() As Field
			Get
				Return _StatusPend_opps
			End Get
			Set(ByVal value As Field)
				_StatusPend_opps = value
			End Set
		End Property

		Public Property DescPendencia_opps() As Field
			Get
				Return _DescPendencia_opps
			End Get
			Set(ByVal value As Field)
				_DescPendencia_opps = value
			End Set
		End Property

		Public Property DataAlt_opps() As Field
			Get
				Return _DataAlt_opps
			End Get
			Set(ByVal value As Field)
				_DataAlt_opps = value
			End Set
		End Property

		Public Property UsrAlt_opps() As Field
			Get
				Return _UsrAlt_opps
			End Get
			Set(ByVal value As Field)
				_UsrAlt_opps = value
			End Set
		End Property

		Public Property NumCio_opps() As Field
			Get
				Return _NumCio_opps
			End Get
			Set(ByVal value As Field)
				_NumCio_opps = value
			End Set
		End Property


		Private _Num_opps As Field
		Private _NumPla_opps As Field
		Private _StatusPend_opps As Field
		Private _DescPendencia_opps As Field
		Private _DataAlt_opps As Field
		Private _UsrAlt_opps As Field
		Private _NumCio_opps As Field
	End Class
#End Region

	''' <summary>
	''' Lazily created helpers that live as long as the entity, so their caches and registrations
	''' outlast a single query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

#Region "Join Functions"
	''' <summary>
	''' Indexer keyed by the joined table's alias. Each read wraps the stored JoinParameter in a new
	''' JoinClause, and an unknown alias gives Nothing, so callers must check the result before use.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper on each read means one JoinClause's cached conditions are not
					' seen by another. The tear-off still looks up existing conditions by column
					' name, so none are added twice.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Edits one JoinParameter: the result columns taken from the joined table, and the conditions
	''' keyed by column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are named from the joined table and passed straight to the join
		''' parameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the join parameter's conditions and the cached ones, so no property returns
		''' a condition that has been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_opps_J = Nothing
			_NumPla_opps_J = Nothing
			_StatusPend_opps_J = Nothing
			_DescPendencia_opps_J = Nothing
			_DataAlt_opps_J = Nothing
			_UsrAlt_opps_J = Nothing
			_NumCio_opps_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
			 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			' This branch sets the dictionary key, so two calls for the same column match only
			' when both give, or both omit, FromJoinClause.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim join As JoinCondition

			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				join = _joinparameter.JoinConditions(ColumnName)
			Else
				join = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
				_joinparameter.AddJoinCondition(join)
			End If

			Return join
		End Function


#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)

				Me._clause = clause

			End Sub


			Public ReadOnly Property Num_opps() As JoinCondition
				Get
					Dim where As JoinCondition
					' An existing condition for the column is reused, so reading the property
					' again adds no duplicate. A new one is an equality condition tagged with the
					' table name OrcaPlanPendenciaSinc.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_opps) Then
						where = _clause.JoinConditions(ColumnNames.Num_opps)
					Else
						where = New JoinCondition(ColumnNames.Num_opps, Parameters.Num_opps, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanPendenciaSinc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPla_opps() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumPla_opps) Then
						where = _clause.JoinConditions(ColumnNames.NumPla_opps)
					Else
						where = New JoinCondition(ColumnNames.NumPla_opps, Parameters.NumPla_opps, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanPendenciaSinc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPend_opps() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.StatusPend_opps) Then
						where = _clause.JoinConditions(ColumnNames.StatusPend_opps)
					Else
						where = New JoinCondition(ColumnNames.StatusPend_opps, Parameters.StatusPend_opps, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanPendenciaSinc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DescPendencia_opps() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DescPendencia_opps) Then
						where = _clause.JoinConditions(ColumnNames.DescPendencia_opps)
					Else
						where = New JoinCondition(ColumnNames.DescPendencia_opps, Parameters.DescPendencia_opps, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanPendenciaSinc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_opps() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_opps) Then
						where = _clause.JoinConditions(ColumnNames.DataAlt_opps)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_opps, Parameters.DataAlt_opps, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanPendenciaSinc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_opps() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_opps) Then
						where = _clause.JoinConditions(ColumnNames.UsrAlt_opps)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_opps, Parameters.UsrAlt_opps, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanPendenciaSinc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCio_opps() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCio_opps) Then
						where = _clause.JoinConditions(ColumnNames.NumCio_opps)
					Else
						where = New JoinCondition(ColumnNames.NumCio_opps, Parameters.NumCio_opps, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanPendenciaSinc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
#End Region

		Public ReadOnly Property Num_opps() As JoinCondition
			Get
				' Cached per JoinClause on top of the tear-off's lookup; ClearJoinConditions
				' resets this cache.
				If _Num_opps_J Is Nothing Then
					_Num_opps_J = TearOff.Num_opps
				End If
				Return _Num_opps_J
			End Get
		End Property

		Public ReadOnly Property NumPla_opps() As JoinCondition
			Get
				If _NumPla_opps_J Is Nothing Then
					_NumPla_opps_J = TearOff.NumPla_opps
				End If
				Return _NumPla_opps_J
			End Get
		End Property

		Public ReadOnly Property StatusPend_opps() As JoinCondition
			Get
				If _StatusPend_opps_J Is Nothing Then
					_StatusPend_opps_J = TearOff.StatusPend_opps
				End If
				Return _StatusPend_opps_J
			End Get
		End Property

		Public ReadOnly Property DescPendencia_opps() As JoinCondition
			Get
				If _DescPendencia_opps_J Is Nothing Then
					_DescPendencia_opps_J = TearOff.DescPendencia_opps
				End If
				Return _DescPendencia_opps_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_opps() As JoinCondition
			Get
				If _DataAlt_opps_J Is Nothing Then
					_DataAlt_opps_J = TearOff.DataAlt_opps
				End If
				Return _DataAlt_opps_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_opps() As JoinCondition
			Get
				If _UsrAlt_opps_J Is Nothing Then
					_UsrAlt_opps_J = TearOff.UsrAlt_opps
				End If
				Return _UsrAlt_opps_J
			End Get
		End Property

		Public ReadOnly Property NumCio_opps() As JoinCondition
			Get
				If _NumCio_opps_J Is Nothing Then
					_NumCio_opps_J = TearOff.NumCio_opps
				End If
				Return _NumCio_opps_J
			End Get
		End Property

		Private _Num_opps_J As JoinCondition = Nothing
		Private _NumPla_opps_J As JoinCondition = Nothing
		Private _StatusPend_opps_J As JoinCondition = Nothing
		Private _DescPendencia_opps_J As JoinCondition = Nothing
		Private _DataAlt_opps_J As JoinCondition = Nothing
		Private _UsrAlt_opps_J As JoinCondition = Nothing
		Private _NumCio_opps_J As JoinCondition = Nothing

		''' <summary>
		''' The join being edited; the tear-off created from it shares it.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

#End Region

End Class
