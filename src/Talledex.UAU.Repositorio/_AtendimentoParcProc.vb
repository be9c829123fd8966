' Maps the AtendimentoParcProc table onto a recordset held by the SqlClientEntity base. Typed
' properties read and write the nine columns of the current row, and the Load methods fill the
' recordset with SELECT text built from QuerySource. WhereClause, AggregateClause and the join
' classes register conditions on the entity's Query object; each column's condition is created
' through a TearOff helper and cached until a reset. Writes go two ways: the overridden command
' builders supply ADO commands whose parameters come from the shared Parameters factory in one
' fixed column order, while the Info-based AddNew, Insert, Alter and Delete first validate an
' AtendimentoParcProcInfo and then hand it to the base. The key pair NumAtd_app and Num_app ties
' LoadByPrimaryKey, the delete paths and GetPrimaryKeyFields together, so all of them must change
' in step.
#Region "Imports e NameSpace"

Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

#End Region

''' <summary>
''' Must be inherited. Delete creates an AtendimentoParcProc instance, and GetPrimaryKeyFields
''' reaches ColumnNames through that derived name.
''' </summary>
Public MustInherit Class _AtendimentoParcProc
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property below hands its slot, together with
	''' the column name, to MyBase.GetField; the shown code never assigns the slots itself.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on first use of Where and then kept, so the conditions cached inside it survive
	''' between calls until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created lazily by ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private dp As AtendimentoParcProcColumnNames

	Public Sub New()
		' This table name is used by LoadAll, LoadByPrimaryKey, the three command builders and
		' every where registration, so changing it redirects all of them at once.
		Me.QuerySource = "AtendimentoParcProc"
	End Sub

	''' <summary>
	''' Redeclared with Overloads so that the Info-taking AddNew overload further down can sit
	''' beside it; this one only delegates to the base.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' No parameters are passed, so every row of QuerySource is read; the Boolean result is
		' whatever the base LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Keys are added NumAtd_app first and Num_app second, the same order GetPrimaryKeyFields
	''' returns, and their @ names must match what GetWherePrimaryKey writes into the predicate.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumAtd_app As Integer, ByVal Num_app As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		parametros.Add(Parameters.NumAtd_app, NumAtd_app)
		parametros.Add(Parameters.Num_app, Num_app)

		' The declaration prefix is built from the same dictionary that is later passed to
		' LoadFromSql, so prefix and bound values stay consistent.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' strWhere is still empty at this point, so the text ends with WHERE and a space; the real
		' predicate is appended only in the LoadFromSql call below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()

		' The final text is the parameter prefix, then SELECT * FROM [QuerySource] WHERE, then the
		' primary-key predicate produced by the base class.
		Return MyBase.LoadFromSql(strSQL & strWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Gives COM clients the column names as instance properties, because ColumnNames is hidden
	''' from COM and holds only constants; one instance is created on the first call and returned on
	''' every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As AtendimentoParcProcColumnNames
		If dp Is Nothing Then
			dp = New AtendimentoParcProcColumnNames()
		End If
		Return dp
	End Function

	''' <summary>
	''' One WhereClause per entity. Its column properties register each condition with Query on
	''' first access, so reading Where itself adds nothing.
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
	''' One AggregateClause per entity, built on first read and kept; reading this property
	''' registers nothing until a column property is touched.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#Region "Where Clause"
    ''' <summary>
    ''' Per-column equality conditions for this entity. Each property returns a WhereParameter that
    ''' is already registered with the entity's Query under QuerySource; it is created on first
    ''' access and cached until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)>
		Public Class WhereClause

#Region "TearOff's"
    ''' <summary>
    ''' Builds a fresh WhereParameter with the Equal operand and registers it on every access, with
    ''' no caching; the outer WhereClause properties add the cache on top.
    ''' </summary>
    <ComVisible(False)>
			Public Class TearOffWhereParameter

		''' <summary>
		''' Keeps the owning clause so that its properties can reach the clause's private _entity,
		''' which a nested class is allowed to see.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property NumAtd_app() As WhereParameter
			Get
				' Each read adds one more where parameter. Reading TearOff.NumAtd_app twice
				' registers two separate conditions on the same column, each with its own value.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAtd_app, Parameters.NumAtd_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_app, Parameters.Num_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaParcProc_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaParcProc_app, Parameters.EmpresaParcProc_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraParcProc_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraParcProc_app, Parameters.ObraParcProc_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_app, Parameters.NumProc_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcProc_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcProc_app, Parameters.NumParcProc_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_app, Parameters.DataCad_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_app, Parameters.UsrCad_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_app() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_app, Parameters.Origem_app, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read asks the tear-off, which registers the condition. Later reads return that
		''' same object, so setting a value through it changes the one registered condition instead
		''' of adding another.
		''' </summary>
		Public ReadOnly Property NumAtd_app() As WhereParameter 
			Get
				If _NumAtd_app_W Is Nothing Then
					_NumAtd_app_W = TearOff.NumAtd_app
				End If
				Return _NumAtd_app_W
			End Get
		End Property

		Public ReadOnly Property Num_app() As WhereParameter 
			Get
				If _Num_app_W Is Nothing Then
					_Num_app_W = TearOff.Num_app
				End If
				Return _Num_app_W
			End Get
		End Property

		Public ReadOnly Property EmpresaParcProc_app() As WhereParameter 
			Get
				If _EmpresaParcProc_app_W Is Nothing Then
					_EmpresaParcProc_app_W = TearOff.EmpresaParcProc_app
				End If
				Return _EmpresaParcProc_app_W
			End Get
		End Property

		Public ReadOnly Property ObraParcProc_app() As WhereParameter 
			Get
				If _ObraParcProc_app_W Is Nothing Then
					_ObraParcProc_app_W = TearOff.ObraParcProc_app
				End If
				Return _ObraParcProc_app_W
			End Get
		End Property

		Public ReadOnly Property NumProc_app() As WhereParameter 
			Get
				If _NumProc_app_W Is Nothing Then
					_NumProc_app_W = TearOff.NumProc_app
				End If
				Return _NumProc_app_W
			End Get
		End Property

		Public ReadOnly Property NumParcProc_app() As WhereParameter 
			Get
				If _NumParcProc_app_W Is Nothing Then
					_NumParcProc_app_W = TearOff.NumParcProc_app
				End If
				Return _NumParcProc_app_W
			End Get
		End Property

		Public ReadOnly Property DataCad_app() As WhereParameter 
			Get
				If _DataCad_app_W Is Nothing Then
					_DataCad_app_W = TearOff.DataCad_app
				End If
				Return _DataCad_app_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_app() As WhereParameter 
			Get
				If _UsrCad_app_W Is Nothing Then
					_UsrCad_app_W = TearOff.UsrCad_app
				End If
				Return _UsrCad_app_W
			End Get
		End Property

		Public ReadOnly Property Origem_app() As WhereParameter 
			Get
				If _Origem_app_W Is Nothing Then
					_Origem_app_W = TearOff.Origem_app
				End If
				Return _Origem_app_W
			End Get
		End Property

		''' <summary>
		''' Clears the nine cached parameters and flushes Query's where list together. Clearing only
		''' the cache would leave old conditions in the query, and flushing only the query would let
		''' the properties hand back parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumAtd_app_W = Nothing
		_Num_app_W = Nothing
		_EmpresaParcProc_app_W = Nothing
		_ObraParcProc_app_W = Nothing
		_NumProc_app_W = Nothing
		_NumParcProc_app_W = Nothing
		_DataCad_app_W = Nothing
		_UsrCad_app_W = Nothing
		_Origem_app_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Per-column caches filled by the properties above; Nothing means the column has no
		''' registered condition since the last reset.
		''' </summary>
		Private _NumAtd_app_W As WhereParameter = Nothing
		Private _Num_app_W As WhereParameter = Nothing
		Private _EmpresaParcProc_app_W As WhereParameter = Nothing
		Private _ObraParcProc_app_W As WhereParameter = Nothing
		Private _NumProc_app_W As WhereParameter = Nothing
		Private _NumParcProc_app_W As WhereParameter = Nothing
		Private _DataCad_app_W As WhereParameter = Nothing
		Private _UsrCad_app_W As WhereParameter = Nothing
		Private _Origem_app_W As WhereParameter = Nothing

		''' <summary>
		''' The entity is the BusinessEntity whose Query receives the conditions; the Where property
		''' passes Me.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' The tear-off is built once per clause and bound to it, so all of its registrations go to
		''' this clause's entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

    End Class	


#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, for aggregates. Each column property yields an
    ''' AggregateParameter that is registered through Query.AddAggregateParameter once and cached
    ''' until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
		Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

    ''' <summary>
    ''' Like the where tear-off, every property access creates and registers a new
    ''' AggregateParameter. Unlike it, the registration call gets no QuerySource, only the
    ''' parameter.
    ''' </summary>
    <ComVisible(False)>
    Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
	
		Public ReadOnly Property NumAtd_app() As AggregateParameter
			Get
				' The object is built from the column name and the column's ADO parameter,
				' registered, and then returned so the caller can configure it further.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAtd_app, Parameters.NumAtd_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_app, Parameters.Num_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaParcProc_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaParcProc_app, Parameters.EmpresaParcProc_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraParcProc_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraParcProc_app, Parameters.ObraParcProc_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_app, Parameters.NumProc_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcProc_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcProc_app, Parameters.NumParcProc_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_app, Parameters.DataCad_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_app, Parameters.UsrCad_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_app() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_app, Parameters.Origem_app)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Created on first use and kept for the clause's lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached access: the tear-off runs only while the field is Nothing, so one aggregate per
		''' column is registered between resets.
		''' </summary>
		Public ReadOnly Property NumAtd_app() As AggregateParameter 
			Get
				If _NumAtd_app_W Is Nothing Then
					_NumAtd_app_W = TearOff.NumAtd_app
				End If
				Return _NumAtd_app_W
			End Get
		End Property

		Public ReadOnly Property Num_app() As AggregateParameter 
			Get
				If _Num_app_W Is Nothing Then
					_Num_app_W = TearOff.Num_app
				End If
				Return _Num_app_W
			End Get
		End Property

		Public ReadOnly Property EmpresaParcProc_app() As AggregateParameter 
			Get
				If _EmpresaParcProc_app_W Is Nothing Then
					_EmpresaParcProc_app_W = TearOff.EmpresaParcProc_app
				End If
				Return _EmpresaParcProc_app_W
			End Get
		End Property

		Public ReadOnly Property ObraParcProc_app() As AggregateParameter 
			Get
				If _ObraParcProc_app_W Is Nothing Then
					_ObraParcProc_app_W = TearOff.ObraParcProc_app
				End If
				Return _ObraParcProc_app_W
			End Get
		End Property

		Public ReadOnly Property NumProc_app() As AggregateParameter 
			Get
				If _NumProc_app_W Is Nothing Then
					_NumProc_app_W = TearOff.NumProc_app
				End If
				Return _NumProc_app_W
			End Get
		End Property

		Public ReadOnly Property NumParcProc_app() As AggregateParameter 
			Get
				If _NumParcProc_app_W Is Nothing Then
					_NumParcProc_app_W = TearOff.NumParcProc_app
				End If
				Return _NumParcProc_app_W
			End Get
		End Property

		Public ReadOnly Property DataCad_app() As AggregateParameter 
			Get
				If _DataCad_app_W Is Nothing Then
					_DataCad_app_W = TearOff.DataCad_app
				End If
				Return _DataCad_app_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_app() As AggregateParameter 
			Get
				If _UsrCad_app_W Is Nothing Then
					_UsrCad_app_W = TearOff.UsrCad_app
				End If
				Return _UsrCad_app_W
			End Get
		End Property

		Public ReadOnly Property Origem_app() As AggregateParameter 
			Get
				If _Origem_app_W Is Nothing Then
					_Origem_app_W = TearOff.Origem_app
				End If
				Return _Origem_app_W
			End Get
		End Property

		''' <summary>
		''' Resets both sides together, for the same reason as WhereClauseReset: the cached
		''' parameters and Query's aggregate list must stay in agreement.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumAtd_app_W = Nothing
		_Num_app_W = Nothing
		_EmpresaParcProc_app_W = Nothing
		_ObraParcProc_app_W = Nothing
		_NumProc_app_W = Nothing
		_NumParcProc_app_W = Nothing
		_DataCad_app_W = Nothing
		_UsrCad_app_W = Nothing
		_Origem_app_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Per-column aggregate caches, cleared only by AggregateClauseReset.
		''' </summary>
		Private _NumAtd_app_W As AggregateParameter = Nothing
		Private _Num_app_W As AggregateParameter = Nothing
		Private _EmpresaParcProc_app_W As AggregateParameter = Nothing
		Private _ObraParcProc_app_W As AggregateParameter = Nothing
		Private _NumProc_app_W As AggregateParameter = Nothing
		Private _NumParcProc_app_W As AggregateParameter = Nothing
		Private _DataCad_app_W As AggregateParameter = Nothing
		Private _UsrCad_app_W As AggregateParameter = Nothing
		Private _Origem_app_W As AggregateParameter = Nothing

    End Class

#End Region	

#Region "Fields Collection"
    ''' <summary>
    ''' Plain holder of nine Field references, one per column, with no logic. It is private and is
    ''' only read through the fields instance.
    ''' </summary>
    Private Class MyFields		

		Public Property NumAtd_app() As Field
			Get
				return _NumAtd_app
			End Get
			Set(ByVal value As Field)
				_NumAtd_app = value
			End Set
		End Property
	
		Private _NumAtd_app As Field
		Public Property Num_app() As Field
			Get
				return _Num_app
			End Get
			Set(ByVal value As Field)
				_Num_app = value
			End Set
		End Property
	
		Private _Num_app As Field
		Public Property EmpresaParcProc_app() As Field
			Get
				return _EmpresaParcProc_app
			End Get
			Set(ByVal value As Field)
				_EmpresaParcProc_app = value
			End Set
		End Property
	
		Private _EmpresaParcProc_app As Field
		Public Property ObraParcProc_app() As Field
			Get
				return _ObraParcProc_app
			End Get
			Set(ByVal value As Field)
				_ObraParcProc_app = value
			End Set
		End Property
	
		Private _ObraParcProc_app As Field
		Public Property NumProc_app() As Field
			Get
				return _NumProc_app
			End Get
			Set(ByVal value As Field)
				_NumProc_app = value
			End Set
		End Property
	
		Private _NumProc_app As Field
		Public Property NumParcProc_app() As Field
			Get
				return _NumParcProc_app
			End Get
			Set(ByVal value As Field)
				_NumParcProc_app = value
			End Set
		End Property
	
		Private _NumParcProc_app As Field
		Public Property DataCad_app() As Field
			Get
				return _DataCad_app
			End Get
			Set(ByVal value As Field)
				_DataCad_app = value
			End Set
		End Property
	
		Private _DataCad_app As Field
		Public Property UsrCad_app() As Field
			Get
				return _UsrCad_app
			End Get
			Set(ByVal value As Field)
				_UsrCad_app = value
			End Set
		End Property
	
		Private _UsrCad_app As Field
		Public Property Origem_app() As Field
			Get
				return _Origem_app
			End Get
			Set(ByVal value As Field)
				_Origem_app = value
			End Set
		End Property
	
		Private _Origem_app As Field
	End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters. Names are the column names with an @ prefix, types follow
    ''' the SQL column types, and the size is 0 except for the two VarChar columns, which use 5 and
    ''' 8. Each property calls CriaADODBAParameter on every access instead of storing a result.
    ''' </summary>
    <ComVisible(False)>
Public class Parameters
		
		''' <summary>
		''' The Int column is matched by the Integer property NumAtd_app.
		''' </summary>
		Public Shared ReadOnly Property NumAtd_app As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAtd_app", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_app As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_app", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpresaParcProc_app As Parameter 
			Get
				' SmallInt corresponds to the Short property EmpresaParcProc_app.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaParcProc_app", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraParcProc_app As Parameter 
			Get
				' Size 5 for this VarChar column; a change to the column's width has to be made
				' here as well.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraParcProc_app", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProc_app As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_app", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumParcProc_app As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcProc_app", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_app As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_app", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_app As Parameter 
			Get
				' Size 8 for this VarChar column; like ObraParcProc_app, the width lives only
				' here.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_app", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property Origem_app As Parameter 
			Get
				' TinyInt corresponds to the Byte property Origem_app.
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_app", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
#End Region	

#Region "ColumnNames"
	
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the matching constant, so the two
    ''' classes must list the same columns.
    ''' </summary>
    <ComClass()>
	Public Class AtendimentoParcProcColumnNames
	
		Public ReadOnly Property NumAtd_app() As String
			Get 
				Return ColumnNames.NumAtd_app
			End Get
		End Property
		
		Public ReadOnly Property Num_app() As String
			Get 
				Return ColumnNames.Num_app
			End Get
		End Property
		
		Public ReadOnly Property EmpresaParcProc_app() As String
			Get 
				Return ColumnNames.EmpresaParcProc_app
			End Get
		End Property
		
		Public ReadOnly Property ObraParcProc_app() As String
			Get 
				Return ColumnNames.ObraParcProc_app
			End Get
		End Property
		
		Public ReadOnly Property NumProc_app() As String
			Get 
				Return ColumnNames.NumProc_app
			End Get
		End Property
		
		Public ReadOnly Property NumParcProc_app() As String
			Get 
				Return ColumnNames.NumParcProc_app
			End Get
		End Property
		
		Public ReadOnly Property DataCad_app() As String
			Get 
				Return ColumnNames.DataCad_app
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_app() As String
			Get 
				Return ColumnNames.UsrCad_app
			End Get
		End Property
		
		Public ReadOnly Property Origem_app() As String
			Get 
				Return ColumnNames.Origem_app
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Column name constants used by every where, aggregate, join and property accessor in this
	''' file. Each constant equals the column's name, and with @ added it gives the name used in
	''' Parameters.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		
	
        Public Const NumAtd_app As String = "NumAtd_app"
        Public Const Num_app As String = "Num_app"
        Public Const EmpresaParcProc_app As String = "EmpresaParcProc_app"
        Public Const ObraParcProc_app As String = "ObraParcProc_app"
        Public Const NumProc_app As String = "NumProc_app"
        Public Const NumParcProc_app As String = "NumParcProc_app"
        Public Const DataCad_app As String = "DataCad_app"
        Public Const UsrCad_app As String = "UsrCad_app"
        Public Const Origem_app As String = "Origem_app"

    End Class	
#End Region	

#Region "Properties" 
		
		''' <summary>
		''' Typed accessors read and write the current row through base helpers, passing the Field
		''' slot from fields and the column name. Each value type matches its Parameters entry: Int
		''' as Integer, SmallInt as Short, TinyInt as Byte, VarChar as String.
		''' </summary>
		Public Overridable Property NumAtd_app As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumAtd_app, ColumnNames.NumAtd_app))
			End Get
			Set(ByVal value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumAtd_app, ColumnNames.NumAtd_app), value)
			End Set
		End Property
		
		Public Overridable Property Num_app As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_app, ColumnNames.Num_app))
			End Get
			Set(ByVal value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_app, ColumnNames.Num_app), value)
			End Set
		End Property
		
		Public Overridable Property EmpresaParcProc_app As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.EmpresaParcProc_app, ColumnNames.EmpresaParcProc_app))
			End Get
			Set(ByVal value As Short)
				MyBase.SetShort(MyBase.GetField(fields.EmpresaParcProc_app, ColumnNames.EmpresaParcProc_app), value)
			End Set
		End Property
		
		Public Overridable Property ObraParcProc_app As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ObraParcProc_app, ColumnNames.ObraParcProc_app))
			End Get
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.ObraParcProc_app, ColumnNames.ObraParcProc_app), value)
			End Set
		End Property
		
		Public Overridable Property NumProc_app As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_app, ColumnNames.NumProc_app))
			End Get
			Set(ByVal value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumProc_app, ColumnNames.NumProc_app), value)
			End Set
		End Property
		
		Public Overridable Property NumParcProc_app As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParcProc_app, ColumnNames.NumParcProc_app))
			End Get
			Set(ByVal value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumParcProc_app, ColumnNames.NumParcProc_app), value)
			End Set
		End Property
		
		Public Overridable Property DataCad_app As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_app, ColumnNames.DataCad_app))
			End Get
			Set(ByVal value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_app, ColumnNames.DataCad_app), value)
			End Set
		End Property
		
		Public Overridable Property UsrCad_app As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_app, ColumnNames.UsrCad_app))
			End Get
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_app, ColumnNames.UsrCad_app), value)
			End Set
		End Property
		
		Public Overridable Property Origem_app As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Origem_app, ColumnNames.Origem_app))
			End Get
			Set(ByVal value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Origem_app, ColumnNames.Origem_app), value)
			End Set
		End Property
		
		
		''' <summary>
		''' String form of NumAtd_app. A null column reads as String.Empty, and assigning
		''' String.Empty sets the column to null; any other text goes through SetIntegerAsString and
		''' then through the typed setter.
		''' </summary>
		Public Overridable Property s_NumAtd_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumAtd_app) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAtd_app, ColumnNames.NumAtd_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumAtd_app)
				Else
					Me.NumAtd_app = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' For example, assigning an empty string here stores null, and reading the property back
		''' then returns an empty string instead of a number.
		''' </summary>
		Public Overridable Property s_Num_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Num_app) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_app, ColumnNames.Num_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Num_app)
				Else
					Me.Num_app = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_EmpresaParcProc_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.EmpresaParcProc_app) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaParcProc_app, ColumnNames.EmpresaParcProc_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.EmpresaParcProc_app)
				Else
					Me.EmpresaParcProc_app = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' For string columns the same rule means an empty string can never be stored through
		''' s_ObraParcProc_app, because it always becomes null; ObraParcProc_app itself passes its
		''' value straight to SetString.
		''' </summary>
		Public Overridable Property s_ObraParcProc_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ObraParcProc_app) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraParcProc_app, ColumnNames.ObraParcProc_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.ObraParcProc_app)
				Else
					Me.ObraParcProc_app = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_NumProc_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumProc_app) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_app, ColumnNames.NumProc_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumProc_app)
				Else
					Me.NumProc_app = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_NumParcProc_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumParcProc_app) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcProc_app, ColumnNames.NumParcProc_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumParcProc_app)
				Else
					Me.NumParcProc_app = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' Date text follows the same null rule; non-empty text is turned into a DateTime by
		''' SetDateTimeAsString before the typed setter runs.
		''' </summary>
		Public Overridable Property s_DataCad_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_app) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_app, ColumnNames.DataCad_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_app)
				Else
					Me.DataCad_app = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_UsrCad_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_app) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_app, ColumnNames.UsrCad_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_app)
				Else
					Me.UsrCad_app = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' Non-empty text goes through SetByteAsString and then into the Byte property, so the
		''' result must fit the TinyInt range of 0 to 255.
		''' </summary>
		Public Overridable Property s_Origem_app As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Origem_app) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_app, ColumnNames.Origem_app))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Origem_app)
				Else
					Me.Origem_app = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		
		
#End Region  

		''' <summary>
		''' Builds an INSERT that covers all nine columns in CreateParameters order, with one
		''' positional ? marker per parameter, so ADO binds the values by position.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim stbFields As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim stbValues As System.Text.StringBuilder = New System.Text.StringBuilder()		

            cmd.CommandType = CommandTypeEnum.adCmdText
            CreateParameters(cmd)

			Dim p As Parameter
	        ' The loop follows parameter order, which keeps the field list and the marker list
	        ' aligned one to one.
	        For Each p In cmd.Parameters
				stbFields.Append("[")
				stbFields.Append(p.Name.Replace("@", "")) 'Retirar o @ dos nomes dos parâmetros
				stbFields.Append("],")
				stbValues.Append("?,")
			Next	

            ' The Length - 1 trims the trailing comma. With nine parameters the field list runs
            ' from [NumAtd_app] to [Origem_app], and the values part is nine ? markers separated
            ' by commas. CreateParameters always appends nine, so neither builder is empty here.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, stbFields.ToString(0, stbFields.Length - 1), stbValues.ToString(0, stbValues.Length - 1))
			
		Return cmd
		
	End Function
	
	''' <summary>
	''' Parameters are appended in the same order as for the insert; the SQL text itself comes from
	''' the base GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
 
		return cmd
		
	End Function

	''' <summary>
	''' Only the two key parameters are appended, matching GetPrimaryKeyFields. The text is the
	''' declaration prefix for those two, followed by DELETE and the base primary-key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
			
		Dim stbWhere As StringBuilder = New StringBuilder()		
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumAtd_app)
		cmd.Parameters.Append(Parameters.Num_app)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)		
		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		return cmd
		
	End Function

	
	''' <summary>
	''' Single source of parameter order for both insert and update. Adding a column means adding it
	''' here and also in Parameters, ColumnNames, MyFields and the typed properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		
		cmd.Parameters.Append(Parameters.NumAtd_app)		
		cmd.Parameters.Append(Parameters.Num_app)		
		cmd.Parameters.Append(Parameters.EmpresaParcProc_app)		
		cmd.Parameters.Append(Parameters.ObraParcProc_app)		
		cmd.Parameters.Append(Parameters.NumProc_app)		
		cmd.Parameters.Append(Parameters.NumParcProc_app)		
		cmd.Parameters.Append(Parameters.DataCad_app)		
		cmd.Parameters.Append(Parameters.UsrCad_app)		
		cmd.Parameters.Append(Parameters.Origem_app)		
			
		
	End Sub
	
	''' <summary>
	''' Key columns in the order NumAtd_app, Num_app. LoadByPrimaryKey and GetDeleteCommand add
	''' their parameters in this same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() { AtendimentoParcProc.ColumnNames.NumAtd_app, AtendimentoParcProc.ColumnNames.Num_app }
	End Function

''' <summary>
''' Places the cursor on the zero-based row Index by rewinding and then stepping forward, so the
''' cost grows with Index. For example, Index 2 rewinds and calls MoveNext twice, landing on the
''' third row.
''' </summary>
Public Sub Item(ByVal Index as Integer)

    ' When Index is at or beyond RowCount, the cursor moves RowCount - 1 times from the start.
    ' With 5 rows and Index 7 it ends on the last row.
    If (Index >= Me.RowCount) Then
		Me.Rewind()
        For i As Integer = 0 To Me.RowCount - 2
            Me.MoveNext()
        Next
		Exit Sub
	End If
	
	' Zero and negative indexes both leave the cursor on the first row. With no rows and an Index
	' of zero or more, the branch above runs instead, and its loop from 0 to -2 does not execute.
	If (Index <= 0) Then
		Me.Rewind()
		Exit Sub
	End If
	
	Me.Rewind()
	
    For i As Integer = 0 To Index - 1
        Me.MoveNext()
    Next
	
End Sub

#Region "Helper Functions"
		
 		''' <summary>
 		''' Created on the first read of Joins and handed once to Query.SetJoins, so later reads
 		''' return the proxy that the query already holds.
 		''' </summary>
 		Dim _joins As JoinsProxy = Nothing
 		Public ReadOnly Property Joins As JoinsProxy
 			Get
 				If (_joins Is Nothing) Then
 
 					_joins = New JoinsProxy()
 		
 					Me.Query.SetJoins(_joins)
 				
				End If 
 						
				Return _joins
 
			End Get
		End Property
		
        ''' <summary>
        ''' Wrapper over one JoinParameter from the proxy. Its column properties return
        ''' JoinConditions on this table's columns, either found by column name in JoinConditions or
        ''' created and added there.
        ''' </summary>
        <ComVisible(False)>
     Public Class JoinClause				
				
#Region "TearOffJoinClause"

            ''' <summary>
            ''' Unlike the where tear-off, this one first looks the column up by name in the
            ''' JoinParameter's JoinConditions, so repeated access returns the same JoinCondition
            ''' instead of adding another.
            ''' </summary>
            <ComVisible(False)>
        Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property NumAtd_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						' The key is the bare column name, which is the same key AddJoinCondition
						' uses when it is called without a FromJoinClause.
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumAtd_app) Then
							jique = _clause.JoinConditions(ColumnNames.NumAtd_app)
						Else
							' New conditions always get the Equal operand. To use another operand,
							' call AddJoinCondition before this column is first touched, because
							' an existing entry is returned as it is.
							jique = New JoinCondition(ColumnNames.NumAtd_app, Parameters.NumAtd_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property Num_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Num_app) Then
							jique = _clause.JoinConditions(ColumnNames.Num_app)
						Else
							jique = New JoinCondition(ColumnNames.Num_app, Parameters.Num_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property EmpresaParcProc_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaParcProc_app) Then
							jique = _clause.JoinConditions(ColumnNames.EmpresaParcProc_app)
						Else
							jique = New JoinCondition(ColumnNames.EmpresaParcProc_app, Parameters.EmpresaParcProc_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property ObraParcProc_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.ObraParcProc_app) Then
							jique = _clause.JoinConditions(ColumnNames.ObraParcProc_app)
						Else
							jique = New JoinCondition(ColumnNames.ObraParcProc_app, Parameters.ObraParcProc_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property NumProc_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_app) Then
							jique = _clause.JoinConditions(ColumnNames.NumProc_app)
						Else
							jique = New JoinCondition(ColumnNames.NumProc_app, Parameters.NumProc_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property NumParcProc_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcProc_app) Then
							jique = _clause.JoinConditions(ColumnNames.NumParcProc_app)
						Else
							jique = New JoinCondition(ColumnNames.NumParcProc_app, Parameters.NumParcProc_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property DataCad_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_app) Then
							jique = _clause.JoinConditions(ColumnNames.DataCad_app)
						Else
							jique = New JoinCondition(ColumnNames.DataCad_app, Parameters.DataCad_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property UsrCad_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_app) Then
							jique = _clause.JoinConditions(ColumnNames.UsrCad_app)
						Else
							jique = New JoinCondition(ColumnNames.UsrCad_app, Parameters.UsrCad_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property

				Public ReadOnly Property Origem_app() As JoinCondition
					Get
						Dim jique As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Origem_app) Then
							jique = _clause.JoinConditions(ColumnNames.Origem_app)
						Else
							jique = New JoinCondition(ColumnNames.Origem_app, Parameters.Origem_app, "", WhereParameter.Operand.Equal, False, Nothing, "AtendimentoParcProc")
							_clause.AddJoinCondition(jique)
						End If						
						Return jique
					End Get
				End Property


				private _clause as JoinParameter
			End Class		
#End Region	

			''' <summary>
			''' JoinsProxy.Item builds a new JoinClause on every lookup, so the _J caches below last
			''' only as long as that wrapper; the conditions themselves persist in the shared
			''' JoinParameter.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
					
			''' <summary>
			''' Per-wrapper caches of conditions; they only shortcut the dictionary lookup done by
			''' the tear-off.
			''' </summary>
			Dim _NumAtd_app_J as JoinCondition = Nothing
			Dim _Num_app_J as JoinCondition = Nothing
			Dim _EmpresaParcProc_app_J as JoinCondition = Nothing
			Dim _ObraParcProc_app_J as JoinCondition = Nothing
			Dim _NumProc_app_J as JoinCondition = Nothing
			Dim _NumParcProc_app_J as JoinCondition = Nothing
			Dim _DataCad_app_J as JoinCondition = Nothing
			Dim _UsrCad_app_J as JoinCondition = Nothing
			Dim _Origem_app_J as JoinCondition = Nothing

			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
			
			''' <summary>
			''' The tear-off is bound to the same JoinParameter as this wrapper and is built on
			''' first use.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
				If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
					Return _tearOff
				End Get
			End Property          
		
			''' <summary>
			''' Result columns are recorded on the shared JoinParameter, so they outlive this
			''' wrapper.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName as String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
				
            
            Public Sub ClearResultColumn()
                Me._joinparameter.ClearResultColumnFromJoinedTable()
            End Sub
            
			''' <summary>
			''' Empties the shared condition dictionary and the local caches together, so no cached
			''' property can return a condition that was removed.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._NumAtd_app_J = Nothing
				Me._Num_app_J = Nothing
				Me._EmpresaParcProc_app_J = Nothing
				Me._ObraParcProc_app_J = Nothing
				Me._NumProc_app_J = Nothing
				Me._NumParcProc_app_J = Nothing
				Me._DataCad_app_J = Nothing
				Me._UsrCad_app_J = Nothing
				Me._Origem_app_J = Nothing
			End Sub
			
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

                Dim columnName As String
                If FromJoinClause Is Nothing Then
                    columnName = ColumnParameter.Name.Replace("@", "")
                Else
                    columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
                End If

                Dim jc As JoinCondition
                ' When the key already exists, the stored condition is returned unchanged and the
                ' Operand argument is ignored.
                If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                    jc = Me._joinparameter.JoinConditions(columnName)
                Else
                    jc = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    Me._joinparameter.AddJoinCondition(jc)
                End If

                Return jc

            End Function
	
	
			''' <summary>
			''' Cached like the where properties. Because the tear-off looks the column up first,
			''' even a first read here can return a condition added earlier through AddJoinCondition
			''' or through another JoinClause wrapper.
			''' </summary>
			Public ReadOnly Property NumAtd_app() As JoinCondition
				Get
							
					If (Me._NumAtd_app_J is Nothing) Then
					
						Me._NumAtd_app_J = TearOff.NumAtd_app
								
					End If				
				
					Return Me._NumAtd_app_J

				End Get
			End Property
			
			Public ReadOnly Property Num_app() As JoinCondition
				Get
							
					If (Me._Num_app_J is Nothing) Then
					
						Me._Num_app_J = TearOff.Num_app
								
					End If				
				
					Return Me._Num_app_J

				End Get
			End Property
			
			Public ReadOnly Property EmpresaParcProc_app() As JoinCondition
				Get
							
					If (Me._EmpresaParcProc_app_J is Nothing) Then
					
						Me._EmpresaParcProc_app_J = TearOff.EmpresaParcProc_app
								
					End If				
				
					Return Me._EmpresaParcProc_app_J

				End Get
			End Property
			
			Public ReadOnly Property ObraParcProc_app() As JoinCondition
				Get
							
					If (Me._ObraParcProc_app_J is Nothing) Then
					
						Me._ObraParcProc_app_J = TearOff.ObraParcProc_app
								
					End If				
				
					Return Me._ObraParcProc_app_J

				End Get
			End Property
			
			Public ReadOnly Property NumProc_app() As JoinCondition
				Get
							
					If (Me._NumProc_app_J is Nothing) Then
					
						Me._NumProc_app_J = TearOff.NumProc_app
								
					End If				
				
					Return Me._NumProc_app_J

				End Get
			End Property
			
			Public ReadOnly Property NumParcProc_app() As JoinCondition
				Get
							
					If (Me._NumParcProc_app_J is Nothing) Then
					
						Me._NumParcProc_app_J = TearOff.NumParcProc_app
								
					End If				
				
					Return Me._NumParcProc_app_J

				End Get
			End Property
			
			Public ReadOnly Property DataCad_app() As JoinCondition
				Get
							
					If (Me._DataCad_app_J is Nothing) Then
					
						Me._DataCad_app_J = TearOff.DataCad_app
								
					End If				
				
					Return Me._DataCad_app_J

				End Get
			End Property
			
			Public ReadOnly Property UsrCad_app() As JoinCondition
				Get
							
					If (Me._UsrCad_app_J is Nothing) Then
					
						Me._UsrCad_app_J = TearOff.UsrCad_app
								
					End If				
				
					Return Me._UsrCad_app_J

				End Get
			End Property
			
			Public ReadOnly Property Origem_app() As JoinCondition
				Get
							
					If (Me._Origem_app_J is Nothing) Then
					
						Me._Origem_app_J = TearOff.Origem_app
								
					End If				
				
					Return Me._Origem_app_J

				End Get
			End Property
						
			
		End Class		

         ''' <summary>
         ''' List of join parameters keyed by joined alias, each exposed as a typed JoinClause.
         ''' </summary>
         <ComVisible(False)>
     Public Class JoinsProxy : Inherits ListJoinsParameter	
												
			
     	Public Sub New()
	
	End Sub
	
		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check the result before using it;
		''' each hit builds a fresh JoinClause over the stored JoinParameter.
		''' </summary>
		Default Public Overloads ReadOnly Property [Item](byVAl JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))				
				End If
				
				Return Nothing
			End Get
		End Property
		 				
     End Class       'acabou o join
#End Region	

#Region "Data Validation"

        ''' <summary>
        ''' Only the not-null check runs. The catch rethrows with a bare Throw, so callers see the
        ''' original exception and its stack.
        ''' </summary>
        Private Sub ValidaDados(ByVal objAtendimentoParcProcInfo As AtendimentoParcProcInfo)
            Try
                ValidaDadosNotNull(objAtendimentoParcProcInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub ValidaDELETE(ByVal NumAtd_app As Integer, ByVal Num_app As Integer)

        End Sub

        ''' <summary>
        ''' Collects the name of each missing value followed by a comma, then throws once. With
        ''' ObraParcProc_app and UsrCad_app both Nothing, the message part is
        ''' ObraParcProc_app,UsrCad_app with a trailing comma. The other columns are not checked
        ''' here.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objAtendimentoParcProcInfo As AtendimentoParcProcInfo)

            Dim strMensagem As String = ""

            Try


                If (objAtendimentoParcProcInfo.ObraParcProc_app Is Nothing) Then strMensagem += "ObraParcProc_app,"
                If (DateTime.Compare(objAtendimentoParcProcInfo.DataCad_app, "#12:00:00 AM#") = 0) Then strMensagem += "DataCad_app,"
                If (objAtendimentoParcProcInfo.UsrCad_app Is Nothing) Then strMensagem += "UsrCad_app,"
                ' The message is empty only when every check passed, so reaching this line with
                ' text means at least one field was flagged.
                If (strMensagem <> "") Then Throw New ExceptionValoresInvalidos("", strMensagem)


            Catch ex As Exception
                Throw
            End Try

        End Sub

#End Region

#Region "AddNew, Insert, Alter, Delete"

        ''' <summary>
        ''' Loads an Info into the recordset as either an insert or an overwrite. When rows are
        ''' already loaded, it looks the key up, adds a row only if the lookup ends at EOF, and
        ''' otherwise writes over the row it found; with no rows it always adds. The nine
        ''' assignments then go to whichever row is current.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objAtendimentoParcProcInfo As AtendimentoParcProcInfo)
            Try

                ValidaDados(objAtendimentoParcProcInfo)

                If Me.RowCount <> 0 Then '  if não for a primeira linha, faz um find

                    MyBase.FindByPrimaryKey(objAtendimentoParcProcInfo) 'verifica se o registro ja existe, para saber o que será alterado (insert ou update)

                    ' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
                    ' appended; otherwise the found row stays current and is overwritten.
                    If CType(Me.DefaultView, RecordsetClass).EOF Then 'Records of Objeto  '(se EOF = TRUE, novo registro)
                        MyBase.AddNew()
                    End If

                Else
                    MyBase.AddNew()
                End If

                Me.NumAtd_app = objAtendimentoParcProcInfo.NumAtd_app
                Me.Num_app = objAtendimentoParcProcInfo.Num_app
                Me.EmpresaParcProc_app = objAtendimentoParcProcInfo.EmpresaParcProc_app
                Me.ObraParcProc_app = objAtendimentoParcProcInfo.ObraParcProc_app
                Me.NumProc_app = objAtendimentoParcProcInfo.NumProc_app
                Me.NumParcProc_app = objAtendimentoParcProcInfo.NumParcProc_app
                Me.DataCad_app = objAtendimentoParcProcInfo.DataCad_app
                Me.UsrCad_app = objAtendimentoParcProcInfo.UsrCad_app
                Me.Origem_app = objAtendimentoParcProcInfo.Origem_app

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Validation runs before the base Insert, so an Info that fails the ObraParcProc_app,
        ''' UsrCad_app or DataCad_app checks never reaches it.
        ''' </summary>
        Public Overloads Sub Insert(ByVal objAtendimentoParcProcInfo As AtendimentoParcProcInfo)
            Try

                ValidaDados(objAtendimentoParcProcInfo)

                MyBase.Insert(objAtendimentoParcProcInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The same validation gate as Insert applies before the base Alter.
        ''' </summary>
        Public Overloads Sub Alter(ByVal objAtendimentoParcProcInfo As AtendimentoParcProcInfo)
            Try

                ValidaDados(objAtendimentoParcProcInfo)

                MyBase.Alter(objAtendimentoParcProcInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds an Info that holds only the two key values and passes it to the Info overload.
        ''' That overload does not call ValidaDados, so the empty non-key fields do not raise.
        ''' </summary>
        Public Overloads Sub Delete(ByVal NumAtd_app As Integer, ByVal Num_app As Integer)
            Try

                ValidaDELETE(NumAtd_app, Num_app)

                Dim objAtendimentoParcProcInfo As AtendimentoParcProcInfo = New AtendimentoParcProcInfo
                objAtendimentoParcProcInfo.NumAtd_app = NumAtd_app
                objAtendimentoParcProcInfo.Num_app = Num_app

                Delete(objAtendimentoParcProcInfo)


            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes through the base first, then mirrors the removal in the loaded recordset.
        ''' Position and filter are saved, the key is found, the current row is deleted and
        ''' accepted, and position and filter are restored, so the caller's cursor and filter
        ''' survive.
        ''' </summary>
        Public Overloads Sub Delete(ByVal objAtendimentoParcProcInfo As AtendimentoParcProcInfo)
            Dim obj As AtendimentoParcProc = New AtendimentoParcProc()
            Try

                ValidaDELETE(objAtendimentoParcProcInfo.NumAtd_app, objAtendimentoParcProcInfo.Num_app)

                MyBase.Delete(objAtendimentoParcProcInfo)

                ' With no rows loaded there is nothing to mirror locally, and the save and restore
                ' pair is skipped.
                If (Me.RowCount <> 0) Then
                    Me.ArmazenarPosicaoEFiltro() 'salva posição e filtro
                    ' A fresh Info carrying only the two key values is what the lookup receives.
                    Dim objAtendimentoParcProcInfoPK As AtendimentoParcProcInfo = New AtendimentoParcProcInfo
                    objAtendimentoParcProcInfoPK.NumAtd_app = objAtendimentoParcProcInfo.NumAtd_app
                    objAtendimentoParcProcInfoPK.Num_app = objAtendimentoParcProcInfo.Num_app

                    MyBase.FindByPrimaryKey(objAtendimentoParcProcInfoPK) 'verifica se o registro ja existe antes de deletar

                    ' If the row is not in the loaded set, only the base delete has taken effect,
                    ' and the recordset is left as it was.
                    If Not CType(Me.DefaultView, RecordsetClass).EOF Then 'Records of Objeto
                        CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If

                    MyBase.RestaurarPosicaoFiltro() 'restaura posição e filtro
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the current row into a new Info through the typed properties, so the same base
        ''' conversions as ordinary property reads apply.
        ''' </summary>
        Public Function GetInfoData() As AtendimentoParcProcInfo

            Dim objAtendimentoParcProcInfo As AtendimentoParcProcInfo = New AtendimentoParcProcInfo()

            ' Copying is skipped when EOF or BOF holds, which in ADO marks a position with no
            ' current row. In that case the returned object keeps its default values.
            If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then

                objAtendimentoParcProcInfo.NumAtd_app = Me.NumAtd_app
                objAtendimentoParcProcInfo.Num_app = Me.Num_app
                objAtendimentoParcProcInfo.EmpresaParcProc_app = Me.EmpresaParcProc_app
                objAtendimentoParcProcInfo.ObraParcProc_app = Me.ObraParcProc_app
                objAtendimentoParcProcInfo.NumProc_app = Me.NumProc_app
                objAtendimentoParcProcInfo.NumParcProc_app = Me.NumParcProc_app
                objAtendimentoParcProcInfo.DataCad_app = Me.DataCad_app
                objAtendimentoParcProcInfo.UsrCad_app = Me.UsrCad_app
                objAtendimentoParcProcInfo.Origem_app = Me.Origem_app

            End If

            Return objAtendimentoParcProcInfo

        End Function


#End Region

 	End Class	
