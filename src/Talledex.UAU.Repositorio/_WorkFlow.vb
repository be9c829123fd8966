' Maps the WorkFlow table, keyed by NumVcwf_Wkf plus NumWorkflow_wkf, onto the SqlClientEntity
' base. The constructor fixes QuerySource, and every SQL string and where parameter here reads it.
' Typed and string properties read and write the current row's columns through the base GetField
' and typed Get/Set helpers. Where, Aggregate and Joins build criteria objects that register
' themselves with the base Query when first read. The insert, update and delete builders take
' their ADO parameters from the Parameters class, so column names and order come from one place,
' and the WorkFlowInfo methods at the end validate input before using the base CRUD calls or
' copying values between an info object and the current row.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _WorkFlow
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource must hold the table name before any load or command builder runs. LoadAll,
	''' LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the where tear-offs all splice it
	''' into SQL or pass it on.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "WorkFlow"
	End Sub

	''' <summary>
	''' A plain pass-through to the base. The Overloads AddNew further down, which takes a
	''' WorkFlowInfo, is the one that validates and fills the columns.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no filter and no parameters, so paramList is passed as Nothing rather
	''' than as an empty list.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Both key values go into paramList, each paired with its Parameter from the Parameters class.
	''' The final text is a declaration prefix built from that list, then SELECT * FROM [WorkFlow]
	''' WHERE, then the base primary-key condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumVcwf_Wkf As Integer, ByVal NumWorkflow_wkf As Short) As Boolean
		Dim paramList As New ListDictionary()
		Dim sWhere As String = ""

		paramList.Add(Parameters.NumVcwf_Wkf, NumVcwf_Wkf)
		paramList.Add(Parameters.NumWorkflow_wkf, NumWorkflow_wkf)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' sWhere is still empty at this point, so this adds only the WHERE keyword. The key
		' condition is appended at the LoadFromSql call, after the next statement fills sWhere.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sWhere
		sWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + sWhere, paramList, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Created on first read and kept for the entity's lifetime, so criteria cached inside the
	''' WhereClause persist across reads until WhereClauseReset clears them.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	Private _whereClause as WhereClause = Nothing
	
	''' <summary>
	''' Works in two layers. TearOff properties build a WhereParameter and register it with the
	''' entity's Query on every read. The same-named WhereClause properties cache the first one, so
	''' reading Where.Prazo_wkf twice registers one condition, while reading Where.TearOff.Prazo_wkf
	''' twice registers two.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Each getter pairs a ColumnNames constant with its Parameters entry and defaults the
		''' operand to Equal. It registers the result under the entity's QuerySource before
		''' returning it, so changes the caller makes to the returned object act on the condition
		''' already in the query.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumVcwf_Wkf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVcwf_Wkf, Parameters.NumVcwf_Wkf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumWorkflow_wkf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumWorkflow_wkf, Parameters.NumWorkflow_wkf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_wkf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_wkf, Parameters.DataCad_wkf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_wkf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_wkf, Parameters.UsrCad_wkf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prazo_wkf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prazo_wkf, Parameters.Prazo_wkf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOco_wkf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOco_wkf, Parameters.NumOco_wkf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		Private _tearOff as TearOffWhereParameter = Nothing
	
		''' <summary>
		''' Caches the tear-off result, so only the first read between resets adds a condition to
		''' the query. The other five properties below follow the same pattern.
		''' </summary>
		Public ReadOnly Property NumVcwf_Wkf() As WhereParameter
			Get
				If _NumVcwf_Wkf_W Is Nothing Then
					_NumVcwf_Wkf_W = TearOff.NumVcwf_Wkf
				End If
				Return _NumVcwf_Wkf_W
			End Get
		End Property

		Public ReadOnly Property NumWorkflow_wkf() As WhereParameter
			Get
				If _NumWorkflow_wkf_W Is Nothing Then
					_NumWorkflow_wkf_W = TearOff.NumWorkflow_wkf
				End If
				Return _NumWorkflow_wkf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_wkf() As WhereParameter
			Get
				If _DataCad_wkf_W Is Nothing Then
					_DataCad_wkf_W = TearOff.DataCad_wkf
				End If
				Return _DataCad_wkf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_wkf() As WhereParameter
			Get
				If _UsrCad_wkf_W Is Nothing Then
					_UsrCad_wkf_W = TearOff.UsrCad_wkf
				End If
				Return _UsrCad_wkf_W
			End Get
		End Property

		Public ReadOnly Property Prazo_wkf() As WhereParameter
			Get
				If _Prazo_wkf_W Is Nothing Then
					_Prazo_wkf_W = TearOff.Prazo_wkf
				End If
				Return _Prazo_wkf_W
			End Get
		End Property

		Public ReadOnly Property NumOco_wkf() As WhereParameter
			Get
				If _NumOco_wkf_W Is Nothing Then
					_NumOco_wkf_W = TearOff.NumOco_wkf
				End If
				Return _NumOco_wkf_W
			End Get
		End Property


		Private _NumVcwf_Wkf_W As WhereParameter = Nothing
		Private _NumWorkflow_wkf_W As WhereParameter = Nothing
		Private _DataCad_wkf_W As WhereParameter = Nothing
		Private _UsrCad_wkf_W As WhereParameter = Nothing
		Private _Prazo_wkf_W As WhereParameter = Nothing
		Private _NumOco_wkf_W As WhereParameter = Nothing

		''' <summary>
		''' Drops all six cached parameters and flushes the query's where list together. Flushing
		''' without clearing would let later reads return cached objects that are no longer in the
		''' query. Clearing without flushing would make the next read add a second condition for the
		''' same column.
		''' </summary>
		Public Sub WhereClauseReset()

		' NumVcwf_Wkf
		Me._NumVcwf_Wkf_W = Nothing
		' NumWorkflow_wkf
		Me._NumWorkflow_wkf_W = Nothing
		' DataCad_wkf
		Me._DataCad_wkf_W = Nothing
		' UsrCad_wkf
		Me._UsrCad_wkf_W = Nothing
		' Prazo_wkf
		Me._Prazo_wkf_W = Nothing
		' NumOco_wkf
		Me._NumOco_wkf_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Uses the same lazy, entity-lifetime caching as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	Private _aggregateClause as AggregateClause = Nothing
	
	''' <summary>
	''' Mirrors WhereClause for aggregates. Each tear-off read registers a new AggregateParameter
	''' through AddAggregateParameter, which, unlike the where version, is given no QuerySource. The
	''' cached properties register one parameter per column until AggregateClauseReset runs.
	''' </summary>
	<ComVisible(False)> Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumVcwf_Wkf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVcwf_Wkf, Parameters.NumVcwf_Wkf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumWorkflow_wkf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumWorkflow_wkf, Parameters.NumWorkflow_wkf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_wkf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_wkf, Parameters.DataCad_wkf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_wkf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_wkf, Parameters.UsrCad_wkf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prazo_wkf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prazo_wkf, Parameters.Prazo_wkf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOco_wkf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOco_wkf, Parameters.NumOco_wkf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Private _tearOff as TearOffAggregateParameter = Nothing
	
		Public ReadOnly Property NumVcwf_Wkf() As AggregateParameter
			Get
				If _NumVcwf_Wkf_W Is Nothing Then
					_NumVcwf_Wkf_W = TearOff.NumVcwf_Wkf
				End If
				Return _NumVcwf_Wkf_W
			End Get
		End Property

		Public ReadOnly Property NumWorkflow_wkf() As AggregateParameter
			Get
				If _NumWorkflow_wkf_W Is Nothing Then
					_NumWorkflow_wkf_W = TearOff.NumWorkflow_wkf
				End If
				Return _NumWorkflow_wkf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_wkf() As AggregateParameter
			Get
				If _DataCad_wkf_W Is Nothing Then
					_DataCad_wkf_W = TearOff.DataCad_wkf
				End If
				Return _DataCad_wkf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_wkf() As AggregateParameter
			Get
				If _UsrCad_wkf_W Is Nothing Then
					_UsrCad_wkf_W = TearOff.UsrCad_wkf
				End If
				Return _UsrCad_wkf_W
			End Get
		End Property

		Public ReadOnly Property Prazo_wkf() As AggregateParameter
			Get
				If _Prazo_wkf_W Is Nothing Then
					_Prazo_wkf_W = TearOff.Prazo_wkf
				End If
				Return _Prazo_wkf_W
			End Get
		End Property

		Public ReadOnly Property NumOco_wkf() As AggregateParameter
			Get
				If _NumOco_wkf_W Is Nothing Then
					_NumOco_wkf_W = TearOff.NumOco_wkf
				End If
				Return _NumOco_wkf_W
			End Get
		End Property


		Private _NumVcwf_Wkf_W As AggregateParameter = Nothing
		Private _NumWorkflow_wkf_W As AggregateParameter = Nothing
		Private _DataCad_wkf_W As AggregateParameter = Nothing
		Private _UsrCad_wkf_W As AggregateParameter = Nothing
		Private _Prazo_wkf_W As AggregateParameter = Nothing
		Private _NumOco_wkf_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes the query's aggregate list in one
		''' step, for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' NumVcwf_Wkf
		Me._NumVcwf_Wkf_W = Nothing
		' NumWorkflow_wkf
		Me._NumWorkflow_wkf_W = Nothing
		' DataCad_wkf
		Me._DataCad_wkf_W = Nothing
		' UsrCad_wkf
		Me._UsrCad_wkf_W = Nothing
		' Prazo_wkf
		Me._Prazo_wkf_W = Nothing
		' NumOco_wkf
		Me._NumOco_wkf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class	
#End Region	

#Region "Fields Collection"
	''' <summary>
	''' One Field slot per column, all starting as Nothing. Each typed property passes its slot,
	''' together with the column name, to the base GetField.
	''' </summary>
	Private Class MyFields
		Property NumVcwf_Wkf As UAUADODB.Field
		Property NumWorkflow_wkf As UAUADODB.Field
		Property DataCad_wkf As UAUADODB.Field
		Property UsrCad_wkf As UAUADODB.Field
		Property Prazo_wkf As UAUADODB.Field
		Property NumOco_wkf As UAUADODB.Field
	End Class

	Private fields As New MyFields()
#End Region		

#Region "Column Names"
	''' <summary>
	''' Exposes as instance properties the same strings that ColumnNames holds as constants, for use
	''' through COM. Each value must stay identical to its constant.
	''' </summary>
	<ComClass()> Public Class WorkFlowColumnNames

		Public ReadOnly Property NumVcwf_Wkf() As String
			Get
				Return "NumVcwf_Wkf"
			End Get
		End Property

		Public ReadOnly Property NumWorkflow_wkf() As String
			Get
				Return "NumWorkflow_wkf"
			End Get
		End Property

		Public ReadOnly Property DataCad_wkf() As String
			Get
				Return "DataCad_wkf"
			End Get
		End Property

		Public ReadOnly Property UsrCad_wkf() As String
			Get
				Return "UsrCad_wkf"
			End Get
		End Property

		Public ReadOnly Property Prazo_wkf() As String
			Get
				Return "Prazo_wkf"
			End Get
		End Property

		Public ReadOnly Property NumOco_wkf() As String
			Get
				Return "NumOco_wkf"
			End Get
		End Property

	End Class

	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As WorkFlowColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New WorkFlowColumnNames()
		End If
		Return DirectCast(_ColumnNames, WorkFlowColumnNames)
	End Function
	Private _ColumnNames As WorkFlowColumnNames = Nothing

    ''' <summary>
    ''' Column names used by every property, tear-off and parameter pairing in this class. The text
    ''' must match the table's columns and the names in GetPrimaryKeyFields.
    ''' </summary>
    <ComVisible(false)> Public class ColumnNames
        Public Const NumVcwf_Wkf As String = "NumVcwf_Wkf"
        Public Const NumWorkflow_wkf As String = "NumWorkflow_wkf"
        Public Const DataCad_wkf As String = "DataCad_wkf"
        Public Const UsrCad_wkf As String = "UsrCad_wkf"
        Public Const Prazo_wkf As String = "Prazo_wkf"
        Public Const NumOco_wkf As String = "NumOco_wkf"

	End Class
#End Region	

#Region "Properties" 
#Region "NumVcwf_Wkf"
	''' <summary>
	''' This and the typed properties below read and write the current row through the base typed
	''' helpers, with GetField resolving the field from the cached slot and the column name. Which
	''' row is current depends on the recordset position left by loads, Item or AddNew.
	''' </summary>
	Public Overridable Property NumVcwf_Wkf As Integer
		Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVcwf_Wkf, ColumnNames.NumVcwf_Wkf))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.NumVcwf_Wkf, ColumnNames.NumVcwf_Wkf), Value)
		End Set
	End Property
	
#End Region	

#Region "NumWorkflow_wkf"
	''' <summary>
	''' Short here matches the SmallInt parameter and the Short key argument of LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property NumWorkflow_wkf As Short
		Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumWorkflow_wkf, ColumnNames.NumWorkflow_wkf))
		End Get
		Set
            MyBase.SetShort(MyBase.GetField(fields.NumWorkflow_wkf, ColumnNames.NumWorkflow_wkf), Value)
		End Set
	End Property
	
#End Region	

#Region "DataCad_wkf"
	Public Overridable Property DataCad_wkf As DateTime
		Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_wkf, ColumnNames.DataCad_wkf))
		End Get
		Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_wkf, ColumnNames.DataCad_wkf), Value)
		End Set
	End Property
	
#End Region	

#Region "UsrCad_wkf"
	Public Overridable Property UsrCad_wkf As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_wkf, ColumnNames.UsrCad_wkf))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(fields.UsrCad_wkf, ColumnNames.UsrCad_wkf), Value)
		End Set
	End Property
	
#End Region	

#Region "Prazo_wkf"
	Public Overridable Property Prazo_wkf As Integer
		Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prazo_wkf, ColumnNames.Prazo_wkf))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.Prazo_wkf, ColumnNames.Prazo_wkf), Value)
		End Set
	End Property
	
#End Region	

#Region "NumOco_wkf"
	Public Overridable Property NumOco_wkf As Integer
		Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOco_wkf, ColumnNames.NumOco_wkf))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.NumOco_wkf, ColumnNames.NumOco_wkf), Value)
		End Set
	End Property
	
#End Region	


#End Region  

#Region "String Properties" 

	''' <summary>
	''' String views of the typed columns. A null column reads back as String.Empty, and assigning
	''' String.Empty stores NULL. Any other text is converted by the matching base SetXAsString
	''' helper and written through the typed property, so setting "42" stores 42 through
	''' NumVcwf_Wkf.
	''' </summary>
	Public Overridable Property s_NumVcwf_Wkf As String
		Get
            If Me.IsColumnNull(ColumnNames.NumVcwf_Wkf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVcwf_Wkf, ColumnNames.NumVcwf_Wkf))
            End If
		End Get
		Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVcwf_Wkf)
            Else
                Me.NumVcwf_Wkf = MyBase.SetIntegerAsString(value)
            End If
		End Set
	End Property

	Public Overridable Property s_NumWorkflow_wkf As String
		Get
            If Me.IsColumnNull(ColumnNames.NumWorkflow_wkf) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumWorkflow_wkf, ColumnNames.NumWorkflow_wkf))
            End If
		End Get
		Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumWorkflow_wkf)
            Else
                Me.NumWorkflow_wkf = MyBase.SetShortAsString(value)
            End If
		End Set
	End Property

	Public Overridable Property s_DataCad_wkf As String
		Get
            If Me.IsColumnNull(ColumnNames.DataCad_wkf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_wkf, ColumnNames.DataCad_wkf))
            End If
		End Get
		Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_wkf)
            Else
                Me.DataCad_wkf = MyBase.SetDateTimeAsString(value)
            End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_wkf As String
		Get
            If Me.IsColumnNull(ColumnNames.UsrCad_wkf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_wkf, ColumnNames.UsrCad_wkf))
            End If
		End Get
		Set
            ' For this text column an empty string becomes NULL, not an empty value. Reading it
            ' back gives String.Empty in both cases.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_wkf)
            Else
                Me.UsrCad_wkf = MyBase.SetStringAsString(value)
            End If
		End Set
	End Property

	Public Overridable Property s_Prazo_wkf As String
		Get
            If Me.IsColumnNull(ColumnNames.Prazo_wkf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prazo_wkf, ColumnNames.Prazo_wkf))
            End If
		End Get
		Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Prazo_wkf)
            Else
                Me.Prazo_wkf = MyBase.SetIntegerAsString(value)
            End If
		End Set
	End Property

	Public Overridable Property s_NumOco_wkf As String
		Get
            If Me.IsColumnNull(ColumnNames.NumOco_wkf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOco_wkf, ColumnNames.NumOco_wkf))
            End If
		End Get
		Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumOco_wkf)
            Else
                Me.NumOco_wkf = MyBase.SetIntegerAsString(value)
            End If
		End Set
	End Property


#End Region  

    ''' <summary>
    ''' Every read calls CriaADODBAParameter again, with a name carrying an @ prefix. The insert
    ''' builder and AddJoinCondition strip that prefix to get the column name. Size 0 is passed for
    ''' the fixed-width types and 8 for the VarChar user column.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property NumVcwf_Wkf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVcwf_Wkf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumWorkflow_wkf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumWorkflow_wkf", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_wkf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_wkf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_wkf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_wkf", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Prazo_wkf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prazo_wkf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumOco_wkf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumOco_wkf", SqlDbType.Int, 0)
            End Get
        End Property

		
    End Class

    #Region "SqlClientEntity Overrides" 

    ''' <summary>
    ''' The column list and the placeholder list are built in one pass over the parameters that
    ''' CreateParameters appended, so the nth column lines up with the nth ? placeholder. With six
    ''' parameters the text becomes INSERT INTO [WorkFlow] ([NumVcwf_Wkf],...,[NumOco_wkf]) VALUES
    ''' (?,?,?,?,?,?). ToString(0, Length - 1) cuts the trailing comma, which needs at least one
    ''' parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		
		Dim sbInsert As New System.Text.StringBuilder()
		Dim sbValues As New System.Text.StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        Dim p As Parameter

		For Each p In cmd.Parameters
			sbInsert.Append("[")
			sbInsert.Append( p.Name.Replace("@","") )
			sbInsert.Append("],")
			sbValues.Append("?,")
		Next

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", 
			Me.QuerySource,
			sbInsert.ToString(0, sbInsert.Length - 1), 
			sbValues.ToString(0, sbValues.Length - 1))
		
		Return cmd
        
    End Function

	''' <summary>
	''' Uses the same six parameters as the insert, and the base GetSQLUpdate turns that collection
	''' into the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
    
	End Function	
    
    ''' <summary>
    ''' Only the two key parameters are appended, in the same order as GetPrimaryKeyFields. The
    ''' declaration prefix built from them comes before the DELETE, and the base supplies the key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim n As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumVcwf_Wkf)
        cmd.Parameters.Append(Parameters.NumWorkflow_wkf)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' This append order fixes both the insert column order and the parameter order passed to
    ''' GetSQLUpdate. Adding a column therefore means adding it here, in Parameters and in
    ''' ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(Byval cmd As Command)
    
        cmd.Parameters.Append(Parameters.NumVcwf_Wkf)
        cmd.Parameters.Append(Parameters.NumWorkflow_wkf)
        cmd.Parameters.Append(Parameters.DataCad_wkf)
        cmd.Parameters.Append(Parameters.UsrCad_wkf)
        cmd.Parameters.Append(Parameters.Prazo_wkf)
        cmd.Parameters.Append(Parameters.NumOco_wkf)

    End Sub

    ''' <summary>
    ''' Key column names as plain strings. They match the ColumnNames constants and the two key
    ''' arguments of LoadByPrimaryKey and Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumVcwf_Wkf", "NumWorkflow_wkf"}
    End Function

	Public Sub Item(ByVal Index As Integer)
	
		' Index at or past RowCount moves RowCount - 1 times from the first row, which leaves the
		' cursor on the last row. Index 0 or negative stays on the first row. Otherwise the move
		' is zero-based: Index 3 with 5 rows takes 3 MoveNext calls and lands on the fourth row.
		If Index >= MyBase.RowCount Then
            ' With an empty recordset, any Index of 0 or more takes this branch. The loop from 0
            ' to -2 does not run, so only Rewind happens.
            MyBase.Rewind()
			For i As Integer = 0 To (MyBase.RowCount - 2)
				MyBase.MoveNext()				
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
		
			MyBase.Rewind()
			For i As Integer = 0 To (Index-1)
				MyBase.MoveNext()
			Next
	
		End If	

	End Sub

    #End Region	

#Region "Dynamic Query Engine Implementation"

	''' <summary>
	''' On the first read the proxy is created and handed to Query.SetJoins. Later reads return the
	''' same object the query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
				
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing					
	
	''' <summary>
	''' Wraps a JoinParameter, whose JoinConditions dictionary, keyed by column text, stores the
	''' actual conditions. JoinsProxy.Item builds a new JoinClause on every lookup, so the cached
	''' conditions below last only while the caller keeps the same JoinClause. A second wrapper for
	''' the same alias still finds stored conditions through the tear-off.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
	
		Public Sub New(Byval JParameter As JoinParameter)
		   _joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff as TearOffJoinParameter = Nothing

        Public Sub AddResultColumn(ByVal ColumnName As String)
		  _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
        ''' <summary>
        ''' Empties the dictionary and the six cached conditions together. Later property reads then
        ''' create fresh conditions instead of returning ones no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumVcwf_Wkf_J = Nothing
            _NumWorkflow_wkf_J = Nothing
            _DataCad_wkf_J = Nothing
            _UsrCad_wkf_J = Nothing
            _Prazo_wkf_J = Nothing
            _NumOco_wkf_J = Nothing
        End Sub
        
        ''' <summary>
        ''' The dictionary key is the column text. It is the bare name when FromJoinClause is
        ''' Nothing; otherwise it is bracketed with that clause's alias, so Parameters.NumOco_wkf
        ''' from a clause aliased W2 gives [W2].[NumOco_wkf]. An existing key returns the stored
        ''' condition unchanged and ignores Operand. The bare form shares its key with the matching
        ''' tear-off property.
        ''' </summary>
        Public Function AddJoinCondition(Byval FromJoinClause As JoinClause, Byval ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim cond As JoinCondition
            Dim column As String
            
            if (FromJoinClause Is Nothing) then
            
                column = ColumnParameter.Name.Replace("@", "")
            
            Else
            
                column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            
            End If
            
	        If _joinparameter.JoinConditions.ContainsKey(column) Then
            
                cond = _joinparameter.JoinConditions(column)
            
            Else

                cond = new JoinCondition(column, ColumnParameter, "", Operand)
                _joinparameter.AddJoinCondition(cond)
            
            End If
                    
            Return cond
            
        End Function
        
        Private _joinparameter As JoinParameter

		
		Public ReadOnly Property NumVcwf_Wkf() As JoinCondition
			Get
				If _NumVcwf_Wkf_J Is Nothing Then
					_NumVcwf_Wkf_J = TearOff.NumVcwf_Wkf
				End If
				Return _NumVcwf_Wkf_J
			End Get
		End Property

		Public ReadOnly Property NumWorkflow_wkf() As JoinCondition
			Get
				If _NumWorkflow_wkf_J Is Nothing Then
					_NumWorkflow_wkf_J = TearOff.NumWorkflow_wkf
				End If
				Return _NumWorkflow_wkf_J
			End Get
		End Property

		Public ReadOnly Property DataCad_wkf() As JoinCondition
			Get
				If _DataCad_wkf_J Is Nothing Then
					_DataCad_wkf_J = TearOff.DataCad_wkf
				End If
				Return _DataCad_wkf_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_wkf() As JoinCondition
			Get
				If _UsrCad_wkf_J Is Nothing Then
					_UsrCad_wkf_J = TearOff.UsrCad_wkf
				End If
				Return _UsrCad_wkf_J
			End Get
		End Property

		Public ReadOnly Property Prazo_wkf() As JoinCondition
			Get
				If _Prazo_wkf_J Is Nothing Then
					_Prazo_wkf_J = TearOff.Prazo_wkf
				End If
				Return _Prazo_wkf_J
			End Get
		End Property

		Public ReadOnly Property NumOco_wkf() As JoinCondition
			Get
				If _NumOco_wkf_J Is Nothing Then
					_NumOco_wkf_J = TearOff.NumOco_wkf
				End If
				Return _NumOco_wkf_J
			End Get
		End Property


		Private _NumVcwf_Wkf_J As JoinCondition = Nothing
		Private _NumWorkflow_wkf_J As JoinCondition = Nothing
		Private _DataCad_wkf_J As JoinCondition = Nothing
		Private _UsrCad_wkf_J As JoinCondition = Nothing
		Private _Prazo_wkf_J As JoinCondition = Nothing
		Private _NumOco_wkf_J As JoinCondition = Nothing


	  	''' <summary>
	  	''' Gets or adds a condition per column. A condition already in JoinConditions under the
	  	''' bare column name is reused. Otherwise one with the Equal operand and the string WorkFlow
	  	''' (the same text as QuerySource) as the last argument is added and returned.
	  	''' </summary>
	  	<ComVisible(False)> Public class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter )
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumVcwf_Wkf() As JoinCondition
				Get
	                Dim where As JoinCondition

	                If _clause.JoinConditions.ContainsKey(ColumnNames.NumVcwf_Wkf) Then

	                    where = _clause.JoinConditions(ColumnNames.NumVcwf_Wkf)

	                Else

	                    where = New JoinCondition(ColumnNames.NumVcwf_Wkf, Parameters.NumVcwf_Wkf, "", WhereParameter.Operand.Equal, False, Nothing, "WorkFlow")
	                    _clause.AddJoinCondition( where )

	                End If
                
					Return where
				End Get
			End Property

			Public ReadOnly Property NumWorkflow_wkf() As JoinCondition
				Get
	                Dim where As JoinCondition

	                If _clause.JoinConditions.ContainsKey(ColumnNames.NumWorkflow_wkf) Then

	                    where = _clause.JoinConditions(ColumnNames.NumWorkflow_wkf)

	                Else

	                    where = New JoinCondition(ColumnNames.NumWorkflow_wkf, Parameters.NumWorkflow_wkf, "", WhereParameter.Operand.Equal, False, Nothing, "WorkFlow")
	                    _clause.AddJoinCondition( where )

	                End If
                
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_wkf() As JoinCondition
				Get
	                Dim where As JoinCondition

	                If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_wkf) Then

	                    where = _clause.JoinConditions(ColumnNames.DataCad_wkf)

	                Else

	                    where = New JoinCondition(ColumnNames.DataCad_wkf, Parameters.DataCad_wkf, "", WhereParameter.Operand.Equal, False, Nothing, "WorkFlow")
	                    _clause.AddJoinCondition( where )

	                End If
                
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_wkf() As JoinCondition
				Get
	                Dim where As JoinCondition

	                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_wkf) Then

	                    where = _clause.JoinConditions(ColumnNames.UsrCad_wkf)

	                Else

	                    where = New JoinCondition(ColumnNames.UsrCad_wkf, Parameters.UsrCad_wkf, "", WhereParameter.Operand.Equal, False, Nothing, "WorkFlow")
	                    _clause.AddJoinCondition( where )

	                End If
                
					Return where
				End Get
			End Property

			Public ReadOnly Property Prazo_wkf() As JoinCondition
				Get
	                Dim where As JoinCondition

	                If _clause.JoinConditions.ContainsKey(ColumnNames.Prazo_wkf) Then

	                    where = _clause.JoinConditions(ColumnNames.Prazo_wkf)

	                Else

	                    where = New JoinCondition(ColumnNames.Prazo_wkf, Parameters.Prazo_wkf, "", WhereParameter.Operand.Equal, False, Nothing, "WorkFlow")
	                    _clause.AddJoinCondition( where )

	                End If
                
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOco_wkf() As JoinCondition
				Get
	                Dim where As JoinCondition

	                If _clause.JoinConditions.ContainsKey(ColumnNames.NumOco_wkf) Then

	                    where = _clause.JoinConditions(ColumnNames.NumOco_wkf)

	                Else

	                    where = New JoinCondition(ColumnNames.NumOco_wkf, Parameters.NumOco_wkf, "", WhereParameter.Operand.Equal, False, Nothing, "WorkFlow")
	                    _clause.AddJoinCondition( where )

	                End If
                
					Return where
				End Get
			End Property


	        Private _clause as JoinParameter	
	    End Class

    End Class

	''' <summary>
	''' The indexer returns Nothing for an unknown alias and otherwise a new JoinClause over the
	''' stored JoinParameter. Callers must check for Nothing before reading condition properties.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
			
		End Property		

	End Class
#End Region	

#Region "CRUD BLL - IA1 Metodos"

    ''' <summary>
    ''' Runs the not-null checks. The Catch rethrows the same exception, so failures reach the
    ''' caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objWorkFlowInfo As WorkFlowInfo)

        Try
            ValidaDadosNotNull(objWorkFlowInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumVcwf_Wkf As Integer, ByVal NumWorkflow_wkf As Int16)

    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one ExceptionValoresInvalidos
    ''' names them all in a list ending with a comma. Both failing together gives
    ''' "DataCad_wkf,UsrCad_wkf,". Prazo_wkf and NumOco_wkf are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objWorkFlowInfo As WorkFlowInfo)

        Dim sDados As String = ""

        Try
            If objWorkFlowInfo.DataCad_wkf = CDate("#12:00:00 AM#") Then
                sDados += "DataCad_wkf,"
            End If
            ' Only Nothing fails here; an empty UsrCad_wkf string passes.
            If objWorkFlowInfo.UsrCad_wkf Is Nothing Then
                sDados += "UsrCad_wkf,"
            End If

            If sDados <> "" Then
                Throw New ExceptionValoresInvalidos("", sDados)
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Inserts or overwrites in the loaded recordset. When rows are loaded, FindByPrimaryKey runs
    ''' first, and a row is added only if the view ends at EOF; otherwise the assignments below
    ''' overwrite the row the view is on. With nothing loaded, the lookup is skipped and a row is
    ''' always added. Validation runs first, so invalid input leaves the recordset untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objWorkFlowInfo As WorkFlowInfo)
        Try

            ' Valida Dados nulos
            ValidaDados(objWorkFlowInfo)

            ' Vê se ja existe um registro com a chave primária
            If Not (MyBase.RowCount = 0) Then

                ' Acha pela chave
                MyBase.FindByPrimaryKey(objWorkFlowInfo)

                'Se não encontrar nada, cria um registro
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If

            Else
                ' cria um registro
                MyBase.AddNew()
            End If

            Me.NumVcwf_Wkf = objWorkFlowInfo.NumVcwf_Wkf
            Me.NumWorkflow_wkf = objWorkFlowInfo.NumWorkflow_wkf
            Me.DataCad_wkf = objWorkFlowInfo.DataCad_wkf
            Me.UsrCad_wkf = objWorkFlowInfo.UsrCad_wkf
            Me.Prazo_wkf = objWorkFlowInfo.Prazo_wkf
            ' NumOco_wkf is the only column that carries a NULL across from the info. The other
            ' five are copied through their typed properties with no null check.
            If (objWorkFlowInfo.IsColumnNull(objWorkFlowInfo.ColumnNames().NumOco_wkf)) Then
                Me.SetColumnNull(objWorkFlowInfo.ColumnNames().NumOco_wkf)
            Else
                Me.NumOco_wkf = objWorkFlowInfo.NumOco_wkf
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert. None of this entity's own columns
    ''' are set here.
    ''' </summary>
    Public Sub Insert(ByVal objWorkFlowInfo As WorkFlowInfo)
        Try
            ' Valida Dados nulos
            ValidaDados(objWorkFlowInfo)
            MyBase.Insert(objWorkFlowInfo)


        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same validate-then-delegate shape as Insert, using the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objWorkFlowInfo As WorkFlowInfo)
        Try
            ' Valida Dados nulos
            ValidaDados(objWorkFlowInfo)
            MyBase.Alter(objWorkFlowInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds a WorkFlowInfo carrying only the two key values and routes it through the info
    ''' overload, so both entry points share the same delete steps.
    ''' </summary>
    Public Sub Delete(ByVal NumVcwf_Wkf As Integer, ByVal NumWorkflow_wkf As Int16)

        Try
            ValidaDELETE(NumVcwf_Wkf, NumWorkflow_wkf)

            Dim objWorkFlowInfo = New WorkFlowInfo()

            objWorkFlowInfo.NumVcwf_Wkf = NumVcwf_Wkf
            objWorkFlowInfo.NumWorkflow_wkf = NumWorkflow_wkf
            Delete(objWorkFlowInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' The base Delete runs first. Then, if rows are loaded, the cursor position and filter are
    ''' saved, the key is looked up in the recordset, and a found row is deleted through DefaultView
    ''' with AcceptChanges called for it. The position and filter are restored afterwards. An empty
    ''' recordset skips this local step entirely.
    ''' </summary>
    Public Sub Delete(ByVal objWorkFlowInfo As WorkFlowInfo)

        Dim objSQL As New WorkFlow()
        Dim objWorkFlowInfoAux As WorkFlowInfo

        Try

            ValidaDELETE(objWorkFlowInfo.NumVcwf_Wkf, objWorkFlowInfo.NumWorkflow_wkf)

            MyBase.Delete(objWorkFlowInfo)


            ' Delete pela chave primária
            'Verifica se a tabela nao esta vazia
            If Not (MyBase.RowCount = 0) Then

                ' Armazena posicao atual e filtro
                MyBase.ArmazenarPosicaoEFiltro()

                ' Inicializa na classe infodata
                objWorkFlowInfoAux = New WorkFlowInfo()
                objWorkFlowInfoAux.NumVcwf_Wkf = objWorkFlowInfo.NumVcwf_Wkf
                objWorkFlowInfoAux.NumWorkflow_wkf = objWorkFlowInfo.NumWorkflow_wkf

                ' Acha pela chave
                MyBase.FindByPrimaryKey(objWorkFlowInfoAux)

                'Se encontrar, então deleta
                If Not (Me.DefaultView.EOF) Then
                   Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Flush changes
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restaura posicao atual e filtro
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Function GetInfoData() As WorkFlowInfo

        Dim objWorkFlowInfo = New WorkFlowInfo()

        ' A recordset with no current row has EOF or BOF set. Only then is the info returned
        ' blank. A current row has its fields copied.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

            objWorkFlowInfo.NumVcwf_Wkf = Me.NumVcwf_Wkf
            objWorkFlowInfo.NumWorkflow_wkf = Me.NumWorkflow_wkf
            objWorkFlowInfo.DataCad_wkf = Me.DataCad_wkf
            objWorkFlowInfo.UsrCad_wkf = Me.UsrCad_wkf
            objWorkFlowInfo.Prazo_wkf = Me.Prazo_wkf
            ' When NumOco_wkf is null, the info keeps its default for that field, matching the
            ' null handling in AddNew. The other columns are copied without a null check.
            If Not MyBase.IsColumnNull("NumOco_wkf") Then
                objWorkFlowInfo.NumOco_wkf = Me.NumOco_wkf
            End If
        End If

        Return objWorkFlowInfo

    End Function


#End Region


End Class
