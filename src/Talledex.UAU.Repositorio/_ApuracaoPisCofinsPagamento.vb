' Maps rows of the ApuracaoPisCofinsPagamento table, which the constructor sets as QuerySource,
' onto an abstract SqlClientEntity. It exposes six typed columns, plus string forms that treat an
' empty string as SQL NULL. Three of the columns, EmpresaProc_apcp, NumProc_apcp and
' ObraProc_apcp, form the primary key used by the DELETE command, LoadByPrimaryKey and
' FindByPrimaryKey lookups. Where, Aggregate and Joins are created lazily per entity, and they
' register parameters on the base Query object as their properties are first read, so the query
' must be shaped through them before it runs. Writes go through ApuracaoPisCofinsPagamentoInfo
' objects: AddNew, Insert and Alter validate the Info first, and Delete also removes the matching
' row from the loaded in-memory set.
#Region "Usings"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text
#End Region

Public MustInherit Class _ApuracaoPisCofinsPagamento
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot, together with the
	''' column name, to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name that every generated statement in this class is built
		' against, including the INSERT, DELETE and SELECT texts below.
		Me.QuerySource = "ApuracaoPisCofinsPagamento"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Keeps one cached WhereParameter per column for an entity. Each parameter is made through
	''' TearOff on first read and added to the entity's Query at that moment, so merely reading a
	''' property puts an equality filter into the query.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity reference is how every parameter reaches the right Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get

		End Property

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' equality WhereParameter and adds it to the query. Reading EmpresaApc_apcp twice
		''' therefore yields two filters on that column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

	
			Public ReadOnly Property EmpresaApc_apcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaApc_apcp, Parameters.EmpresaApc_apcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataApc_apcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataApc_apcp, Parameters.DataApc_apcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_apcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_apcp, Parameters.Tipo_apcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_apcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_apcp, Parameters.EmpresaProc_apcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_apcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_apcp, Parameters.ObraProc_apcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_apcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_apcp, Parameters.NumProc_apcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Caches the first parameter obtained from TearOff, so repeated reads return the same
		''' object and add only one filter to the query.
		''' </summary>
		Public ReadOnly Property EmpresaApc_apcp() As WhereParameter 
			Get
				If _EmpresaApc_apcp_W Is Nothing Then
					_EmpresaApc_apcp_W = TearOff.EmpresaApc_apcp
				End If
				Return _EmpresaApc_apcp_W
			End Get
		End Property

		Public ReadOnly Property DataApc_apcp() As WhereParameter 
			Get
				If _DataApc_apcp_W Is Nothing Then
					_DataApc_apcp_W = TearOff.DataApc_apcp
				End If
				Return _DataApc_apcp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_apcp() As WhereParameter 
			Get
				If _Tipo_apcp_W Is Nothing Then
					_Tipo_apcp_W = TearOff.Tipo_apcp
				End If
				Return _Tipo_apcp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_apcp() As WhereParameter 
			Get
				If _EmpresaProc_apcp_W Is Nothing Then
					_EmpresaProc_apcp_W = TearOff.EmpresaProc_apcp
				End If
				Return _EmpresaProc_apcp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_apcp() As WhereParameter 
			Get
				If _ObraProc_apcp_W Is Nothing Then
					_ObraProc_apcp_W = TearOff.ObraProc_apcp
				End If
				Return _ObraProc_apcp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_apcp() As WhereParameter 
			Get
				If _NumProc_apcp_W Is Nothing Then
					_NumProc_apcp_W = TearOff.NumProc_apcp
				End If
				Return _NumProc_apcp_W
			End Get
		End Property

		''' <summary>
		''' These caches mirror what has been added to Query, and WhereClauseReset clears both
		''' together.
		''' </summary>
		Private _EmpresaApc_apcp_W As WhereParameter = Nothing
		Private _DataApc_apcp_W As WhereParameter = Nothing
		Private _Tipo_apcp_W As WhereParameter = Nothing
		Private _EmpresaProc_apcp_W As WhereParameter = Nothing
		Private _ObraProc_apcp_W As WhereParameter = Nothing
		Private _NumProc_apcp_W As WhereParameter = Nothing

		''' <summary>
		''' Nulls every cache and flushes the query's where parameters in one step. Clearing only
		''' the caches would leave old filters in the query. Flushing only the query would make the
		''' properties return parameters no longer in it.
		''' </summary>
		Public Sub WhereClauseReset()

		_EmpresaApc_apcp_W = Nothing
		_DataApc_apcp_W = Nothing
		_Tipo_apcp_W = Nothing
		_EmpresaProc_apcp_W = Nothing
		_ObraProc_apcp_W = Nothing
		_NumProc_apcp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Follows the same lazy pattern as WhereClause, but each parameter is registered through
	''' AddAggregateParameter, with no operand and no QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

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

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read here adds a new AggregateParameter to the query. The cached properties of
		''' AggregateClause are the way to get one per column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property EmpresaApc_apcp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaApc_apcp, Parameters.EmpresaApc_apcp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataApc_apcp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataApc_apcp, Parameters.DataApc_apcp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_apcp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_apcp, Parameters.Tipo_apcp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_apcp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_apcp, Parameters.EmpresaProc_apcp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_apcp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_apcp, Parameters.ObraProc_apcp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_apcp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_apcp, Parameters.NumProc_apcp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property EmpresaApc_apcp() As AggregateParameter 
			Get
				If _EmpresaApc_apcp_W Is Nothing Then
					_EmpresaApc_apcp_W = TearOff.EmpresaApc_apcp
				End If
				Return _EmpresaApc_apcp_W
			End Get
		End Property

		Public ReadOnly Property DataApc_apcp() As AggregateParameter 
			Get
				If _DataApc_apcp_W Is Nothing Then
					_DataApc_apcp_W = TearOff.DataApc_apcp
				End If
				Return _DataApc_apcp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_apcp() As AggregateParameter 
			Get
				If _Tipo_apcp_W Is Nothing Then
					_Tipo_apcp_W = TearOff.Tipo_apcp
				End If
				Return _Tipo_apcp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_apcp() As AggregateParameter 
			Get
				If _EmpresaProc_apcp_W Is Nothing Then
					_EmpresaProc_apcp_W = TearOff.EmpresaProc_apcp
				End If
				Return _EmpresaProc_apcp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_apcp() As AggregateParameter 
			Get
				If _ObraProc_apcp_W Is Nothing Then
					_ObraProc_apcp_W = TearOff.ObraProc_apcp
				End If
				Return _ObraProc_apcp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_apcp() As AggregateParameter 
			Get
				If _NumProc_apcp_W Is Nothing Then
					_NumProc_apcp_W = TearOff.NumProc_apcp
				End If
				Return _NumProc_apcp_W
			End Get
		End Property

		Private _EmpresaApc_apcp_W As AggregateParameter = Nothing
		Private _DataApc_apcp_W As AggregateParameter = Nothing
		Private _Tipo_apcp_W As AggregateParameter = Nothing
		Private _EmpresaProc_apcp_W As AggregateParameter = Nothing
		Private _ObraProc_apcp_W As AggregateParameter = Nothing
		Private _NumProc_apcp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_EmpresaApc_apcp_W = Nothing
		_DataApc_apcp_W = Nothing
		_Tipo_apcp_W = Nothing
		_EmpresaProc_apcp_W = Nothing
		_ObraProc_apcp_W = Nothing
		_NumProc_apcp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region	

#Region "Parameters"
	''' <summary>
	''' Each property calls the ADODB parameter factory on every read, passing the @-prefixed name,
	''' the SQL type and a size. The size is 0 for the fixed-width types and 5 for the VarChar
	''' ObraProc_apcp.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters 
	
		Public Shared ReadOnly Property EmpresaApc_apcp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaApc_apcp", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataApc_apcp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataApc_apcp", Global.System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_apcp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_apcp", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_apcp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_apcp", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_apcp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_apcp", Global.System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_apcp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_apcp", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"	
	''' <summary>
	''' Each constant equals its parameter name without the leading @. GetInsertCommand and
	''' AddJoinCondition derive column names by stripping @ from parameter names, so renaming only
	''' one side breaks them.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
	
		Public Const EmpresaApc_apcp As String = "EmpresaApc_apcp"
		Public Const DataApc_apcp As String = "DataApc_apcp"
		Public Const Tipo_apcp As String = "Tipo_apcp"
		Public Const EmpresaProc_apcp As String = "EmpresaProc_apcp"
		Public Const ObraProc_apcp As String = "ObraProc_apcp"
		Public Const NumProc_apcp As String = "NumProc_apcp"

	End Class
#End Region	

#Region "ColumnNamesCOM"	
	''' <summary>
	''' Exposes the ColumnNames constants as read-only instance properties of a COM-registered
	''' class.
	''' </summary>
	<ComClass()> Public Class ApuracaoPisCofinsPagamentoColumnNames

	
		Public ReadOnly Property EmpresaApc_apcp As String
			Get
				Return ColumnNames.EmpresaApc_apcp
			End Get
		End Property

		Public ReadOnly Property DataApc_apcp As String
			Get
				Return ColumnNames.DataApc_apcp
			End Get
		End Property

		Public ReadOnly Property Tipo_apcp As String
			Get
				Return ColumnNames.Tipo_apcp
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_apcp As String
			Get
				Return ColumnNames.EmpresaProc_apcp
			End Get
		End Property

		Public ReadOnly Property ObraProc_apcp As String
			Get
				Return ColumnNames.ObraProc_apcp
			End Get
		End Property

		Public ReadOnly Property NumProc_apcp As String
			Get
				Return ColumnNames.NumProc_apcp
			End Get
		End Property

		
	End Class
#End Region	

#Region "MyFields"
	''' <summary>
	''' Holds a private Field reference per column; the typed properties read these slots when
	''' calling GetField.
	''' </summary>
	Private Class MyFields

		Private _EmpresaApc_apcp As Field
		Private _DataApc_apcp As Field
		Private _Tipo_apcp As Field
		Private _EmpresaProc_apcp As Field
		Private _ObraProc_apcp As Field
		Private _NumProc_apcp As Field

		Public Property EmpresaApc_apcp As Field
			Get
				Return _EmpresaApc_apcp
			End Get
			Set(ByVal Value As Field)
				_EmpresaApc_apcp = Value
			End Set
		End Property

		Public Property DataApc_apcp As Field
			Get
				Return _DataApc_apcp
			End Get
			Set(ByVal Value As Field)
				_DataApc_apcp = Value
			End Set
		End Property

		Public Property Tipo_apcp As Field
			Get
				Return _Tipo_apcp
			End Get
			Set(ByVal Value As Field)
				_Tipo_apcp = Value
			End Set
		End Property

		Public Property EmpresaProc_apcp As Field
			Get
				Return _EmpresaProc_apcp
			End Get
			Set(ByVal Value As Field)
				_EmpresaProc_apcp = Value
			End Set
		End Property

		Public Property ObraProc_apcp As Field
			Get
				Return _ObraProc_apcp
			End Get
			Set(ByVal Value As Field)
				_ObraProc_apcp = Value
			End Set
		End Property

		Public Property NumProc_apcp As Field
			Get
				Return _NumProc_apcp
			End Get
			Set(ByVal Value As Field)
				_NumProc_apcp = Value
			End Set
		End Property

	End Class
#End Region

#Region "Properties" 


#Region "ColumnNames"	
	''' <summary>
	''' The Static local is kept per entity instance because the method is not Shared. The wrapper
	''' is created on the first call, and the same object is returned afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ApuracaoPisCofinsPagamentoColumnNames
		Static dc As ApuracaoPisCofinsPagamentoColumnNames
		If Nothing Is dc Then
			dc = new ApuracaoPisCofinsPagamentoColumnNames()
		End If
		Return dc
	End Function
#End Region	

	''' <summary>
	''' The typed accessors read and write the current row through the base class. Their Int16,
	''' DateTime, Byte, String and Int32 types match the SmallInt, DateTime, TinyInt, VarChar and
	''' Int types declared in Parameters.
	''' </summary>
	Public Overridable Property EmpresaApc_apcp As Int16
		Get
			Return Me.GetShort(Me.GetField(fields.EmpresaApc_apcp, ColumnNames.EmpresaApc_apcp))
		End Get
		Set(ByVal Value As Int16)
			Me.SetShort(Me.GetField(fields.EmpresaApc_apcp, ColumnNames.EmpresaApc_apcp), Value)
		End Set
	End Property

	Public Overridable Property DataApc_apcp As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataApc_apcp, ColumnNames.DataApc_apcp))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DataApc_apcp, ColumnNames.DataApc_apcp), Value)
		End Set
	End Property

	Public Overridable Property Tipo_apcp As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.Tipo_apcp, ColumnNames.Tipo_apcp))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Tipo_apcp, ColumnNames.Tipo_apcp), Value)
		End Set
	End Property

	Public Overridable Property EmpresaProc_apcp As Int16
		Get
			Return Me.GetShort(Me.GetField(fields.EmpresaProc_apcp, ColumnNames.EmpresaProc_apcp))
		End Get
		Set(ByVal Value As Int16)
			Me.SetShort(Me.GetField(fields.EmpresaProc_apcp, ColumnNames.EmpresaProc_apcp), Value)
		End Set
	End Property

	Public Overridable Property ObraProc_apcp As String
		Get
			Return Me.GetString(Me.GetField(fields.ObraProc_apcp, ColumnNames.ObraProc_apcp))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.ObraProc_apcp, ColumnNames.ObraProc_apcp), Value)
		End Set
	End Property

	Public Overridable Property NumProc_apcp As Int32
		Get
			Return Me.GetInteger(Me.GetField(fields.NumProc_apcp, ColumnNames.NumProc_apcp))
		End Get
		Set(ByVal Value As Int32)
			Me.SetInteger(Me.GetField(fields.NumProc_apcp, ColumnNames.NumProc_apcp), Value)
		End Set
	End Property


#Region "String Properties" 

	''' <summary>
	''' The s_ properties map SQL NULL to an empty string and back. VB string equality treats
	''' Nothing as equal to an empty string, so assigning Nothing also nulls the column. Any other
	''' text is converted by the base SetXAsString helper and stored through the typed property.
	''' </summary>
	Public Overridable Property s_EmpresaApc_apcp As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaApc_apcp) Then
				return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.EmpresaApc_apcp, ColumnNames.EmpresaApc_apcp))
			End If
		End Get
		Set(ByVal Value As String)
			If string.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaApc_apcp)
			Else
				Me.EmpresaApc_apcp = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataApc_apcp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataApc_apcp) Then
				return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataApc_apcp, ColumnNames.DataApc_apcp))
			End If
		End Get
		Set(ByVal Value As String)
			If string.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataApc_apcp)
			Else
				Me.DataApc_apcp = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_apcp As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_apcp) Then
				return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Tipo_apcp, ColumnNames.Tipo_apcp))
			End If
		End Get
		Set(ByVal Value As String)
			If string.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_apcp)
			Else
				Me.Tipo_apcp = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc_apcp As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaProc_apcp) Then
				return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.EmpresaProc_apcp, ColumnNames.EmpresaProc_apcp))
			End If
		End Get
		Set(ByVal Value As String)
			If string.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaProc_apcp)
			Else
				Me.EmpresaProc_apcp = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc_apcp As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraProc_apcp) Then
				return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ObraProc_apcp, ColumnNames.ObraProc_apcp))
			End If
		End Get
		Set(ByVal Value As String)
			If string.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraProc_apcp)
			Else
				Me.ObraProc_apcp = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_apcp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProc_apcp) Then
				return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumProc_apcp, ColumnNames.NumProc_apcp))
			End If
		End Get
		Set(ByVal Value As String)
			If string.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumProc_apcp)
			Else
				Me.NumProc_apcp = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region


#End Region

#Region "Where Clause"
	''' <summary>
	''' Created once per entity and given Me, so every filter it builds goes into this entity's
	''' Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If

		Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created once per entity; its aggregate parameters go into this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If

		Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Fill Methods"

	''' <summary>
	''' Builds a parameterized INSERT covering all six columns. Each column name comes from the
	''' parameter name with @ removed, and each value is a positional ? placeholder. The
	''' placeholders therefore bind in the order CreateParameters appends the parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim cmdtext As StringBuilder = New StringBuilder()
		Dim cmdValues As StringBuilder = New StringBuilder()
	
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		For Each p As Parameter In cmd.Parameters
			cmdtext.Append("[")
			cmdtext.Append(p.Name.Replace("@", ""))
			cmdtext.Append("],")
			cmdValues.Append("?,")
		Next
	
		' ToString(0, Length - 1) drops the trailing comma. With six parameters the text becomes
		' INSERT INTO [ApuracaoPisCofinsPagamento]
		' ([EmpresaApc_apcp],[DataApc_apcp],...,[NumProc_apcp]) VALUES (?,?,?,?,?,?). With no
		' parameters Length - 1 would be -1 and ToString would throw; CreateParameters always
		' appends six, so that cannot happen here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdtext.ToString(0, cmdtext.Length - 1), cmdValues.ToString(0, cmdValues.Length - 1))
	
		Return cmd
	
	End Function


	''' <summary>
	''' Appends all six parameters, then lets the base GetSQLUpdate compose the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
	
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	
		Return cmd
	
	End Function

	''' <summary>
	''' Appends only the three key parameters, because the statement filters by primary key alone.
	''' The text starts with the declaration that CriaDeclaracaoParametros builds from those
	''' parameters, followed by the DELETE, whose WHERE comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmdtext As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()
	
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.EmpresaProc_apcp)
		cmd.Parameters.Append(Parameters.ObraProc_apcp)
		cmd.Parameters.Append(Parameters.NumProc_apcp)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	

	End Function

	''' <summary>
	''' The append order defines both the INSERT column list and the binding order of its ?
	''' placeholders, so reordering these lines reorders both.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
	
		cmd.Parameters.Append(Parameters.EmpresaApc_apcp)
		cmd.Parameters.Append(Parameters.DataApc_apcp)
		cmd.Parameters.Append(Parameters.Tipo_apcp)
		cmd.Parameters.Append(Parameters.EmpresaProc_apcp)
		cmd.Parameters.Append(Parameters.ObraProc_apcp)
		cmd.Parameters.Append(Parameters.NumProc_apcp)
		
	End Sub

	''' <summary>
	''' These three columns form the key. EmpresaApc_apcp, DataApc_apcp and Tipo_apcp are not part
	''' of it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){ ColumnNames.EmpresaProc_apcp, ColumnNames.NumProc_apcp, ColumnNames.ObraProc_apcp }		
	End Function
	
#Region "Indexers"

	''' <summary>
	''' Positions the cursor on a zero-based row by rewinding and stepping forward. An out-of-range
	''' index is clamped instead of raising.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)

		' An index at or past the end does not raise. With RowCount 3 and Index 5, the cursor
		' steps forward twice from the first row, ending on the last row. When RowCount is 0,
		' this branch only rewinds.
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			For i As Int32 = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Return
		End If

		' Zero and negative indexes both land on the first row.
		If (Index <= 0) Then
			Me.Rewind()
			Return
		End If

		' The loop runs Index times. With Index 2, two MoveNext calls leave the cursor on the
		' third row.
		Me.Rewind()
		For i As Int32 = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

#End Region

#End Region	

#Region "Join Methods"
	''' <summary>
	''' Wraps one JoinParameter of the query's join list. Conditions are stored in its
	''' JoinConditions dictionary, keyed by column text, and the _J fields and TearOff give cached
	''' views of that dictionary.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		Public sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End sub
		
		''' <summary>
		''' Both result-column methods act directly on the wrapped JoinParameter, so they change the
		''' shared join even when called through a short-lived wrapper from JoinsProxy.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the cached _J conditions together. The properties then build
		''' new conditions on their next read instead of returning removed ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_EmpresaApc_apcp_J = Nothing
			_DataApc_apcp_J = Nothing
			_Tipo_apcp_J = Nothing
			_EmpresaProc_apcp_J = Nothing
			_ObraProc_apcp_J = Nothing
			_NumProc_apcp_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter as Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim column As String
			If FromJoinClause Is Nothing then
				column = ColumnParameter.Name.Replace("@","")
			Else
				column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			Dim jc As JoinCondition
			if _joinparameter.JoinConditions.ContainsKey(column) then
				jc = _joinparameter.JoinConditions(column)
			Else
				jc = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

		''' <summary>
		''' Cached on first read. TearOff also reuses any condition already stored under the column
		''' name, so both paths yield one condition per column.
		''' </summary>
		Public ReadOnly Property EmpresaApc_apcp() As JoinCondition 
			Get
				If _EmpresaApc_apcp_J Is Nothing Then
					_EmpresaApc_apcp_J = TearOff.EmpresaApc_apcp
				End If
				Return _EmpresaApc_apcp_J
			End Get
		End Property

		Public ReadOnly Property DataApc_apcp() As JoinCondition 
			Get
				If _DataApc_apcp_J Is Nothing Then
					_DataApc_apcp_J = TearOff.DataApc_apcp
				End If
				Return _DataApc_apcp_J
			End Get
		End Property

		Public ReadOnly Property Tipo_apcp() As JoinCondition 
			Get
				If _Tipo_apcp_J Is Nothing Then
					_Tipo_apcp_J = TearOff.Tipo_apcp
				End If
				Return _Tipo_apcp_J
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_apcp() As JoinCondition 
			Get
				If _EmpresaProc_apcp_J Is Nothing Then
					_EmpresaProc_apcp_J = TearOff.EmpresaProc_apcp
				End If
				Return _EmpresaProc_apcp_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_apcp() As JoinCondition 
			Get
				If _ObraProc_apcp_J Is Nothing Then
					_ObraProc_apcp_J = TearOff.ObraProc_apcp
				End If
				Return _ObraProc_apcp_J
			End Get
		End Property

		Public ReadOnly Property NumProc_apcp() As JoinCondition 
			Get
				If _NumProc_apcp_J Is Nothing Then
					_NumProc_apcp_J = TearOff.NumProc_apcp
				End If
				Return _NumProc_apcp_J
			End Get
		End Property

#Region "JoinCondition TearOff's"
		''' <summary>
		''' Each property looks up its condition by bare column name and creates it only if absent,
		''' passing the equality operand and this table's name. Repeated reads, and new JoinClause
		''' wrappers over the same JoinParameter, therefore share one condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property EmpresaApc_apcp() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaApc_apcp) Then
						jc = _clause.JoinConditions(ColumnNames.EmpresaApc_apcp)
					Else
						jc = New JoinCondition(ColumnNames.EmpresaApc_apcp, Parameters.EmpresaApc_apcp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsPagamento")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataApc_apcp() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataApc_apcp) Then
						jc = _clause.JoinConditions(ColumnNames.DataApc_apcp)
					Else
						jc = New JoinCondition(ColumnNames.DataApc_apcp, Parameters.DataApc_apcp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsPagamento")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Tipo_apcp() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_apcp) Then
						jc = _clause.JoinConditions(ColumnNames.Tipo_apcp)
					Else
						jc = New JoinCondition(ColumnNames.Tipo_apcp, Parameters.Tipo_apcp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsPagamento")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_apcp() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaProc_apcp) Then
						jc = _clause.JoinConditions(ColumnNames.EmpresaProc_apcp)
					Else
						jc = New JoinCondition(ColumnNames.EmpresaProc_apcp, Parameters.EmpresaProc_apcp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsPagamento")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property ObraProc_apcp() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ObraProc_apcp) Then
						jc = _clause.JoinConditions(ColumnNames.ObraProc_apcp)
					Else
						jc = New JoinCondition(ColumnNames.ObraProc_apcp, Parameters.ObraProc_apcp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsPagamento")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumProc_apcp() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_apcp) Then
						jc = _clause.JoinConditions(ColumnNames.NumProc_apcp)
					Else
						jc = New JoinCondition(ColumnNames.NumProc_apcp, Parameters.NumProc_apcp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsPagamento")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region
		
		Private _EmpresaApc_apcp_J As JoinCondition = Nothing
		Private _DataApc_apcp_J As JoinCondition = Nothing
		Private _Tipo_apcp_J As JoinCondition = Nothing
		Private _EmpresaProc_apcp_J As JoinCondition = Nothing
		Private _ObraProc_apcp_J As JoinCondition = Nothing
		Private _NumProc_apcp_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		
	
		Private _tearOff As TearOffJoinParameter
	End Class
	
	''' <summary>
	''' Referencia OneToOneOrMany - _ApuracaoPisCofinsPagamento 
	''' </summary>
	<ComVisible(false)> _
	Public class JoinsProxy
		Inherits ListJoinsParameter
	
		public Sub New()
			
		End Sub
	
		''' <summary>
		''' Returns a new JoinClause wrapper on every read, so its _J caches do not survive between
		''' reads, while the shared JoinParameter keeps the conditions. An unknown alias yields
		''' Nothing, which callers must check before using the result.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
		
	 End Class

	''' <summary>
	''' Created on first read and registered with Query.SetJoins at that point only. Later reads
	''' return the same list, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Nothing Is _joins Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region	

#Region "Fill Method"
#Region "ValidaDados"
	
	''' <summary>
	''' This is the single validation step before AddNew, Insert and Alter. It delegates to
	''' ValidaDadosNotNull, and the bare Throw rethrows with the original exception and stack.
	''' </summary>
	Private Sub ValidaDados( objApuracaoPisCofinsPagamentoInfo As ApuracaoPisCofinsPagamentoInfo )
	Try
		Call ValidaDadosNotNull( objApuracaoPisCofinsPagamentoInfo )
	Catch ex As Exception
		Throw
	End Try

	End Sub

#End Region


#Region "Valida Delete"
	
	Private Sub ValidaDELETE(EmpresaProc_apcp as System.Int16, 
								NumProc_apcp as System.Int32, 
								ObraProc_apcp as System.String)
	
		
	End Sub
#End Region

#Region "ValidaDadosNotNull"
	
	''' <summary>
	''' Collects the name of every missing required field, each followed by a comma, and throws one
	''' ExceptionValoresInvalidos listing them. If both fields are missing, the list is
	''' DataApc_apcp,ObraProc_apcp,.
	''' </summary>
	Private Sub ValidaDadosNotNull( objApuracaoPisCofinsPagamentoInfo As ApuracaoPisCofinsPagamentoInfo )
		Dim sRetorno As String = ""
		Try
		
			' DataApc_apcp counts as missing when it equals the CDate conversion of the midnight
			' literal; no other date is rejected here.
			If objApuracaoPisCofinsPagamentoInfo.DataApc_apcp = CDate("#12:00:00 AM#") Then
				sRetorno = sRetorno & "DataApc_apcp," 
			End If
			' Only Nothing is rejected; an empty string passes this check.
			If objApuracaoPisCofinsPagamentoInfo.ObraProc_apcp Is Nothing Then
				sRetorno = sRetorno & "ObraProc_apcp," 
			End If
			If sRetorno <> "" Then
				Throw New ExceptionValoresInvalidos("", sRetorno)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region


#Region "AddNew"

	''' <summary>
	''' Adds a blank row through the base class, with no validation and no key lookup.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Works as an in-memory upsert. When rows are loaded, FindByPrimaryKey looks for the Info's
	''' key, and a new row is added only if the view ends at EOF; otherwise the found row is
	''' overwritten. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(  objApuracaoPisCofinsPagamentoInfo As ApuracaoPisCofinsPagamentoInfo)
		Try
			Call ValidaDados( objApuracaoPisCofinsPagamentoInfo )
      		If Me.RowCount <> 0 then
        		Me.FindByPrimaryKey( objApuracaoPisCofinsPagamentoInfo )
        		If Me.DefaultView.EOF Then 
        		  MyBase.AddNew()
        		End If
       		Else
				MyBase.AddNew()
       		End If

			' Values go through the typed properties, so they land on whichever row the branch
			' above made current: the found row or the new one.
			Me.EmpresaApc_apcp = objApuracaoPisCofinsPagamentoInfo.EmpresaApc_apcp
			Me.DataApc_apcp = objApuracaoPisCofinsPagamentoInfo.DataApc_apcp
			Me.Tipo_apcp = objApuracaoPisCofinsPagamentoInfo.Tipo_apcp
			Me.EmpresaProc_apcp = objApuracaoPisCofinsPagamentoInfo.EmpresaProc_apcp
			Me.ObraProc_apcp = objApuracaoPisCofinsPagamentoInfo.ObraProc_apcp
			Me.NumProc_apcp = objApuracaoPisCofinsPagamentoInfo.NumProc_apcp

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region


#Region "Insert"
	
	''' <summary>
	''' Validation runs before the base Insert, so an Info missing DataApc_apcp or ObraProc_apcp
	''' raises before any insert is attempted.
	''' </summary>
	Public Sub Insert(  objApuracaoPisCofinsPagamentoInfo As ApuracaoPisCofinsPagamentoInfo)
		Try
			Call ValidaDados( objApuracaoPisCofinsPagamentoInfo )

			' Chama o "insert"
			Call MyBase.Insert(objApuracaoPisCofinsPagamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region


#Region "Alter"
	
	''' <summary>
	''' Uses the same validation as Insert, then hands the Info to the base Alter.
	''' </summary>
	Public Sub Alter(  objApuracaoPisCofinsPagamentoInfo As ApuracaoPisCofinsPagamentoInfo)
		Try
			Call ValidaDados( objApuracaoPisCofinsPagamentoInfo )
  
			' Chama o "update"
			Call MyBase.Alter(objApuracaoPisCofinsPagamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region


#Region "Delete Primary Key"
	
	''' <summary>
	''' Builds an Info carrying only the three key values, leaving the other fields at their
	''' defaults. It then delegates to the Info overload, which does the database delete and the
	''' in-memory delete.
	''' </summary>
	Public Sub Delete(EmpresaProc_apcp as System.Int16, 
							NumProc_apcp as System.Int32, 
							ObraProc_apcp as System.String)
		Try
			Call ValidaDELETE( EmpresaProc_apcp, NumProc_apcp, ObraProc_apcp )

				Dim objApuracaoPisCofinsPagamentoInfo As ApuracaoPisCofinsPagamentoInfo = New ApuracaoPisCofinsPagamentoInfo()
				objApuracaoPisCofinsPagamentoInfo.EmpresaProc_apcp = EmpresaProc_apcp
				objApuracaoPisCofinsPagamentoInfo.ObraProc_apcp = ObraProc_apcp
				objApuracaoPisCofinsPagamentoInfo.NumProc_apcp = NumProc_apcp
			' Chama o "Delete"
			Call Delete(objApuracaoPisCofinsPagamentoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Delete"
	
	''' <summary>
	''' Deletes through the base class first, then keeps the loaded set consistent. If rows are in
	''' memory, the matching row is found by key, deleted from the view and accepted so that it does
	''' not stay as a pending change. The saved position and filter are then restored.
	''' </summary>
	Public Sub Delete(  objApuracaoPisCofinsPagamentoInfo As ApuracaoPisCofinsPagamentoInfo)
		Dim objApuracaoPisCofinsPagamento As ApuracaoPisCofinsPagamento = New ApuracaoPisCofinsPagamento()
		Try
			Call ValidaDELETE( objApuracaoPisCofinsPagamentoInfo.EmpresaProc_apcp, 
									objApuracaoPisCofinsPagamentoInfo.NumProc_apcp, 
									objApuracaoPisCofinsPagamentoInfo.ObraProc_apcp )

			Call MyBase.Delete(objApuracaoPisCofinsPagamentoInfo)

			' Apaga do banco
			If Me.RowCount <> 0 Then
				' Salva os dados da primaryKey do DataTable
				Call Me.ArmazenarPosicaoEFiltro()

				' Executa um Load com os dados da PrimaryKey do DataTable
				Dim pk As ApuracaoPisCofinsPagamentoInfo = new ApuracaoPisCofinsPagamentoInfo()
				pk.EmpresaProc_apcp =  objApuracaoPisCofinsPagamentoInfo.EmpresaProc_apcp 
				pk.ObraProc_apcp =  objApuracaoPisCofinsPagamentoInfo.ObraProc_apcp 
				pk.NumProc_apcp =  objApuracaoPisCofinsPagamentoInfo.NumProc_apcp 

				' FindByPrimaryKey changes the view position, as the EOF test after it shows. That
				' is why ArmazenarPosicaoEFiltro runs before it and RestaurarPosicaoFiltro runs
				' after.
				Call Me.FindByPrimaryKey(pk)

				'Se o Registro em memória difere do que está em banco deleta
				Dim nmp As Boolean = Me.DefaultView.EOF

				' Caso tenha registro no DataTable, deletar o registro em memória (SQL Like)
				If nmp = False Then

					' Only the current row, the one found by key, is deleted. When the key was not
					' loaded, nmp is True and this step is skipped.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

					' Executa o Accept para atualizar a situação do registro de Created para Unchanged
					Call Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restaura o registro atual do DataTable
				Call Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "GetInfoData"

	''' <summary>
	''' Copies the current row's six columns into a new Info object, the reverse of what
	''' AddNew(info) writes.
	''' </summary>
	Public Function GetInfoData() As ApuracaoPisCofinsPagamentoInfo

		Dim objApuracaoPisCofinsPagamentoInfo As New ApuracaoPisCofinsPagamentoInfo()

		' The Info is filled unless the view is at BOF or EOF, which means there is no
		' current row. In that case the returned Info holds only default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objApuracaoPisCofinsPagamentoInfo.EmpresaApc_apcp = Me.EmpresaApc_apcp
			objApuracaoPisCofinsPagamentoInfo.DataApc_apcp = Me.DataApc_apcp
			objApuracaoPisCofinsPagamentoInfo.Tipo_apcp = Me.Tipo_apcp
			objApuracaoPisCofinsPagamentoInfo.EmpresaProc_apcp = Me.EmpresaProc_apcp
			objApuracaoPisCofinsPagamentoInfo.ObraProc_apcp = Me.ObraProc_apcp
			objApuracaoPisCofinsPagamentoInfo.NumProc_apcp = Me.NumProc_apcp
	
		End If

		Return objApuracaoPisCofinsPagamentoInfo

	End Function
#End Region

#End Region	

#Region "Special Methods"
	
'Selecionar Tudo
Public Function LoadAll() As Boolean
' Loads every row of the table without parameters and returns the Boolean that LoadFromSql
' reports.
Dim parameters As ListDictionary = Nothing
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
End Function
#Region "LoadByPrimaryKey"
	
	''' <summary>
	''' Builds a ListDictionary keyed by the Parameter objects, holding the key values, and turns it
	''' into a declaration prefix with CriaDeclaracaoParametros. It then appends a SELECT whose
	''' WHERE comes from GetWherePrimaryKey. The same dictionary goes to LoadFromSql for binding.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( EmpresaProc_apcp as System.Int16, NumProc_apcp as System.Int32, ObraProc_apcp as System.String) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWhere As String() = { "" }
		' The dictionary is filled in the order EmpresaProc, ObraProc, NumProc, the same order in
		' which GetDeleteCommand appends the key parameters.
		parameters.Add(_ApuracaoPisCofinsPagamento.Parameters.EmpresaProc_apcp, EmpresaProc_apcp)
		parameters.Add(_ApuracaoPisCofinsPagamento.Parameters.ObraProc_apcp, ObraProc_apcp)
		parameters.Add(_ApuracaoPisCofinsPagamento.Parameters.NumProc_apcp, NumProc_apcp)
		Dim sqlDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		sqlDeclaration += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _
			strWhere(0) & Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlDeclaration & strWhere(0), parameters, CommandTypeEnum.adCmdText)
			
	End Function
#End Region	
	
#End Region	

End Class
