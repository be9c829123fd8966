' Maps the AdicTempoServ table onto an entity built on SqlClientEntity: typed and string
' properties read and write the columns of the current row, and LoadAll and LoadByPrimaryKey fill
' the entity by passing SQL text to LoadFromSql. The nested Parameters class defines the name,
' type and size of each column parameter, and the insert, update and delete command builders, the
' Where, Aggregate and Join clauses all take their parameters from it. Where, Aggregate and Joins
' are created lazily once per entity and register what they hand out in the base Query object, so
' reading one of their properties changes the next generated query. AddNew, Insert and Alter run
' ValidaDados before touching data. The composite key CodProvDesc_AdT plus Empresa_AdT drives the
' key-based load, FindByPrimaryKey lookups and deletes.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so instances come from a derived class. SqlClientEntity supplies the row
''' storage, cursor movement, null handling and SQL helpers that every member here calls through
''' MyBase.
''' </summary>
Public MustInherit Class _AdicTempoServ
	Inherits SqlClientEntity
		
	Public Sub New() 
		' QuerySource is the table name used by every SQL string, where registration and join
		' condition in this class, so it is set here before any load or command can run.
		Me.QuerySource = "AdicTempoServ"
	End Sub

	Public Overrides Sub AddNew()
		' Only forwards to the base; the AddNew overload that takes an info object adds
		' validation, duplicate-key handling and field copying on top of this call.
		MyBase.AddNew()
			
	End Sub
	
	Public Function LoadAll() As Boolean
	
		Dim sqlParameters As ListDictionary = Nothing

		
    	' No parameters are needed, so Nothing is passed as the parameter list; unlike the other
    	' statements in this class the table name is not wrapped in brackets here.
    	Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, sqlParameters, CommandTypeEnum.adCmdText)

	End Function
			
	''' <summary>
	''' Loads the row whose key is (CodProvDesc_AdT, Empresa_AdT); the Boolean comes straight from
	''' LoadFromSql. Both values are Int16 to match the SmallInt parameters declared for these
	''' columns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_AdT As Int16, ByVal Empresa_AdT As Int16) As Boolean

		' Values are keyed by the Parameter objects from the Parameters class, so the parameter
		' names here and the names in the generated WHERE text must agree.
		Dim sqlParameters As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""

		sqlParameters.Add(_AdicTempoServ.Parameters.Empresa_AdT, Empresa_AdT)
		sqlParameters.Add(_AdicTempoServ.Parameters.CodProvDesc_AdT, CodProvDesc_AdT)


		' The text returned by CriaDeclaracaoParametros is placed first, and the SELECT is
		' appended after it, so the statement sent is that text followed by the query.
		Dim sqlAccess As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters)

		' sqlWhere is still empty at this point, so the SELECT ends with "WHERE " and the key
		' condition is only attached when sqlAccess and sqlWhere are joined in the return. Moving
		' the next assignment above this line would put the condition into the text twice.
		sqlAccess += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey
		

    	' For the key 3, 1 the parameter values are 1 for Empresa_AdT and 3 for CodProvDesc_AdT;
    	' the condition text itself comes from GetWherePrimaryKey.
    	Return MyBase.LoadFromSql(sqlAccess & sqlWhere, sqlParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on first call of ColumnNamesCOM and then reused for the life of the entity.
	''' </summary>
	Private _ColumnNamesCOM As AdicTempoServColumnNames

	Public Function ColumnNamesCOM() As AdicTempoServColumnNames
		If _ColumnNamesCOM Is Nothing Then
			_ColumnNamesCOM = New AdicTempoServColumnNames()
		End If
		Return _ColumnNamesCOM
	End Function
	''' <summary>
	''' Shadows the base member of the same name. Its constants are what the Where, Aggregate and
	''' string properties pass to WhereParameter, IsColumnNull and SetColumnNull, so a renamed
	''' column must be changed here and in the COM mirror below.
	''' </summary>
	<ComVisible(False)>
	Public Shadows Class ColumnNames
		Public Const Empresa_AdT As String = "Empresa_AdT"
		Public Const CodProvDesc_AdT As String = "CodProvDesc_AdT"
		Public Const Tempo_AdT As String = "Tempo_AdT"
		Public Const UsrCad_AdT As String = "UsrCad_AdT"
		Public Const UsrAlt_AdT As String = "UsrAlt_AdT"
		Public Const DataCad_AdT As String = "DataCad_AdT"
		Public Const DataAlt_AdT As String = "DataAlt_AdT"
		Public Const Anexos_AdT As String = "Anexos_AdT"
		Public Const TempoCompletado_AdT As String = "TempoCompletado_AdT"
	End Class

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, giving the name with "@", the
	''' SqlDbType and a size. Size 0 is passed for the numeric, date and bit columns and 8 for the
	''' two VarChar columns.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		
		Public Shared ReadOnly Property Empresa_AdT() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_AdT", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc_AdT() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_AdT", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tempo_AdT() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tempo_AdT", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_AdT() As UAUADODB.Parameter
			Get
				' 8 is the declared length for the user columns UsrCad_AdT and UsrAlt_AdT.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_AdT", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_AdT() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_AdT", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_AdT() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_AdT", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_AdT() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_AdT", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_AdT() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_AdT", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TempoCompletado_AdT() As UAUADODB.Parameter
			Get
				' TempoCompletado_AdT is a Bit column, which pairs with the Boolean property and
				' GetBoolean/SetBoolean further down.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@TempoCompletado_AdT", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Property-based copy of ColumnNames exposed through ComClass, because ColumnNames itself is
	''' marked ComVisible(False); each property returns the same string as the matching constant.
	''' </summary>
	<ComClass()>
	Public class AdicTempoServColumnNames
		
		Public Sub New()
		End Sub
		
		Public ReadOnly Property Empresa_AdT() As String
			Get
				Return "Empresa_AdT"
			End Get
		End Property
		Public ReadOnly Property CodProvDesc_AdT() As String
			Get
				Return "CodProvDesc_AdT"
			End Get
		End Property
		Public ReadOnly Property Tempo_AdT() As String
			Get
				Return "Tempo_AdT"
			End Get
		End Property
		Public ReadOnly Property UsrCad_AdT() As String
			Get
				Return "UsrCad_AdT"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_AdT() As String
			Get
				Return "UsrAlt_AdT"
			End Get
		End Property
		Public ReadOnly Property DataCad_AdT() As String
			Get
				Return "DataCad_AdT"
			End Get
		End Property
		Public ReadOnly Property DataAlt_AdT() As String
			Get
				Return "DataAlt_AdT"
			End Get
		End Property
		Public ReadOnly Property Anexos_AdT() As String
			Get
				Return "Anexos_AdT"
			End Get
		End Property
		Public ReadOnly Property TempoCompletado_AdT() As String
			Get
				Return "TempoCompletado_AdT"
			End Get
		End Property
	End Class

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column for the owning entity; a condition only reaches
	''' the query once its property has been read.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is built once per WhereClause and shares this clause, and through it the
		''' entity and its Query.
		''' </summary>
		Public ReadOnly Property TearOff As WhereClause.TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new WhereClause.TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property here creates a new WhereParameter with the Equal operand and adds it to
		''' the entity's Query under QuerySource on every read. Reading a property twice therefore
		''' adds two conditions, which is how a caller can place more than one condition on the same
		''' column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_AdT, Parameters.Empresa_AdT, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, so it is tied to
					' this table when the query is generated.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_AdT, Parameters.CodProvDesc_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Tempo_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Tempo_AdT, Parameters.Tempo_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_AdT, Parameters.UsrCad_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrAlt_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_AdT, Parameters.UsrAlt_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_AdT, Parameters.DataCad_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAlt_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataAlt_AdT, Parameters.DataAlt_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Anexos_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Anexos_AdT, Parameters.Anexos_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TempoCompletado_AdT() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.TempoCompletado_AdT, Parameters.TempoCompletado_AdT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through the tear-off and registers a condition; later reads return
		''' that same cached object and add nothing, so setting its value several times still yields
		''' one condition.
		''' </summary>
		Public ReadOnly Property Empresa_AdT() As WhereParameter 
			Get
				If _Empresa_AdT_W Is Nothing Then
					_Empresa_AdT_W = TearOff.Empresa_AdT
				End If
				Return _Empresa_AdT_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_AdT() As WhereParameter 
			Get
				If _CodProvDesc_AdT_W Is Nothing Then
					_CodProvDesc_AdT_W = TearOff.CodProvDesc_AdT
				End If
				Return _CodProvDesc_AdT_W
			End Get
		End Property

		Public ReadOnly Property Tempo_AdT() As WhereParameter 
			Get
				If _Tempo_AdT_W Is Nothing Then
					_Tempo_AdT_W = TearOff.Tempo_AdT
				End If
				Return _Tempo_AdT_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_AdT() As WhereParameter 
			Get
				If _UsrCad_AdT_W Is Nothing Then
					_UsrCad_AdT_W = TearOff.UsrCad_AdT
				End If
				Return _UsrCad_AdT_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdT() As WhereParameter 
			Get
				If _UsrAlt_AdT_W Is Nothing Then
					_UsrAlt_AdT_W = TearOff.UsrAlt_AdT
				End If
				Return _UsrAlt_AdT_W
			End Get
		End Property

		Public ReadOnly Property DataCad_AdT() As WhereParameter 
			Get
				If _DataCad_AdT_W Is Nothing Then
					_DataCad_AdT_W = TearOff.DataCad_AdT
				End If
				Return _DataCad_AdT_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdT() As WhereParameter 
			Get
				If _DataAlt_AdT_W Is Nothing Then
					_DataAlt_AdT_W = TearOff.DataAlt_AdT
				End If
				Return _DataAlt_AdT_W
			End Get
		End Property

		Public ReadOnly Property Anexos_AdT() As WhereParameter 
			Get
				If _Anexos_AdT_W Is Nothing Then
					_Anexos_AdT_W = TearOff.Anexos_AdT
				End If
				Return _Anexos_AdT_W
			End Get
		End Property

		Public ReadOnly Property TempoCompletado_AdT() As WhereParameter 
			Get
				If _TempoCompletado_AdT_W Is Nothing Then
					_TempoCompletado_AdT_W = TearOff.TempoCompletado_AdT
				End If
				Return _TempoCompletado_AdT_W
			End Get
		End Property

		Private _Empresa_AdT_W As WhereParameter = Nothing
		Private _CodProvDesc_AdT_W As WhereParameter = Nothing
		Private _Tempo_AdT_W As WhereParameter = Nothing
		Private _UsrCad_AdT_W As WhereParameter = Nothing
		Private _UsrAlt_AdT_W As WhereParameter = Nothing
		Private _DataCad_AdT_W As WhereParameter = Nothing
		Private _DataAlt_AdT_W As WhereParameter = Nothing
		Private _Anexos_AdT_W As WhereParameter = Nothing
		Private _TempoCompletado_AdT_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed: if only the Query were flushed, the cached fields would stay set
		''' and the next property read would return an object that is no longer registered, so its
		''' condition would be silently missing from the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_AdT_W = Nothing
		_CodProvDesc_AdT_W = Nothing
		_Tempo_AdT_W = Nothing
		_UsrCad_AdT_W = Nothing
		_UsrAlt_AdT_W = Nothing
		_DataCad_AdT_W = Nothing
		_DataAlt_AdT_W = Nothing
		_Anexos_AdT_W = Nothing
		_TempoCompletado_AdT_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' One WhereClause per entity, created on first use, so the cached conditions persist across
	''' calls until WhereClauseReset.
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
	''' Same caching pattern as WhereClause, but conditions are registered with
	''' AddAggregateParameter, which takes no table name.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As AggregateClause.TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new AggregateClause.TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so reading twice adds two
		''' aggregates on that column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_AdT, Parameters.Empresa_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_AdT, Parameters.CodProvDesc_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Tempo_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Tempo_AdT, Parameters.Tempo_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property UsrCad_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_AdT, Parameters.UsrCad_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_AdT, Parameters.UsrAlt_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataCad_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_AdT, Parameters.DataCad_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_AdT, Parameters.DataAlt_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Anexos_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_AdT, Parameters.Anexos_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property TempoCompletado_AdT() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TempoCompletado_AdT, Parameters.TempoCompletado_AdT)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached like the Where properties: only the first read registers an aggregate.
		''' </summary>
		Public ReadOnly Property Empresa_AdT() As AggregateParameter 
			Get
				If _Empresa_AdT_W Is Nothing Then
					_Empresa_AdT_W = TearOff.Empresa_AdT
				End If
				Return _Empresa_AdT_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_AdT() As AggregateParameter 
			Get
				If _CodProvDesc_AdT_W Is Nothing Then
					_CodProvDesc_AdT_W = TearOff.CodProvDesc_AdT
				End If
				Return _CodProvDesc_AdT_W
			End Get
		End Property

		Public ReadOnly Property Tempo_AdT() As AggregateParameter 
			Get
				If _Tempo_AdT_W Is Nothing Then
					_Tempo_AdT_W = TearOff.Tempo_AdT
				End If
				Return _Tempo_AdT_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_AdT() As AggregateParameter 
			Get
				If _UsrCad_AdT_W Is Nothing Then
					_UsrCad_AdT_W = TearOff.UsrCad_AdT
				End If
				Return _UsrCad_AdT_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdT() As AggregateParameter 
			Get
				If _UsrAlt_AdT_W Is Nothing Then
					_UsrAlt_AdT_W = TearOff.UsrAlt_AdT
				End If
				Return _UsrAlt_AdT_W
			End Get
		End Property

		Public ReadOnly Property DataCad_AdT() As AggregateParameter 
			Get
				If _DataCad_AdT_W Is Nothing Then
					_DataCad_AdT_W = TearOff.DataCad_AdT
				End If
				Return _DataCad_AdT_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdT() As AggregateParameter 
			Get
				If _DataAlt_AdT_W Is Nothing Then
					_DataAlt_AdT_W = TearOff.DataAlt_AdT
				End If
				Return _DataAlt_AdT_W
			End Get
		End Property

		Public ReadOnly Property Anexos_AdT() As AggregateParameter 
			Get
				If _Anexos_AdT_W Is Nothing Then
					_Anexos_AdT_W = TearOff.Anexos_AdT
				End If
				Return _Anexos_AdT_W
			End Get
		End Property

		Public ReadOnly Property TempoCompletado_AdT() As AggregateParameter 
			Get
				If _TempoCompletado_AdT_W Is Nothing Then
					_TempoCompletado_AdT_W = TearOff.TempoCompletado_AdT
				End If
				Return _TempoCompletado_AdT_W
			End Get
		End Property

		Private _Empresa_AdT_W As AggregateParameter = Nothing
		Private _CodProvDesc_AdT_W As AggregateParameter = Nothing
		Private _Tempo_AdT_W As AggregateParameter = Nothing
		Private _UsrCad_AdT_W As AggregateParameter = Nothing
		Private _UsrAlt_AdT_W As AggregateParameter = Nothing
		Private _DataCad_AdT_W As AggregateParameter = Nothing
		Private _DataAlt_AdT_W As AggregateParameter = Nothing
		Private _Anexos_AdT_W As AggregateParameter = Nothing
		Private _TempoCompletado_AdT_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches together with FlushAggregateParameters, for the same reason as
		''' WhereClauseReset: a cached but flushed parameter would not be added again.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_AdT_W = Nothing
		_CodProvDesc_AdT_W = Nothing
		_Tempo_AdT_W = Nothing
		_UsrCad_AdT_W = Nothing
		_UsrAlt_AdT_W = Nothing
		_DataCad_AdT_W = Nothing
		_DataAlt_AdT_W = Nothing
		_Anexos_AdT_W = Nothing
		_TempoCompletado_AdT_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Created once per entity on first use and kept until the entity is discarded.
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

	''' <summary>
	''' Builds a parameterised INSERT from the parameters that CreateParameters appends. For this
	''' table the text becomes INSERT INTO [AdicTempoServ]
	''' ([Empresa_AdT],[CodProvDesc_AdT],...,[TempoCompletado_AdT]) VALUES (?,?,?,?,?,?,?,?,?) with
	''' nine placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()

		Dim fields As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		With cmd
			.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			
			Dim p As UAUADODB.Parameter
			For Each p In cmd.Parameters
				fields.Append("[")
				' The column name is taken from the parameter name with "@" removed, so parameter
				' names in the Parameters class must be "@" plus the exact column name.
				fields.Append(DirectCast(p, _Parameter).Name.Replace("@", ""))
				fields.Append("],")

				' Placeholders are positional, so the order in which CreateParameters appends
				' parameters is also the order in which values are bound.
				values.Append("?,")
			Next
			
			' ToString(0, Length - 1) drops the trailing comma from both lists; it needs at least
			' one appended parameter, since an empty builder would give a length of -1.
			.CommandText =  String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

		End With
		Return cmd

	End Function
	
	''' <summary>
	''' Appends all nine parameters and lets the base GetSQLUpdate build the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		With cmd
			.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			
			.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		End With
		Return cmd

	End Function

	''' <summary>
	''' Only the two key parameters are appended, Empresa_AdT first and CodProvDesc_AdT second; the
	''' DELETE text follows the text returned by CriaDeclaracaoParametros, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim values As StringBuilder = New StringBuilder()

		Dim cmd As Command = New CommandClass()
		With cmd
			.CommandType = CommandTypeEnum.adCmdText
		
			.Parameters.Append(_AdicTempoServ.Parameters.Empresa_AdT)
			.Parameters.Append(_AdicTempoServ.Parameters.CodProvDesc_AdT)
			.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		End With
		Return cmd

	End Function

	''' <summary>
	''' The append order here fixes both the column list of the INSERT and the binding order of its
	''' placeholders, so a new column must be added here and in the Parameters class together.
	''' </summary>
	Private Overloads Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_AdicTempoServ.Parameters.Empresa_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.CodProvDesc_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.Tempo_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.UsrCad_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.UsrAlt_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.DataCad_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.DataAlt_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.Anexos_AdT)
		cmd.Parameters.Append(_AdicTempoServ.Parameters.TempoCompletado_AdT)

	End Sub

    ''' <summary>
    ''' Lists the two key columns, CodProvDesc_AdT before Empresa_AdT, the same order as the
    ''' arguments of LoadByPrimaryKey and Delete(Int16, Int16).
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodProvDesc_AdT", "Empresa_AdT"}
    End Function

#Region "Foreign Key Joins"
	Public Sub Item(ByVal Index As Integer)
		' Each call rewinds first, so the result never depends on where the cursor was. With
		' RowCount = 3, Index 5 makes two MoveNext calls and leaves the cursor on the last row.
		' Index 2 makes two calls and lands on the third row. Any Index of 0 or below lands on the
		' first row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' When RowCount is 0, any Index of 0 or more takes this branch and the loop runs from
			' 0 to -2, so only Rewind happens.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Wraps one DAL.JoinParameter for a joined AdicTempoServ table and hands out join conditions
	''' stored in its JoinConditions dictionary, keyed by column name.
	''' </summary>
	<ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' The tear-off is built once per JoinClause and works directly on the wrapped
		''' JoinParameter rather than on this clause.
		''' </summary>
		Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new JoinClause.TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the Where tear-off, each property first looks up its column in JoinConditions and
		''' only creates and adds a condition when none exists, so repeated reads return the stored
		''' condition instead of adding duplicates.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("Empresa_AdT") Then 
					condition = _clause.JoinConditions("Empresa_AdT")
				Else
					' New conditions use the plain column name as key, the Equal operand, an empty
					' string and "AdicTempoServ" as the table, so AddJoinCondition called with no
					' source clause finds the same key.
					condition = New DAL.JoinCondition("Empresa_AdT", _AdicTempoServ.Parameters.Empresa_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("CodProvDesc_AdT") Then 
					condition = _clause.JoinConditions("CodProvDesc_AdT")
				Else
					condition = New DAL.JoinCondition("CodProvDesc_AdT", _AdicTempoServ.Parameters.CodProvDesc_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property Tempo_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("Tempo_AdT") Then 
					condition = _clause.JoinConditions("Tempo_AdT")
				Else
					condition = New DAL.JoinCondition("Tempo_AdT", _AdicTempoServ.Parameters.Tempo_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property UsrCad_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrCad_AdT") Then 
					condition = _clause.JoinConditions("UsrCad_AdT")
				Else
					condition = New DAL.JoinCondition("UsrCad_AdT", _AdicTempoServ.Parameters.UsrCad_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrAlt_AdT") Then 
					condition = _clause.JoinConditions("UsrAlt_AdT")
				Else
					condition = New DAL.JoinCondition("UsrAlt_AdT", _AdicTempoServ.Parameters.UsrAlt_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property DataCad_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCad_AdT") Then 
					condition = _clause.JoinConditions("DataCad_AdT")
				Else
					condition = New DAL.JoinCondition("DataCad_AdT", _AdicTempoServ.Parameters.DataCad_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("DataAlt_AdT") Then 
					condition = _clause.JoinConditions("DataAlt_AdT")
				Else
					condition = New DAL.JoinCondition("DataAlt_AdT", _AdicTempoServ.Parameters.DataAlt_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property Anexos_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("Anexos_AdT") Then 
					condition = _clause.JoinConditions("Anexos_AdT")
				Else
					condition = New DAL.JoinCondition("Anexos_AdT", _AdicTempoServ.Parameters.Anexos_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

		Public ReadOnly Property TempoCompletado_AdT() As DAL.JoinCondition
			Get
				Dim condition As DAL.JoinCondition
				If _clause.JoinConditions.ContainsKey("TempoCompletado_AdT") Then 
					condition = _clause.JoinConditions("TempoCompletado_AdT")
				Else
					condition = New DAL.JoinCondition("TempoCompletado_AdT", _AdicTempoServ.Parameters.TempoCompletado_AdT, "", WhereParameter.Operand.Equal, False, Nothing, "AdicTempoServ")
					Me._clause.AddJoinCondition(condition)
				End If

				Return condition
			End Get
		End Property

			Private _clause as DAL.JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Result columns are kept on the wrapped JoinParameter, so they apply to every JoinClause
		''' that wraps the same join.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared dictionary and this clause's cached conditions together; clearing only
		''' the dictionary would leave cached properties returning conditions that are no longer
		''' part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_AdT_J = Nothing
			_CodProvDesc_AdT_J = Nothing
			_Tempo_AdT_J = Nothing
			_UsrCad_AdT_J = Nothing
			_UsrAlt_AdT_J = Nothing
			_DataCad_AdT_J = Nothing
			_DataAlt_AdT_J = Nothing
			_Anexos_AdT_J = Nothing
			_TempoCompletado_AdT_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As _AdicTempoServ.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As DAL.JoinCondition
			Dim condition As DAL.JoinCondition

			Dim strColumnName As string

			If FromJoinClause Is Nothing Then
				strColumnName = DirectCast(ColumnParameter, _Parameter).Name.Replace("@", "")
			Else
				strColumnName = "[" &  FromJoinClause._joinparameter.JoinedAlias & "].[" & DirectCast(ColumnParameter, _Parameter).Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(strColumnName) Then
				condition = _joinparameter.JoinConditions(strColumnName)		
			Else
				condition = New DAL.JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Caches the tear-off result per JoinClause; since JoinsProxy builds a new JoinClause on
		''' each lookup, repeated lookups rely on the dictionary check in the tear-off rather than
		''' on these fields.
		''' </summary>
		Public ReadOnly Property Empresa_AdT() As DAL.JoinCondition
			Get
				If _Empresa_AdT_J Is Nothing Then
					_Empresa_AdT_J = TearOff.Empresa_AdT
				End If
				Return _Empresa_AdT_J
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_AdT() As DAL.JoinCondition
			Get
				If _CodProvDesc_AdT_J Is Nothing Then
					_CodProvDesc_AdT_J = TearOff.CodProvDesc_AdT
				End If
				Return _CodProvDesc_AdT_J
			End Get
		End Property

		Public ReadOnly Property Tempo_AdT() As DAL.JoinCondition
			Get
				If _Tempo_AdT_J Is Nothing Then
					_Tempo_AdT_J = TearOff.Tempo_AdT
				End If
				Return _Tempo_AdT_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_AdT() As DAL.JoinCondition
			Get
				If _UsrCad_AdT_J Is Nothing Then
					_UsrCad_AdT_J = TearOff.UsrCad_AdT
				End If
				Return _UsrCad_AdT_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AdT() As DAL.JoinCondition
			Get
				If _UsrAlt_AdT_J Is Nothing Then
					_UsrAlt_AdT_J = TearOff.UsrAlt_AdT
				End If
				Return _UsrAlt_AdT_J
			End Get
		End Property

		Public ReadOnly Property DataCad_AdT() As DAL.JoinCondition
			Get
				If _DataCad_AdT_J Is Nothing Then
					_DataCad_AdT_J = TearOff.DataCad_AdT
				End If
				Return _DataCad_AdT_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_AdT() As DAL.JoinCondition
			Get
				If _DataAlt_AdT_J Is Nothing Then
					_DataAlt_AdT_J = TearOff.DataAlt_AdT
				End If
				Return _DataAlt_AdT_J
			End Get
		End Property

		Public ReadOnly Property Anexos_AdT() As DAL.JoinCondition
			Get
				If _Anexos_AdT_J Is Nothing Then
					_Anexos_AdT_J = TearOff.Anexos_AdT
				End If
				Return _Anexos_AdT_J
			End Get
		End Property

		Public ReadOnly Property TempoCompletado_AdT() As DAL.JoinCondition
			Get
				If _TempoCompletado_AdT_J Is Nothing Then
					_TempoCompletado_AdT_J = TearOff.TempoCompletado_AdT
				End If
				Return _TempoCompletado_AdT_J
			End Get
		End Property

		Private _Empresa_AdT_J As DAL.JoinCondition = Nothing
		Private _CodProvDesc_AdT_J As DAL.JoinCondition = Nothing
		Private _Tempo_AdT_J As DAL.JoinCondition = Nothing
		Private _UsrCad_AdT_J As DAL.JoinCondition = Nothing
		Private _UsrAlt_AdT_J As DAL.JoinCondition = Nothing
		Private _DataCad_AdT_J As DAL.JoinCondition = Nothing
		Private _DataAlt_AdT_J As DAL.JoinCondition = Nothing
		Private _Anexos_AdT_J As DAL.JoinCondition = Nothing
		Private _TempoCompletado_AdT_J As DAL.JoinCondition = Nothing
	
		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As DAL.JoinParameter
    End Class

	''' <summary>
	''' Typed view over ListJoinsParameter that returns joins as _AdicTempoServ.JoinClause objects.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on each call, or Nothing when
		''' the alias is not present, so callers must check for Nothing before using the result.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _AdicTempoServ.JoinClause
			Get
				Dim clause As _AdicTempoServ.JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New _AdicTempoServ.JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If

				Return clause
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Created on first read and handed once to Query.SetJoins, so joins added through this proxy
	''' are the ones the query sees.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = nothing

#End Region
		
	''' <summary>
	''' The only check run is ValidaDadosNotNull; any exception is rethrown unchanged to the caller
	''' of AddNew, Insert or Alter.
	''' </summary>
	Private Sub ValidaDados(ByVal objAdicTempoServInfo As AdicTempoServInfo)
		Try
			ValidaDadosNotNull(objAdicTempoServInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodProvDesc_AdT As Int16, ByVal Empresa_AdT As Int16)
	
	End Sub
	
	''' <summary>
	''' Collects the names of required columns that are missing into one comma-separated list and
	''' throws once at the end, so the exception names every missing column, for example
	''' "UsrCad_AdT,DataCad_AdT," when both are missing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAdicTempoServInfo As AdicTempoServInfo)
	
		Dim ColunasNull As String = ""
	
		Try
			
			' Only Nothing counts as missing for UsrCad_AdT; an empty string passes this check.
			If objAdicTempoServInfo.UsrCad_AdT Is Nothing Then
					ColunasNull = ColunasNull + "UsrCad_AdT"  & ","
			End If
			
			
			
			If objAdicTempoServInfo.DataCad_AdT = "#12:00:00 AM#" Then
					ColunasNull = ColunasNull + "DataCad_AdT"  & ","
			End If
						
			
			
			If ColunasNull <> "" Then
				Throw New ExceptionValoresInvalidos("", ColunasNull)
		    End If
	    
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Validates first, so an invalid info object changes no row. When rows are already loaded,
	''' FindByPrimaryKey positions on the row with the same key and its fields are overwritten in
	''' place; a new row is added only when that search ends at EOF or when the entity has no rows.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAdicTempoServInfo As AdicTempoServInfo)
	
		Try
	
			ValidaDados(objAdicTempoServInfo)
			
			If MyBase.RowCount <> 0 Then
	           	
	           	MyBase.FindByPrimaryKey(objAdicTempoServInfo)
				
	            If (MyBase.DefaultView.EOF) Then
	                MyBase.AddNew()
	            End If	

	        Else
	        	MyBase.AddNew()
	        End If
	        			
			' Key and required columns are copied directly; UsrAlt_AdT, DataAlt_AdT and Anexos_AdT
			' copy the info object's null state through SetColumnNull, so a null there becomes a
			' null column rather than a default value.
			Me.Empresa_AdT = objAdicTempoServInfo.Empresa_AdT
							
			Me.CodProvDesc_AdT = objAdicTempoServInfo.CodProvDesc_AdT
							
			Me.Tempo_AdT = objAdicTempoServInfo.Tempo_AdT
							
			Me.UsrCad_AdT = objAdicTempoServInfo.UsrCad_AdT
							
			If objAdicTempoServInfo.IsColumnNull(objAdicTempoServInfo.ColumnNames().UsrAlt_AdT) Then
				MyBase.SetColumnNull(objAdicTempoServInfo.ColumnNames().UsrAlt_AdT)
			Else
				Me.UsrAlt_AdT = objAdicTempoServInfo.UsrAlt_AdT
			End If					
							
			Me.DataCad_AdT = objAdicTempoServInfo.DataCad_AdT
							
			If objAdicTempoServInfo.IsColumnNull(objAdicTempoServInfo.ColumnNames().DataAlt_AdT) Then
				MyBase.SetColumnNull(objAdicTempoServInfo.ColumnNames().DataAlt_AdT)
			Else
				Me.DataAlt_AdT = objAdicTempoServInfo.DataAlt_AdT
			End If					
							
			If objAdicTempoServInfo.IsColumnNull(objAdicTempoServInfo.ColumnNames().Anexos_AdT) Then
				MyBase.SetColumnNull(objAdicTempoServInfo.ColumnNames().Anexos_AdT)
			Else
				Me.Anexos_AdT = objAdicTempoServInfo.Anexos_AdT
			End If					
                            
			Me.TempoCompletado_AdT = objAdicTempoServInfo.TempoCompletado_AdT
							
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs before the base Insert, so an info object missing UsrCad_AdT never reaches
	''' the database.
	''' </summary>
	Public Overloads Sub Insert(ByVal objAdicTempoServInfo As AdicTempoServInfo)
	
		Try
	
			ValidaDados(objAdicTempoServInfo)
		
			MyBase.Insert(objAdicTempoServInfo)
				
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Same order as Insert: ValidaDados first, then the base Alter with the whole info object.
	''' </summary>
	Public Overloads Sub Alter(ByVal objAdicTempoServInfo As AdicTempoServInfo)
		
		Try
	
			ValidaDados(objAdicTempoServInfo)
		
			MyBase.Alter(objAdicTempoServInfo)
					
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Builds an info object carrying only the two key values and hands it to the other Delete
	''' overload, which does the actual work.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodProvDesc_AdT As Int16, ByVal Empresa_AdT As Int16)
	
		
		Try

			ValidaDELETE(CodProvDesc_AdT, Empresa_AdT)
					
			Dim objAdicTempoServInfo As New AdicTempoServInfo()		
			objAdicTempoServInfo.Empresa_AdT = Empresa_AdT
			objAdicTempoServInfo.CodProvDesc_AdT = CodProvDesc_AdT
		
			Delete(objAdicTempoServInfo)
				
		Catch ex As Exception
			Throw
		End Try
	
	
	End Sub
	
	''' <summary>
	''' Deletes the record through the base class, then removes the same key from the rows held in
	''' memory so the loaded set matches the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objAdicTempoServInfo As AdicTempoServInfo)
	
	
		Dim objAdicTempoServ As New AdicTempoServ()
		
		Try

			ValidaDELETE(objAdicTempoServInfo.CodProvDesc_AdT, objAdicTempoServInfo.Empresa_AdT)
			
			MyBase.Delete(objAdicTempoServInfo)

			If MyBase.RowCount <> 0 Then

				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor and restored at the end, so the caller's view is unchanged apart from the
				' removed row.
				MyBase.ArmazenarPosicaoEFiltro()
				
		        ' A separate key-only object is used for the search, built from the two key fields
		        ' of the info passed in.
		        Dim objAdicTempoServKey As AdicTempoServInfo = New AdicTempoServInfo()
		        objAdicTempoServKey.Empresa_AdT = objAdicTempoServInfo.Empresa_AdT 
		        objAdicTempoServKey.CodProvDesc_AdT = objAdicTempoServInfo.CodProvDesc_AdT 
		        MyBase.FindByPrimaryKey(objAdicTempoServKey)
				
	            If (Not MyBase.DefaultView.EOF) Then
	                ' The row is deleted from the view and the change accepted at once, so it is
	                ' not sent to the database again as a pending delete.
	                MyBase.DefaultView.Delete(AffectEnum.adAffectCurrent)
	                Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				MyBase.RestaurarPosicaoFiltro()
			End If

	    Catch ex As Exception
			Throw
     
        End Try
	
	End Sub		
	Public Function GetInfoData() As AdicTempoServInfo
	
		Dim objAdicTempoServInfo As  New AdicTempoServInfo()
				
		' The info object is filled unless there is no current row (BOF or EOF true). In that case
		' the caller gets a new AdicTempoServInfo with no field taken from a row.
		If Not MyBase.DefaultView.EOF AndAlso Not MyBase.DefaultView.BOF Then
			
			objAdicTempoServInfo.Empresa_AdT = Me.Empresa_AdT
								
			objAdicTempoServInfo.CodProvDesc_AdT = Me.CodProvDesc_AdT
								
			objAdicTempoServInfo.Tempo_AdT = Me.Tempo_AdT
								
			objAdicTempoServInfo.UsrCad_AdT = Me.UsrCad_AdT
								
			' Nullable columns are copied only when not null, so for a null column the info object
			' keeps its own initial value for that field.
			If Not Me.IsColumnNull("UsrAlt_AdT") Then
				objAdicTempoServInfo.UsrAlt_AdT = Me.UsrAlt_AdT	
			End If
								
			objAdicTempoServInfo.DataCad_AdT = Me.DataCad_AdT
								
			If Not Me.IsColumnNull("DataAlt_AdT") Then
				objAdicTempoServInfo.DataAlt_AdT = Me.DataAlt_AdT	
			End If
								
			If Not Me.IsColumnNull("Anexos_AdT") Then
				objAdicTempoServInfo.Anexos_AdT = Me.Anexos_AdT	
			End If
								
			objAdicTempoServInfo.TempoCompletado_AdT = Me.TempoCompletado_AdT
					
		End If

		Return objAdicTempoServInfo
	
	End Function

	
#Region "Propriedades Publicas X Campos do BD"

	''' <summary>
	''' Holds one Field slot per column; each property passes its slot to GetField together with the
	''' column name on every read and write.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' The typed properties read and write the current row through the base Get/Set helpers; their
	''' types follow the parameter definitions: SmallInt as Int16, TinyInt as Byte, VarChar as
	''' String, DateTime and Bit as Boolean.
	''' </summary>
	Public Overridable Property Empresa_AdT As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_AdT,"Empresa_AdT"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_AdT,"Empresa_AdT"), value)
		End Set
	End Property

	Public Overridable Property CodProvDesc_AdT As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_AdT,"CodProvDesc_AdT"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_AdT,"CodProvDesc_AdT"), value)
		End Set
	End Property

	Public Overridable Property Tempo_AdT As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tempo_AdT,"Tempo_AdT"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Tempo_AdT,"Tempo_AdT"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_AdT As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_AdT,"UsrCad_AdT"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_AdT,"UsrCad_AdT"), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_AdT As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_AdT,"UsrAlt_AdT"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_AdT,"UsrAlt_AdT"), value)
		End Set
	End Property

	Public Overridable Property DataCad_AdT As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_AdT,"DataCad_AdT"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_AdT,"DataCad_AdT"), value)
		End Set
	End Property

	Public Overridable Property DataAlt_AdT As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_AdT,"DataAlt_AdT"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_AdT,"DataAlt_AdT"), value)
		End Set
	End Property

	Public Overridable Property Anexos_AdT As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_AdT,"Anexos_AdT"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_AdT,"Anexos_AdT"), value)
		End Set
	End Property

	Public Overridable Property TempoCompletado_AdT As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TempoCompletado_AdT,"TempoCompletado_AdT"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.TempoCompletado_AdT,"TempoCompletado_AdT"), value)
		End Set
	End Property


	'''<summary>
	''' Maps to AdicTempoServ.Empresa_AdT
	'''</summary>
	Public Overridable Property s_Empresa_AdT As String
		Get
		
			' In the string properties an empty string stands for NULL in both directions: reading
			' a null column returns "" and assigning "" sets the column to NULL. For example
			' s_Tempo_AdT = "" makes Tempo_AdT null, and reading it back gives "".
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.Empresa_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_AdT,"Empresa_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.Empresa_AdT)
			Else
				' Non-empty text is converted by SetShortAsString and stored through the typed
				' property, so it takes the same path as a direct numeric assignment.
				Me.Empresa_AdT = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.CodProvDesc_AdT
	'''</summary>
	Public Overridable Property s_CodProvDesc_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.CodProvDesc_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_AdT,"CodProvDesc_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.CodProvDesc_AdT)
			Else
				Me.CodProvDesc_AdT = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.Tempo_AdT
	'''</summary>
	Public Overridable Property s_Tempo_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.Tempo_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tempo_AdT,"Tempo_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.Tempo_AdT)
			Else
				Me.Tempo_AdT = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.UsrCad_AdT
	'''</summary>
	Public Overridable Property s_UsrCad_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.UsrCad_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_AdT,"UsrCad_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.UsrCad_AdT)
			Else
				' Because "" is turned into NULL, an empty user name cannot be stored through this
				' property; it becomes a null that ValidaDadosNotNull would reject if copied into
				' an info object.
				Me.UsrCad_AdT = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.UsrAlt_AdT
	'''</summary>
	Public Overridable Property s_UsrAlt_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.UsrAlt_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_AdT,"UsrAlt_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.UsrAlt_AdT)
			Else
				Me.UsrAlt_AdT = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.DataCad_AdT
	'''</summary>
	Public Overridable Property s_DataCad_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.DataCad_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_AdT,"DataCad_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.DataCad_AdT)
			Else
				' The text is converted by SetDateTimeAsString before storing, so its accepted
				' formats are those of that base helper.
				Me.DataCad_AdT = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.DataAlt_AdT
	'''</summary>
	Public Overridable Property s_DataAlt_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.DataAlt_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_AdT,"DataAlt_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.DataAlt_AdT)
			Else
				Me.DataAlt_AdT = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.Anexos_AdT
	'''</summary>
	Public Overridable Property s_Anexos_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.Anexos_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_AdT,"Anexos_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.Anexos_AdT)
			Else
				Me.Anexos_AdT = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	'''<summary>
	''' Maps to AdicTempoServ.TempoCompletado_AdT
	'''</summary>
	Public Overridable Property s_TempoCompletado_AdT As String
		Get
		
			If Me.IsColumnNull(_AdicTempoServ.ColumnNames.TempoCompletado_AdT) Then
				Return string.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TempoCompletado_AdT,"TempoCompletado_AdT"))
			End If
			
		End Get
		Set
			If String.empty = value Then
				MyBase.SetColumnNull(_AdicTempoServ.ColumnNames.TempoCompletado_AdT)
			Else
				' Non-empty text is parsed by SetBooleanAsString and stored in the Bit column
				' through TempoCompletado_AdT.
				Me.TempoCompletado_AdT = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property


#End Region

    ''' <summary>
    ''' Plain holder with one Field slot per table column, referenced only through the fields
    ''' instance and the GetField calls above.
    ''' </summary>
    Private Class MyFields
		Public Property Empresa_AdT As Field
		Public Property CodProvDesc_AdT As Field
		Public Property Tempo_AdT As Field
		Public Property UsrCad_AdT As Field
		Public Property UsrAlt_AdT As Field
		Public Property DataCad_AdT As Field
		Public Property DataAlt_AdT As Field
		Public Property Anexos_AdT As Field
		Public Property TempoCompletado_AdT As Field
	End Class
	
End Class
