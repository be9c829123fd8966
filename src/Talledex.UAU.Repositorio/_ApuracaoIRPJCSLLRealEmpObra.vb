' Maps the ApuracaoIRPJCSLLRealEmpObra table onto an ADO-backed entity. The constructor sets
' QuerySource, typed and string properties read and write the current row, and info objects carry
' values in and out through AddNew, Insert, Alter, Delete and GetInfoData. Rows are loaded with
' LoadAll or LoadByPrimaryKey, while the base class obtains insert, update and delete SQL from the
' overridden Get*Command methods, all built from the shared Parameters definitions. The Where,
' Aggregate and Joins properties each create one helper per entity on first use. Those helpers
' push conditions into the entity's Query and cache one condition per column until a reset clears
' them.
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Can only be instantiated through a derived class. The nested helper classes reach back into an
''' instance through the BusinessEntity reference they are given, so they act on that entity's Query
''' and QuerySource.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLRealEmpObra
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity. The mapped properties hand each slot to GetField together with the
	''' literal column name, so every typed accessor goes through this instance.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert, update and
		' delete commands, and every where parameter registered through the Where helper. Changing
		' it retargets all of them at once.
		Me.QuerySource = "ApuracaoIRPJCSLLRealEmpObra"
	End Sub

	''' <summary>
	''' Only defers to the base. The info overload further down adds validation and reuse of an
	''' already loaded row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean		
        
		' A Nothing parameter list is passed because the statement has no placeholders. The whole
		' table is loaded with no filter.
		Dim paramList As ListDictionary = Nothing
		
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Loads at most the row whose identity column matches. The result is whatever the base
	''' LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_aicreo As Integer) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey As String = ""
        

		
		' The key value is bound to the @Num_aicreo parameter definition. The key condition
		' appended later refers to it.
		paramList.Add(_ApuracaoIRPJCSLLRealEmpObra.Parameters.Num_aicreo, Num_aicreo)
		
		' The declaration text is generated from paramList and placed in front of the SELECT, so
		' the batch declares the parameter before the WHERE clause uses it.
		Dim paramDeclare As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		
		' At this point strWherePrimaryKey is still empty, so the text ends with "WHERE ". The key
		' condition from GetWherePrimaryKey is appended when the command is issued.
		paramDeclare = paramDeclare + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + strWherePrimaryKey		
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(paramDeclare + strWherePrimaryKey, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Lazily created by ColumnNamesCOM and then reused for the life of the entity.
	''' </summary>
	Dim cv As ApuracaoIRPJCSLLRealEmpObraColumnNames

	''' <summary>
	''' Returns the same ApuracaoIRPJCSLLRealEmpObraColumnNames instance on every call, creating it
	''' only on the first call.
	''' </summary>
	Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLRealEmpObraColumnNames
		If cv Is Nothing Then
			cv=New ApuracaoIRPJCSLLRealEmpObraColumnNames()
		End If

		Return cv
	End Function

#Region "Parameters"
	''' <summary>
	''' Parameter factories, one per column. Each property calls CriaADODBAParameter on every
	''' access, so callers receive the object that call returns rather than a field kept by this
	''' class.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters
	
		Public Shared ReadOnly Property Num_aicreo As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_aicreo", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumAicr_aicreo As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAicr_aicreo", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_aicreo As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_aicreo", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_aicreo As Parameter
			Get
				' Obra_aicreo is the only text column and is declared VarChar with size 5. The
				' other columns are integer, smallint or double parameters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_aicreo", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property PorcResultado_aicreo As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcResultado_aicreo",DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property ValIRPJpagar_aicreo As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIRPJpagar_aicreo",DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property ValCSLLpagar_aicreo As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCSLLpagar_aicreo",DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Compile-time column-name constants for .NET callers. The WhereClause, AggregateClause and
	''' ApuracaoIRPJCSLLRealEmpObraColumnNames members use the same names, so renaming a column
	''' means changing every copy.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Num_aicreo As String = "Num_aicreo"
		Public Const NumAicr_aicreo As String = "NumAicr_aicreo"
		Public Const Empresa_aicreo As String = "Empresa_aicreo"
		Public Const Obra_aicreo As String = "Obra_aicreo"
		Public Const PorcResultado_aicreo As String = "PorcResultado_aicreo"
		Public Const ValIRPJpagar_aicreo As String = "ValIRPJpagar_aicreo"
		Public Const ValCSLLpagar_aicreo As String = "ValCSLLpagar_aicreo"

	End Class
#End Region

#Region "ApuracaoIRPJCSLLRealEmpObraColumnNames"
''' <summary>
''' Instance-property mirror of ColumnNames exposed to COM through ComClass, because shared
''' constants are not reachable from COM clients. Each getter returns the literal column name.
''' </summary>
<ComClass()> _
Public Class ApuracaoIRPJCSLLRealEmpObraColumnNames

	Public ReadOnly Property Num_aicreo() As String
		Get  
				Return "Num_aicreo"
			End Get
	End Property
	Public ReadOnly Property NumAicr_aicreo() As String
		Get  
				Return "NumAicr_aicreo"
			End Get
	End Property
	Public ReadOnly Property Empresa_aicreo() As String
		Get  
				Return "Empresa_aicreo"
			End Get
	End Property
	Public ReadOnly Property Obra_aicreo() As String
		Get  
				Return "Obra_aicreo"
			End Get
	End Property
	Public ReadOnly Property PorcResultado_aicreo() As String
		Get  
       			Return "PorcResultado_aicreo"
			End Get
	End Property
	Public ReadOnly Property ValIRPJpagar_aicreo() As String
		Get  
       			Return "ValIRPJpagar_aicreo"
			End Get
	End Property
	Public ReadOnly Property ValCSLLpagar_aicreo() As String
		Get  
       			Return "ValCSLLpagar_aicreo"
			End Get
	End Property

End Class
#End Region

#Region "My Fields - Found in the MyFields Class"
''' <summary>
''' Holds one Field slot per column. The mapped properties pass these slots to the base GetField
''' along with the column name.
''' </summary>
Private class MyFields 
	Private _Num_aicreo As Field

	Private _NumAicr_aicreo As Field

	Private _Empresa_aicreo As Field

	Private _Obra_aicreo As Field

	Private _PorcResultado_aicreo As Field

	Private _ValIRPJpagar_aicreo As Field

	Private _ValCSLLpagar_aicreo As Field

	Public Property Num_aicreo() as Field
		Get
			Return Me._Num_aicreo
		End Get	

		Set(ByVal value as Field)
			Me._Num_aicreo = value
		End Set	
	End Property
	Public Property NumAicr_aicreo() as Field
		Get
			Return Me._NumAicr_aicreo
		End Get	

		Set(ByVal value as Field)
			Me._NumAicr_aicreo = value
		End Set	
	End Property
	Public Property Empresa_aicreo() as Field
		Get
			Return Me._Empresa_aicreo
		End Get	

		Set(ByVal value as Field)
			Me._Empresa_aicreo = value
		End Set	
	End Property
	Public Property Obra_aicreo() as Field
		Get
			Return Me._Obra_aicreo
		End Get	

		Set(ByVal value as Field)
			Me._Obra_aicreo = value
		End Set	
	End Property
	Public Property PorcResultado_aicreo() as Field
		Get
			Return Me._PorcResultado_aicreo
		End Get	

		Set(ByVal value as Field)
			Me._PorcResultado_aicreo = value
		End Set	
	End Property
	Public Property ValIRPJpagar_aicreo() as Field
		Get
			Return Me._ValIRPJpagar_aicreo
		End Get	

		Set(ByVal value as Field)
			Me._ValIRPJpagar_aicreo = value
		End Set	
	End Property
	Public Property ValCSLLpagar_aicreo() as Field
		Get
			Return Me._ValCSLLpagar_aicreo
		End Get	

		Set(ByVal value as Field)
			Me._ValCSLLpagar_aicreo = value
		End Set	
	End Property

   End Class
#End Region	

#Region "WhereClause"
''' <summary>
''' Builds equality filters for the entity's Query. TearOff adds a new condition on every read,
''' while the properties on this class add at most one condition per column until WhereClauseReset.
''' </summary>
<ComVisible(False)> _
   Public Class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' Created once per WhereClause and then reused. The instance itself holds no conditions; each
	''' of its properties registers a fresh one.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)			
			End If
			
			Return _tearOff
		End Get
	End Property
       
	Private _tearOff As TearOffWhereParameter
	
	<ComVisible(False)>
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Num_aicreo() As WhereParameter
			Get
				' Every read of a TearOff property creates a WhereParameter with the Equal operand
				' and adds it to the Query under QuerySource. Reading it twice therefore yields
				' two independent conditions on the same column, for example to bound a value from
				' both sides.
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_aicreo, Parameters.Num_aicreo, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumAicr_aicreo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumAicr_aicreo, Parameters.NumAicr_aicreo, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Empresa_aicreo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_aicreo, Parameters.Empresa_aicreo, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Obra_aicreo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_aicreo, Parameters.Obra_aicreo, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property PorcResultado_aicreo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PorcResultado_aicreo, Parameters.PorcResultado_aicreo, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property ValIRPJpagar_aicreo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValIRPJpagar_aicreo, Parameters.ValIRPJpagar_aicreo, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property ValCSLLpagar_aicreo() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValCSLLpagar_aicreo, Parameters.ValCSLLpagar_aicreo, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property


		Private _clause as WhereClause
	End Class

	''' <summary>
	''' Cached access: the first read registers a condition through TearOff, and later reads return
	''' the same object without adding another.
	''' </summary>
	Public ReadOnly Property Num_aicreo() As WhereParameter 
		Get
			If _Num_aicreo_W Is Nothing Then
				_Num_aicreo_W = TearOff.Num_aicreo
			End If
			Return _Num_aicreo_W
		End Get
	End Property

	Public ReadOnly Property NumAicr_aicreo() As WhereParameter 
		Get
			If _NumAicr_aicreo_W Is Nothing Then
				_NumAicr_aicreo_W = TearOff.NumAicr_aicreo
			End If
			Return _NumAicr_aicreo_W
		End Get
	End Property

	Public ReadOnly Property Empresa_aicreo() As WhereParameter 
		Get
			If _Empresa_aicreo_W Is Nothing Then
				_Empresa_aicreo_W = TearOff.Empresa_aicreo
			End If
			Return _Empresa_aicreo_W
		End Get
	End Property

	Public ReadOnly Property Obra_aicreo() As WhereParameter 
		Get
			If _Obra_aicreo_W Is Nothing Then
				_Obra_aicreo_W = TearOff.Obra_aicreo
			End If
			Return _Obra_aicreo_W
		End Get
	End Property

	Public ReadOnly Property PorcResultado_aicreo() As WhereParameter 
		Get
			If _PorcResultado_aicreo_W Is Nothing Then
				_PorcResultado_aicreo_W = TearOff.PorcResultado_aicreo
			End If
			Return _PorcResultado_aicreo_W
		End Get
	End Property

	Public ReadOnly Property ValIRPJpagar_aicreo() As WhereParameter 
		Get
			If _ValIRPJpagar_aicreo_W Is Nothing Then
				_ValIRPJpagar_aicreo_W = TearOff.ValIRPJpagar_aicreo
			End If
			Return _ValIRPJpagar_aicreo_W
		End Get
	End Property

	Public ReadOnly Property ValCSLLpagar_aicreo() As WhereParameter 
		Get
			If _ValCSLLpagar_aicreo_W Is Nothing Then
				_ValCSLLpagar_aicreo_W = TearOff.ValCSLLpagar_aicreo
			End If
			Return _ValCSLLpagar_aicreo_W
		End Get
	End Property

	Private _Num_aicreo_W As WhereParameter = Nothing
	Private _NumAicr_aicreo_W As WhereParameter = Nothing
	Private _Empresa_aicreo_W As WhereParameter = Nothing
	Private _Obra_aicreo_W As WhereParameter = Nothing
	Private _PorcResultado_aicreo_W As WhereParameter = Nothing
	Private _ValIRPJpagar_aicreo_W As WhereParameter = Nothing
	Private _ValCSLLpagar_aicreo_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the seven cached conditions and then flushes every where parameter from the Query.
	''' After this, reading a column property registers a new condition. Skipping the flush would
	''' leave old filters active while the caches look empty.
	''' </summary>
	Public Sub WhereClauseReset()

	_Num_aicreo_W = Nothing
	_NumAicr_aicreo_W = Nothing
	_Empresa_aicreo_W = Nothing
	_Obra_aicreo_W = Nothing
	_PorcResultado_aicreo_W = Nothing
	_ValIRPJpagar_aicreo_W = Nothing
	_ValCSLLpagar_aicreo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity
   End Class	
#End Region	

#Region "AggregateClause"
''' <summary>
''' Aggregate counterpart of WhereClause. TearOff adds an AggregateParameter on each read, while the
''' class-level properties cache one per column until AggregateClauseReset.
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

	Private _tearOff As TearOffAggregateParameter
		
	<ComVisible(False)>
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	Public ReadOnly Property Num_aicreo() As AggregateParameter
		Get
			' Each read adds a new AggregateParameter to the Query. Unlike where parameters, it is
			' registered without QuerySource.
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_aicreo, Parameters.Num_aicreo)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property NumAicr_aicreo() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumAicr_aicreo, Parameters.NumAicr_aicreo)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property Empresa_aicreo() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aicreo, Parameters.Empresa_aicreo)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property Obra_aicreo() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_aicreo, Parameters.Obra_aicreo)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property PorcResultado_aicreo() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.PorcResultado_aicreo, Parameters.PorcResultado_aicreo)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property ValIRPJpagar_aicreo() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValIRPJpagar_aicreo, Parameters.ValIRPJpagar_aicreo)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property ValCSLLpagar_aicreo() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValCSLLpagar_aicreo, Parameters.ValCSLLpagar_aicreo)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property


		Private _clause as AggregateClause
	End Class

	''' <summary>
	''' The first read registers the aggregate through TearOff, and later reads return the same
	''' object.
	''' </summary>
	Public ReadOnly Property Num_aicreo() As AggregateParameter 
		Get
			If _Num_aicreo_W Is Nothing Then
				_Num_aicreo_W = TearOff.Num_aicreo
			End If
			Return _Num_aicreo_W
		End Get
	End Property

	Public ReadOnly Property NumAicr_aicreo() As AggregateParameter 
		Get
			If _NumAicr_aicreo_W Is Nothing Then
				_NumAicr_aicreo_W = TearOff.NumAicr_aicreo
			End If
			Return _NumAicr_aicreo_W
		End Get
	End Property

	Public ReadOnly Property Empresa_aicreo() As AggregateParameter 
		Get
			If _Empresa_aicreo_W Is Nothing Then
				_Empresa_aicreo_W = TearOff.Empresa_aicreo
			End If
			Return _Empresa_aicreo_W
		End Get
	End Property

	Public ReadOnly Property Obra_aicreo() As AggregateParameter 
		Get
			If _Obra_aicreo_W Is Nothing Then
				_Obra_aicreo_W = TearOff.Obra_aicreo
			End If
			Return _Obra_aicreo_W
		End Get
	End Property

	Public ReadOnly Property PorcResultado_aicreo() As AggregateParameter 
		Get
			If _PorcResultado_aicreo_W Is Nothing Then
				_PorcResultado_aicreo_W = TearOff.PorcResultado_aicreo
			End If
			Return _PorcResultado_aicreo_W
		End Get
	End Property

	Public ReadOnly Property ValIRPJpagar_aicreo() As AggregateParameter 
		Get
			If _ValIRPJpagar_aicreo_W Is Nothing Then
				_ValIRPJpagar_aicreo_W = TearOff.ValIRPJpagar_aicreo
			End If
			Return _ValIRPJpagar_aicreo_W
		End Get
	End Property

	Public ReadOnly Property ValCSLLpagar_aicreo() As AggregateParameter 
		Get
			If _ValCSLLpagar_aicreo_W Is Nothing Then
				_ValCSLLpagar_aicreo_W = TearOff.ValCSLLpagar_aicreo
			End If
			Return _ValCSLLpagar_aicreo_W
		End Get
	End Property

	Private _Num_aicreo_W As AggregateParameter = Nothing
	Private _NumAicr_aicreo_W As AggregateParameter = Nothing
	Private _Empresa_aicreo_W As AggregateParameter = Nothing
	Private _Obra_aicreo_W As AggregateParameter = Nothing
	Private _PorcResultado_aicreo_W As AggregateParameter = Nothing
	Private _ValIRPJpagar_aicreo_W As AggregateParameter = Nothing
	Private _ValCSLLpagar_aicreo_W As AggregateParameter = Nothing

	''' <summary>
	''' Drops the cached aggregates and flushes all aggregate parameters from the Query, so the next
	''' column read starts a fresh aggregate.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_aicreo_W = Nothing
	_NumAicr_aicreo_W = Nothing
	_Empresa_aicreo_W = Nothing
	_Obra_aicreo_W = Nothing
	_PorcResultado_aicreo_W = Nothing
	_ValIRPJpagar_aicreo_W = Nothing
	_ValCSLLpagar_aicreo_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
   End Class	
#End Region	

Private _whereClause As WhereClause = Nothing
''' <summary>
''' One WhereClause per entity, created on first access.
''' </summary>
Public ReadOnly Property Where() As WhereClause
	Get
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If

		Return _whereClause
	End Get
End Property

Private _aggregateClause As AggregateClause = Nothing
''' <summary>
''' One AggregateClause per entity, created on first access.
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
''' Builds the parameterised INSERT for the base class. Every column except the identity is listed
''' with a "?" placeholder, and the identity comes back through the trailing output parameter.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
 
	Dim cmd As Command = new CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText

	Dim sqlColumns As StringBuilder = new StringBuilder()
	Dim sqlValues As StringBuilder = new StringBuilder()

	' CreateParameters appends the six data parameters first and Num_aicreo last. ADO binds "?" by
	' position, so this order must match the column list and the final SELECT placeholder.
	CreateParameters(cmd)			

	Dim p As Parameter

	For Each p In cmd.Parameters

		' Skips the identity column, matching by parameter name. The column name is the parameter
		' name with "@" removed, so "@Empresa_aicreo" becomes "[Empresa_aicreo],".
		If p.Name <> Parameters.Num_aicreo.Name Then
			sqlColumns.Append("[")
			sqlColumns.Append(p.Name.Replace("@", ""))
			sqlColumns.Append("],")
		
			sqlValues.Append("?,")
		End If
	Next

	p = New Parameter()
	' Marks the key parameter as output so it can receive the SCOPE_IDENTITY() value selected
	' after the insert.
	cmd.Parameters(Parameters.Num_aicreo.Name).Direction = ParameterDirectionEnum.adParamOutput

	' The trailing comma of both builders is cut with ToString(0, Length - 1). With six data
	' columns this gives six column names and "?,?,?,?,?,?", followed by a seventh "?" that
	' receives the new identity.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
					sqlColumns.ToString(0, sqlColumns.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?")

	Return cmd

End Function

''' <summary>
''' The UPDATE text comes from the base GetSQLUpdate, fed with all seven parameters in the order set
''' by CreateParameters.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

	Dim cmd As Command = new CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText	
	CreateParameters(cmd)
    	   
	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

	Return cmd

End Function

''' <summary>
''' The DELETE needs only the key parameter. The base GetWherePrimaryKey supplies the condition that
''' uses it.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

	Dim strWherePrimaryKey As StringBuilder = new StringBuilder()
	Dim cmd As Command = new CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText

    cmd.Parameters.Append(Parameters.Num_aicreo)

	' The parameter declaration goes first so the WHERE clause appended next can refer to the
	' declared key.
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

			
	Return cmd

End Function

''' <summary>
''' Fixed parameter order shared by the insert and update commands: the six data columns, then the
''' key last. GetInsertCommand depends on the key being the final positional placeholder.
''' </summary>
Private Sub CreateParameters(cmd As Command)
       
	cmd.Parameters.Append(Parameters.NumAicr_aicreo)
	cmd.Parameters.Append(Parameters.Empresa_aicreo)
	cmd.Parameters.Append(Parameters.Obra_aicreo)
	cmd.Parameters.Append(Parameters.PorcResultado_aicreo)
	cmd.Parameters.Append(Parameters.ValIRPJpagar_aicreo)
	cmd.Parameters.Append(Parameters.ValCSLLpagar_aicreo)
	cmd.Parameters.Append(Parameters.Num_aicreo)

End Sub

''' <summary>
''' A single-column primary key: only Num_aicreo.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Dim fields As System.Collections.Generic.List(Of String) = New System.Collections.Generic.List(Of String) ()
           
	fields.Add("Num_aicreo")
	
	Return fields.ToArray()
	
End Function

''' <summary>
''' The identity column is the same column as the primary key.
''' </summary>
Protected Overrides Function GetIdentityField() As String
	 Return "Num_aicreo"
End Function

''' <summary>
''' Moves the cursor to zero-based row Index by rewinding and stepping forward. Index 3 takes
''' three MoveNext calls and lands on the fourth row. Index 0 or any negative value lands on the
''' first row. Index &gt;= RowCount steps RowCount - 1 times and leaves the cursor on the last
''' row.
''' </summary>
Public Sub Item(Index As Integer)

	Dim n As Integer

	' With RowCount 0 any Index of 0 or more enters this branch. The loop runs from 0 to -2, so it
	' makes no moves and the cursor is only rewound.
	If Index >= Me.RowCount Then

		Me.Rewind()

		For n = 0 To Me.RowCount - 2

			Me.MoveNext()

		Next

		Return

	End If

	If Index <= 0 Then

		Me.Rewind()

		Return

	End If

	Me.Rewind()

	For n = 0 To Index - 1

		Me.MoveNext()

	Next


End Sub

Private _joins As JoinsProxy = Nothing

''' <summary>
''' Created on first access and registered with the Query through SetJoins only then. Later reads
''' return the same proxy without registering it again.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy

	Get

		If _joins Is Nothing Then

			_joins = New JoinsProxy()
			Me.Query.SetJoins(_joins)

		End If

		Return _joins

	End Get

End Property


''' <summary>
''' Common validation for AddNew(info), Insert and Alter. At present it only runs the not-null
''' checks.
''' </summary>
Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLRealEmpObraInfo As ApuracaoIRPJCSLLRealEmpObraInfo)
	Try
		ValidaDadosNotNull(objApuracaoIRPJCSLLRealEmpObraInfo)
		


	Catch ex As Exception
		' The bare Throw rethrows the same exception with its original stack. The Try adds no
		' handling of its own.
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(ByVal Num_aicreo As Integer)

End Sub

''' <summary>
''' Collects the names of missing required fields into a comma-separated list and throws once if the
''' list is not empty. An info that is Nothing fails earlier, with a NullReferenceException on the
''' first property read.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLRealEmpObraInfo As ApuracaoIRPJCSLLRealEmpObraInfo)
	
	Dim CamposObrigatorios As String = "" 
	
	Try

		' Obra_aicreo is the only field checked. A missing value produces the list "Obra_aicreo,",
		' trailing comma included.
		If objApuracaoIRPJCSLLRealEmpObraInfo.Obra_aicreo Is Nothing Then
			CamposObrigatorios = CamposObrigatorios & "Obra_aicreo,"
		End If

		If CamposObrigatorios <> "" Then
           	 Throw New ExceptionValoresInvalidos("", CamposObrigatorios)
		End If
			
	Catch ex As Exception
		Throw
	End Try
End Sub


''' <summary>
''' Add new
''' </summary>
Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLRealEmpObraInfo As ApuracaoIRPJCSLLRealEmpObraInfo)
	
	Try

		ValidaDados(objApuracaoIRPJCSLLRealEmpObraInfo)

		' When rows are already loaded, the row with the info's key is looked up first. If it is
		' found, that row is overwritten in memory; if not (EOF), a new row is added. With nothing
		' loaded, a new row is always added.
		If Me.RowCount <> 0 Then
			MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLRealEmpObraInfo)
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
		    MyBase.AddNew()
		End If

		' The values are copied onto whichever row is current after the lookup. Num_aicreo is not
		' copied, so a newly added row gets its key only from the database identity.
		Me.NumAicr_aicreo = objApuracaoIRPJCSLLRealEmpObraInfo.NumAicr_aicreo
		Me.Empresa_aicreo = objApuracaoIRPJCSLLRealEmpObraInfo.Empresa_aicreo
		Me.Obra_aicreo = objApuracaoIRPJCSLLRealEmpObraInfo.Obra_aicreo
		Me.PorcResultado_aicreo = objApuracaoIRPJCSLLRealEmpObraInfo.PorcResultado_aicreo
		Me.ValIRPJpagar_aicreo = objApuracaoIRPJCSLLRealEmpObraInfo.ValIRPJpagar_aicreo
		Me.ValCSLLpagar_aicreo = objApuracaoIRPJCSLLRealEmpObraInfo.ValCSLLpagar_aicreo
	Catch ex As Exception
		Throw 
	End Try
	
End Sub

''' <summary>
''' Insert
''' </summary>
Public Function Insert(ByVal objApuracaoIRPJCSLLRealEmpObraInfo As ApuracaoIRPJCSLLRealEmpObraInfo) As Integer

	Try

		ValidaDados(objApuracaoIRPJCSLLRealEmpObraInfo)

		' The base Insert receives the info itself. The value returned on the next line is
		' whatever Num_aicreo the info holds once the base insert has finished.
		MyBase.Insert(objApuracaoIRPJCSLLRealEmpObraInfo)
		Return objApuracaoIRPJCSLLRealEmpObraInfo.Num_aicreo 
	Catch ex As Exception
		Throw
	End Try

End Function
''' <summary>
''' Alter
''' </summary>
''' <param name="objApuracaoIRPJCSLLRealEmpObraInfo">Information Class for the "ApuracaoIRPJCSLLRealEmpObra" table.</param>

Public Sub Alter(ByVal objApuracaoIRPJCSLLRealEmpObraInfo As ApuracaoIRPJCSLLRealEmpObraInfo)

	Try

		' Validation runs before the base Alter, so an info with Obra_aicreo set to Nothing never
		' reaches the update.
		ValidaDados(objApuracaoIRPJCSLLRealEmpObraInfo)

		MyBase.Alter(objApuracaoIRPJCSLLRealEmpObraInfo)

	Catch ex As Exception
		Throw 
	End Try
	
End Sub


   ''' <summary>
   ''' Delete
   ''' </summary>
   Public Sub Delete(ByVal Num_aicreo As Integer )

	Try

		ValidaDELETE(Num_aicreo)

		' Wraps the key in an otherwise empty info because the overload below only uses Num_aicreo
		' to address the row.
		Dim objApuracaoIRPJCSLLRealEmpObraInfo As New ApuracaoIRPJCSLLRealEmpObraInfo()
		objApuracaoIRPJCSLLRealEmpObraInfo.Num_aicreo = Num_aicreo 

		' MyClass calls this class's own Delete(info), even if a derived class overrides it.
		MyClass.Delete(objApuracaoIRPJCSLLRealEmpObraInfo)

	Catch ex As Exception
		Throw
	End Try

End Sub

''' <summary>
''' Delete
''' </summary>
Public Sub Delete(ByVal objApuracaoIRPJCSLLRealEmpObraInfo As ApuracaoIRPJCSLLRealEmpObraInfo)
	Dim objApuracaoIRPJCSLLRealEmpObra As ApuracaoIRPJCSLLRealEmpObra = new ApuracaoIRPJCSLLRealEmpObra()

	Try
		
		ValidaDELETE(objApuracaoIRPJCSLLRealEmpObraInfo.Num_aicreo)

		' The base Delete runs first. The steps below then remove the same row from the rows
		' already loaded in memory.
		MyBase.Delete(objApuracaoIRPJCSLLRealEmpObraInfo)

		' The in-memory cleanup only happens when rows are loaded. Position and filter are saved
		' around the key lookup and restored afterwards, so the caller's cursor and filter survive
		' the search.
		If Me.RowCount <> 0 Then
			Me.ArmazenarPosicaoEFiltro()
	
			Dim objInfoTemp As New ApuracaoIRPJCSLLRealEmpObraInfo()
			objInfoTemp.Num_aicreo = objApuracaoIRPJCSLLRealEmpObraInfo.Num_aicreo 
	
			' The search uses a new info carrying only the key, so no other values from the
			' caller's info take part in the lookup.
			MyBase.FindByPrimaryKey(objInfoTemp)
	
			If Me.DefaultView.EOF = False Then
				' The matching row is removed from the view, and AcceptChanges commits that
				' removal locally, so no pending in-memory delete remains after the database
				' delete.
				Call Me.DefaultView.Delete()
				Call Me.AcceptChanges()
			End If
			Me.RestaurarPosicaoFiltro()
		End If

	Catch ex As Exception
		Throw 
	End Try

End Sub

''' <summary>
''' Pegar Dados
''' </summary>
Public Function GetInfoData() As ApuracaoIRPJCSLLRealEmpObraInfo

    Dim objApuracaoIRPJCSLLRealEmpObraInfo As ApuracaoIRPJCSLLRealEmpObraInfo = New ApuracaoIRPJCSLLRealEmpObraInfo()

	' Fields are copied unless the view is at EOF or BOF. In that case an info with
	' default values is returned, never Nothing.
	If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
	    ' Unlike AddNew(info), the key is copied here, so the returned info carries the current
	    ' row's Num_aicreo back to the caller.
	    objApuracaoIRPJCSLLRealEmpObraInfo.Num_aicreo = Me.Num_aicreo 
		objApuracaoIRPJCSLLRealEmpObraInfo.NumAicr_aicreo = Me.NumAicr_aicreo 
		objApuracaoIRPJCSLLRealEmpObraInfo.Empresa_aicreo = Me.Empresa_aicreo 
		objApuracaoIRPJCSLLRealEmpObraInfo.Obra_aicreo = Me.Obra_aicreo 
		objApuracaoIRPJCSLLRealEmpObraInfo.PorcResultado_aicreo = Me.PorcResultado_aicreo 
		objApuracaoIRPJCSLLRealEmpObraInfo.ValIRPJpagar_aicreo = Me.ValIRPJpagar_aicreo 
		objApuracaoIRPJCSLLRealEmpObraInfo.ValCSLLpagar_aicreo = Me.ValCSLLpagar_aicreo 


	End If

	Return objApuracaoIRPJCSLLRealEmpObraInfo
End Function

#Region "Mapped Properties"
	
		

		''' <summary>
		''' Typed accessors for the current row. Each one resolves its column through GetField with
		''' the cached slot and the column name, then reads or writes through the base typed getters
		''' and setters.
		''' </summary>
		Public Overridable Property Num_aicreo() as Integer
				Get
					Return MyBase.GetInteger(MyBase.GetField(fields.Num_aicreo, "Num_aicreo"))
				End Get

				Set(ByVal value as Integer)
					Me.SetInteger(MyBase.GetField(fields.Num_aicreo, "Num_aicreo"), value)
				End Set
		End Property				

		Public Overridable Property NumAicr_aicreo() as Integer
				Get
					Return MyBase.GetInteger(MyBase.GetField(fields.NumAicr_aicreo, "NumAicr_aicreo"))
				End Get

				Set(ByVal value as Integer)
					Me.SetInteger(MyBase.GetField(fields.NumAicr_aicreo, "NumAicr_aicreo"), value)
				End Set
		End Property				

		''' <summary>
		''' Empresa_aicreo is a Short, matching its SmallInt parameter. Values outside the Short
		''' range cannot be assigned through this property.
		''' </summary>
		Public Overridable Property Empresa_aicreo() as Short
				Get
					Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aicreo, "Empresa_aicreo"))
				End Get

				Set(ByVal value as Short)
					Me.SetShort(MyBase.GetField(fields.Empresa_aicreo, "Empresa_aicreo"), value)
				End Set
		End Property				

		Public Overridable Property Obra_aicreo() as String
				Get
					Return MyBase.GetString(MyBase.GetField(fields.Obra_aicreo, "Obra_aicreo"))
				End Get

				Set(ByVal value as String)
					Me.SetString(MyBase.GetField(fields.Obra_aicreo, "Obra_aicreo"), value)
				End Set
		End Property				

		Public Overridable Property PorcResultado_aicreo() as Double
				Get
					Return MyBase.GetDouble(MyBase.GetField(fields.PorcResultado_aicreo, "PorcResultado_aicreo"))
				End Get

				Set(ByVal value as Double)
					Me.SetDouble(MyBase.GetField(fields.PorcResultado_aicreo, "PorcResultado_aicreo"), value)
				End Set
		End Property				

		Public Overridable Property ValIRPJpagar_aicreo() as Double
				Get
					Return MyBase.GetDouble(MyBase.GetField(fields.ValIRPJpagar_aicreo, "ValIRPJpagar_aicreo"))
				End Get

				Set(ByVal value as Double)
					Me.SetDouble(MyBase.GetField(fields.ValIRPJpagar_aicreo, "ValIRPJpagar_aicreo"), value)
				End Set
		End Property				

		Public Overridable Property ValCSLLpagar_aicreo() as Double
				Get
					Return MyBase.GetDouble(MyBase.GetField(fields.ValCSLLpagar_aicreo, "ValCSLLpagar_aicreo"))
				End Get

				Set(ByVal value as Double)
					Me.SetDouble(MyBase.GetField(fields.ValCSLLpagar_aicreo, "ValCSLLpagar_aicreo"), value)
				End Set
		End Property				


#End Region

#Region "String Mapped Properties"

		''' <summary>
		''' String views of the columns, where an empty string stands for NULL. For example, setting
		''' s_Empresa_aicreo to "" makes the column NULL, and reading it back returns "" instead of
		''' a number.
		''' </summary>
		Public Overridable Property s_Num_aicreo() as String
				Get
					' The NULL check comes first, so the typed getter never sees a NULL column.
					If Me.IsColumnNull("Num_aicreo") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aicreo, "Num_aicreo"))
					End If
				End Get

				Set(ByVal value as String)
					' Only an exact empty string clears the column. Any other text is parsed by
					' the base SetIntegerAsString and stored through the typed Num_aicreo
					' property.
					If String.Empty = value Then
						MyBase.SetColumnNull("Num_aicreo" )
					Else
						Me.Num_aicreo = MyBase.SetIntegerAsString(value)
					End If
				End Set
		End Property	

		Public Overridable Property s_NumAicr_aicreo() as String
				Get
					If Me.IsColumnNull("NumAicr_aicreo") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicr_aicreo, "NumAicr_aicreo"))
					End If
				End Get

				Set(ByVal value as String)
					If String.Empty = value Then
						MyBase.SetColumnNull("NumAicr_aicreo" )
					Else
						Me.NumAicr_aicreo = MyBase.SetIntegerAsString(value)
					End If
				End Set
		End Property	

		Public Overridable Property s_Empresa_aicreo() as String
				Get
					If Me.IsColumnNull("Empresa_aicreo") Then
						Return String.Empty
					Else
						Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aicreo, "Empresa_aicreo"))
					End If
				End Get

				Set(ByVal value as String)
					If String.Empty = value Then
						MyBase.SetColumnNull("Empresa_aicreo" )
					Else
						Me.Empresa_aicreo = MyBase.SetShortAsString(value)
					End If
				End Set
		End Property	

		Public Overridable Property s_Obra_aicreo() as String
				Get
					If Me.IsColumnNull("Obra_aicreo") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_aicreo, "Obra_aicreo"))
					End If
				End Get

				Set(ByVal value as String)
					If String.Empty = value Then
						MyBase.SetColumnNull("Obra_aicreo" )
					Else
						Me.Obra_aicreo = MyBase.SetStringAsString(value)
					End If
				End Set
		End Property	

		Public Overridable Property s_PorcResultado_aicreo() as String
				Get
					If Me.IsColumnNull("PorcResultado_aicreo") Then
						Return String.Empty
					Else
						Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcResultado_aicreo, "PorcResultado_aicreo"))
					End If
				End Get

				Set(ByVal value as String)
					If String.Empty = value Then
						MyBase.SetColumnNull("PorcResultado_aicreo" )
					Else
						Me.PorcResultado_aicreo = MyBase.SetDoubleAsString(value)
					End If
				End Set
		End Property	

		Public Overridable Property s_ValIRPJpagar_aicreo() as String
				Get
					If Me.IsColumnNull("ValIRPJpagar_aicreo") Then
						Return String.Empty
					Else
						Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIRPJpagar_aicreo, "ValIRPJpagar_aicreo"))
					End If
				End Get

				Set(ByVal value as String)
					If String.Empty = value Then
						MyBase.SetColumnNull("ValIRPJpagar_aicreo" )
					Else
						Me.ValIRPJpagar_aicreo = MyBase.SetDoubleAsString(value)
					End If
				End Set
		End Property	

		Public Overridable Property s_ValCSLLpagar_aicreo() as String
				Get
					If Me.IsColumnNull("ValCSLLpagar_aicreo") Then
						Return String.Empty
					Else
						Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCSLLpagar_aicreo, "ValCSLLpagar_aicreo"))
					End If
				End Get

				Set(ByVal value as String)
					If String.Empty = value Then
						MyBase.SetColumnNull("ValCSLLpagar_aicreo" )
					Else
						Me.ValCSLLpagar_aicreo = MyBase.SetDoubleAsString(value)
					End If
				End Set
		End Property	


#End Region	

#Region "Join"
''' <summary>
''' JoinClause class
''' </summary>
<ComVisible(False)>
Public Class JoinClause

	''' <summary>
	''' Wraps one JoinParameter and exposes per-column join conditions that are stored in that
	''' parameter's JoinConditions dictionary.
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

	Private _tearOff As TearOffJoinParameter

	''' <summary>
	''' Result columns are kept on the JoinParameter, so they outlive this wrapper.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the dictionary and the seven cached conditions together. Otherwise the cached
	''' properties would keep returning conditions that are no longer in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Num_aicreo_J = Nothing
		_NumAicr_aicreo_J = Nothing
		_Empresa_aicreo_J = Nothing
		_Obra_aicreo_J = Nothing
		_PorcResultado_aicreo_J = Nothing
		_ValIRPJpagar_aicreo_J = Nothing
		_ValCSLLpagar_aicreo_J = Nothing
	End Sub

	''' <summary>
	''' Returns one condition per key and never adds a duplicate. When the key already exists, the
	''' stored condition is returned and the Operand argument of this call is ignored.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim joinCond As JoinCondition
		Dim conditionKey As String

		' Without a source clause the key is the column name with "@" removed, for example
		' "Obra_aicreo". With a source aliased A it becomes "[A].[Obra_aicreo]", so the same
		' column from two sources gives two conditions.
		If FromJoinClause Is Nothing Then
			conditionKey = ColumnParameter.Name.Replace("@", "")
		Else
			conditionKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		If _joinparameter.JoinConditions.ContainsKey(conditionKey) Then
			joinCond = _joinparameter.JoinConditions(conditionKey)
		Else
			joinCond = New JoinCondition(conditionKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(joinCond)
		End If

		Return joinCond
	End Function

	<ComVisible(False)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Looks up or creates a condition keyed by the bare column name, with the Equal operand
		''' and this table's name. It returns the same stored condition as AddJoinCondition called
		''' without a source clause for that column.
		''' </summary>
		Public ReadOnly Property Num_aicreo() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If _clause.JoinConditions.ContainsKey("Num_aicreo") Then
					joinCond = _clause.JoinConditions("Num_aicreo")
				Else
					joinCond = New JoinCondition("Num_aicreo", Parameters.Num_aicreo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLRealEmpObra")
					_clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property

		Public ReadOnly Property NumAicr_aicreo() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumAicr_aicreo") Then
					joinCond = _clause.JoinConditions("NumAicr_aicreo")
				Else
					joinCond = New JoinCondition("NumAicr_aicreo", Parameters.NumAicr_aicreo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLRealEmpObra")
					_clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property

		Public ReadOnly Property Empresa_aicreo() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If _clause.JoinConditions.ContainsKey("Empresa_aicreo") Then
					joinCond = _clause.JoinConditions("Empresa_aicreo")
				Else
					joinCond = New JoinCondition("Empresa_aicreo", Parameters.Empresa_aicreo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLRealEmpObra")
					_clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property

		Public ReadOnly Property Obra_aicreo() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If _clause.JoinConditions.ContainsKey("Obra_aicreo") Then
					joinCond = _clause.JoinConditions("Obra_aicreo")
				Else
					joinCond = New JoinCondition("Obra_aicreo", Parameters.Obra_aicreo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLRealEmpObra")
					_clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property

		Public ReadOnly Property PorcResultado_aicreo() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If _clause.JoinConditions.ContainsKey("PorcResultado_aicreo") Then
					joinCond = _clause.JoinConditions("PorcResultado_aicreo")
				Else
					joinCond = New JoinCondition("PorcResultado_aicreo", Parameters.PorcResultado_aicreo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLRealEmpObra")
					_clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property

		Public ReadOnly Property ValIRPJpagar_aicreo() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValIRPJpagar_aicreo") Then
					joinCond = _clause.JoinConditions("ValIRPJpagar_aicreo")
				Else
					joinCond = New JoinCondition("ValIRPJpagar_aicreo", Parameters.ValIRPJpagar_aicreo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLRealEmpObra")
					_clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property

		Public ReadOnly Property ValCSLLpagar_aicreo() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValCSLLpagar_aicreo") Then
					joinCond = _clause.JoinConditions("ValCSLLpagar_aicreo")
				Else
					joinCond = New JoinCondition("ValCSLLpagar_aicreo", Parameters.ValCSLLpagar_aicreo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLRealEmpObra")
					_clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property

		Private _clause As JoinParameter
	End Class

	''' <summary>
	''' Caches the condition from TearOff. Because TearOff already reuses dictionary entries, the
	''' cache only saves the lookup.
	''' </summary>
	Public ReadOnly Property Num_aicreo() As JoinCondition
		Get
			If _Num_aicreo_J Is Nothing Then
				_Num_aicreo_J = TearOff.Num_aicreo
			End If
			Return _Num_aicreo_J
		End Get
	End Property

	Public ReadOnly Property NumAicr_aicreo() As JoinCondition
		Get
			If _NumAicr_aicreo_J Is Nothing Then
				_NumAicr_aicreo_J = TearOff.NumAicr_aicreo
			End If
			Return _NumAicr_aicreo_J
		End Get
	End Property

	Public ReadOnly Property Empresa_aicreo() As JoinCondition
		Get
			If _Empresa_aicreo_J Is Nothing Then
				_Empresa_aicreo_J = TearOff.Empresa_aicreo
			End If
			Return _Empresa_aicreo_J
		End Get
	End Property

	Public ReadOnly Property Obra_aicreo() As JoinCondition
		Get
			If _Obra_aicreo_J Is Nothing Then
				_Obra_aicreo_J = TearOff.Obra_aicreo
			End If
			Return _Obra_aicreo_J
		End Get
	End Property

	Public ReadOnly Property PorcResultado_aicreo() As JoinCondition
		Get
			If _PorcResultado_aicreo_J Is Nothing Then
				_PorcResultado_aicreo_J = TearOff.PorcResultado_aicreo
			End If
			Return _PorcResultado_aicreo_J
		End Get
	End Property

	Public ReadOnly Property ValIRPJpagar_aicreo() As JoinCondition
		Get
			If _ValIRPJpagar_aicreo_J Is Nothing Then
				_ValIRPJpagar_aicreo_J = TearOff.ValIRPJpagar_aicreo
			End If
			Return _ValIRPJpagar_aicreo_J
		End Get
	End Property

	Public ReadOnly Property ValCSLLpagar_aicreo() As JoinCondition
		Get
			If _ValCSLLpagar_aicreo_J Is Nothing Then
				_ValCSLLpagar_aicreo_J = TearOff.ValCSLLpagar_aicreo
			End If
			Return _ValCSLLpagar_aicreo_J
		End Get
	End Property

	Private _Num_aicreo_J As JoinCondition = Nothing
	Private _NumAicr_aicreo_J As JoinCondition = Nothing
	Private _Empresa_aicreo_J As JoinCondition = Nothing
	Private _Obra_aicreo_J As JoinCondition = Nothing
	Private _PorcResultado_aicreo_J As JoinCondition = Nothing
	Private _ValIRPJpagar_aicreo_J As JoinCondition = Nothing
	Private _ValCSLLpagar_aicreo_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
End Class

''' <summary>
''' This is the proxy class of the JoinClause class
''' </summary>
<ComVisible(False)>
Public class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' Returns a new JoinClause wrapper on each lookup, or Nothing for an unknown alias. The
	''' wrapper's caches start empty each time, but the conditions it adds stay in the underlying
	''' JoinParameter.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) then
				Return New JoinClause(MyBase.Item(JoinedAlias))				
			End If
			Return Nothing
		End Get
	End Property
End Class
#End Region

End Class
