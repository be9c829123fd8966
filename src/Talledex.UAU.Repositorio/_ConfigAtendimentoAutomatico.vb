' Maps one table, whose name is held in QuerySource, onto a row-cursor entity built on
' SqlClientEntity. Typed properties read and write columns of the current row, and the s_ string
' properties turn an empty string into a database NULL. INSERT, UPDATE and DELETE commands are
' built from one fixed parameter list. The nested Where, Aggregate and Join builders register
' their parameters on the entity's shared Query, where they stay until the matching reset or
' clear. The Info-based methods validate input first, then call the base Insert, Alter or Delete,
' and keep any rows already loaded in step with the change.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
Imports UAUADODB



''' <summary>
''' 	Summary description for _ConfigAtendimentoAutomatico.
''' </summary>
Public MustInherit Class [_ConfigAtendimentoAutomatico]
	Inherits SqlClientEntity
	
	''' <summary>
	''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
	''' and the Where tear-offs all put into their SQL, so it must be set before any of them runs.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ConfigAtendimentoAutomatico"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew
	End Sub
	
	''' <summary>
	''' Passes Nothing for the parameter dictionary because the statement has no placeholders; it
	''' loads every column and every row of QuerySource with no filter.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim BelParms As ListDictionary = Nothing
		Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), BelParms, CommandTypeEnum.adCmdText)
	End Function
	''' <summary>
	''' The dictionary holds one entry, keyed by the NumAcao_caa parameter object with the given key
	''' as its value. whereCondition stays empty, so all of the text after WHERE comes from
	''' GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumAcao_caa As Int32) As Boolean
		Dim belParms As ListDictionary = New ListDictionary
		Dim whereCondition As String = ""
		belParms.Add(Parameters.NumAcao_caa,NumAcao_caa)
		' The parameter declaration built from the dictionary is put before the SELECT, so the
		' declaration and the query go to LoadFromSql as one command text.
		Dim ColocarParamDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(belParms)
		Return MyBase.LoadFromSql((ColocarParamDeclaration  _
						+ ("SELECT * FROM [" _
						+ (Me.QuerySource + ("] WHERE " + whereCondition)))) + MyBase.GetWherePrimaryKey(), belParms, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and then reused, so each entity hands out a
	''' single column-name object.
	''' </summary>
	Private COMColumnNames As [ConfigAtendimentoAutomaticoColumnNames]
	
	Public Function [ColumnNamesCOM]() As [ConfigAtendimentoAutomaticoColumnNames]
		If COMColumnNames Is Nothing Then
			COMColumnNames = New [ConfigAtendimentoAutomaticoColumnNames]
		End If
		Return COMColumnNames
	End Function
	
	''' <summary>
	''' Each typed property passes both its MyFields slot and its column-name constant to GetField,
	''' and then uses the base typed getter or setter on the current row. A row must be current,
	''' after a load or AddNew, before these are used.
	''' </summary>
	Public Overridable Property [NumAcao_caa] As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.[NumAcao_caa], ColumnNames.[NumAcao_caa]))
		End Get
		Set(Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.[NumAcao_caa], ColumnNames.[NumAcao_caa]), Value)
		End Set
	End Property
	
	Public Overridable Property [CodigoCger_caa] As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[CodigoCger_caa], ColumnNames.[CodigoCger_caa]))
		End Get
		Set(Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.[CodigoCger_caa], ColumnNames.[CodigoCger_caa]), Value)
		End Set
	End Property
	
	Public Overridable Property [NumCcm_caa] As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.[NumCcm_caa], ColumnNames.[NumCcm_caa]))
		End Get
		Set(Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.[NumCcm_caa], ColumnNames.[NumCcm_caa]), Value)
		End Set
	End Property
	
	Public Overridable Property [GerarAtdEncerrado_caa] As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.[GerarAtdEncerrado_caa], ColumnNames.[GerarAtdEncerrado_caa]))
		End Get
		Set(Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.[GerarAtdEncerrado_caa], ColumnNames.[GerarAtdEncerrado_caa]), Value)
		End Set
	End Property
	
	Public Overridable Property [DescrAtd_caa] As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[DescrAtd_caa], ColumnNames.[DescrAtd_caa]))
		End Get
		Set(Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.[DescrAtd_caa], ColumnNames.[DescrAtd_caa]), Value)
		End Set
	End Property
	
	Public Overridable Property [UsrResp_caa] As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[UsrResp_caa], ColumnNames.[UsrResp_caa]))
		End Get
		Set(Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.[UsrResp_caa], ColumnNames.[UsrResp_caa]), Value)
		End Set
	End Property
	
	
	''' <summary>
	''' The getter returns String.Empty for a NULL column instead of converting it. The setter
	''' stores NULL for an empty string, and also for Nothing, because VB string equality treats
	''' Nothing as "". Any other text goes through SetIntegerAsString and then the typed setter; for
	''' example "42" is converted and assigned, while "" leaves the column NULL.
	''' </summary>
	Public Overridable Property [s_NumAcao_caa] As System.String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.[NumAcao_caa]), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.[NumAcao_caa], ColumnNames.[NumAcao_caa])))
		End Get
		Set(Value As System.String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.[NumAcao_caa])
			Else
				Me.[NumAcao_caa] = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	
	''' <summary>
	''' Same NULL mapping as s_NumAcao_caa, but with text conversion. Because an empty string always
	''' means NULL, this property cannot store an empty, non-NULL CodigoCger_caa.
	''' </summary>
	Public Overridable Property [s_CodigoCger_caa] As System.String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.[CodigoCger_caa]), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.[CodigoCger_caa], ColumnNames.[CodigoCger_caa])))
		End Get
		Set(Value As System.String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.[CodigoCger_caa])
			Else
				Me.[CodigoCger_caa] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	
	Public Overridable Property [s_NumCcm_caa] As System.String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.[NumCcm_caa]), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.[NumCcm_caa], ColumnNames.[NumCcm_caa])))
		End Get
		Set(Value As System.String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.[NumCcm_caa])
			Else
				Me.[NumCcm_caa] = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	
	''' <summary>
	''' Works like the other s_ properties, but uses the base Boolean text conversions; an empty
	''' string still stores NULL rather than False.
	''' </summary>
	Public Overridable Property [s_GerarAtdEncerrado_caa] As System.String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.[GerarAtdEncerrado_caa]), String.Empty, MyBase.GetBooleanAsString(MyBase.GetField(fields.[GerarAtdEncerrado_caa], ColumnNames.[GerarAtdEncerrado_caa])))
		End Get
		Set(Value As System.String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.[GerarAtdEncerrado_caa])
			Else
				Me.[GerarAtdEncerrado_caa] = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
	
	
	Public Overridable Property [s_DescrAtd_caa] As System.String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.[DescrAtd_caa]), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.[DescrAtd_caa], ColumnNames.[DescrAtd_caa])))
		End Get
		Set(Value As System.String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.[DescrAtd_caa])
			Else
				Me.[DescrAtd_caa] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	
	Public Overridable Property [s_UsrResp_caa] As System.String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.[UsrResp_caa]), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.[UsrResp_caa], ColumnNames.[UsrResp_caa])))
		End Get
		Set(Value As System.String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull(ColumnNames.[UsrResp_caa])
			Else
				Me.[UsrResp_caa] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' One WhereClause per entity, created on first access. The conditions it registers live on the
	''' entity's Query and build up across uses until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Created lazily, like Where. Aggregate parameters also stay on Query until
	''' AggregateClauseReset flushes them.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If (_aggregateClause Is Nothing) Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
	
	
	''' <summary>
	''' Builds the column list from the parameter names with "@" removed, and adds one positional
	''' "?" per parameter, in the order CreateParameters appends them. With its six parameters this
	''' gives "[NumAcao_caa],...,[UsrResp_caa]" and "?,?,?,?,?,?". ToString(0, Length - 1) cuts off
	''' the trailing comma; CreateParameters always appends six parameters, so that trim never sees
	''' an empty builder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As Command = New CommandClass
		Dim strSql1 As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim strSql2 As System.Text.StringBuilder = New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each [parameter] As Parameter in cmd.Parameters
			strSql1.Append("[")
			strSql1.Append([parameter].Name.Replace("@", ""))
			strSql1.Append("],")
			strSql2.Append("?,")
		Next
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSql1.ToString(0, strSql1.Length - 1), strSql2.ToString(0, strSql2.Length - 1))
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Uses the same parameter collection as the insert, and leaves the SET and WHERE text to the
	''' base GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the key parameter is appended, so the declaration covers just NumAcao_caa before the
	''' DELETE whose WHERE comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim whereSql As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append([Parameters].NumAcao_caa)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = (cmd.CommandText + ("DELETE FROM [" _
						+ (Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey))))
		Return cmd
		
	End Function
	
	''' <summary>
	''' The INSERT column list and its positional placeholders follow exactly this order, so
	''' reordering or adding lines here changes that statement. Each Parameters property calls
	''' CriaADODBAParameter on every access, so this method asks for fresh parameters each time it
	''' runs.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		cmd.Parameters.Append(Parameters.NumAcao_caa)
		cmd.Parameters.Append(Parameters.CodigoCger_caa)
		cmd.Parameters.Append(Parameters.NumCcm_caa)
		cmd.Parameters.Append(Parameters.GerarAtdEncerrado_caa)
		cmd.Parameters.Append(Parameters.DescrAtd_caa)
		cmd.Parameters.Append(Parameters.UsrResp_caa)
		
	End Sub
	
	''' <summary>
	''' The key is the single column NumAcao_caa. It matches the one parameter that GetDeleteCommand
	''' and LoadByPrimaryKey supply.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumAcao_caa"}
	End Function
	
#Region "ItemMethod"
	
	''' <summary>
	''' Index is zero-based. Index 0 or less stays on the first row, and Index 2 ends on the
	''' third row. Index RowCount or more moves to the last row. For example, with 3 rows and
	''' Index 5, MoveNext is called 2 times. The cursor is always rewound first, so the result
	''' does not depend on the previous position.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim idx As Integer
		
		If (Index >= MyBase.RowCount) Then
			MyBase.Rewind
			
			' With no rows, any Index of 0 or more lands here, and the loop runs from 0 to -2,
			' which is zero times, so an empty set is only rewound.
			For idx = 0 To (MyBase.RowCount - 2)
				MyBase.MoveNext
			Next
		Else
			If (Index <= 0) Then
				MyBase.Rewind
			Else
				MyBase.Rewind
				
				' Runs Index times; each MoveNext advances one row from the first.
				For idx = 0 To (Index - 1)
					MyBase.MoveNext
				Next
			End If
		End If
		
	End Sub
#End Region
	
#Region "Where Clause"
	''' <summary>
	''' Each column property builds its WhereParameter through TearOff once and caches it. Reading
	''' the same property again returns that object instead of registering a second condition.
	''' </summary>
	<ComVisible(False)> _
	Public Class [WhereClause]
		
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once and given this clause, so the tear-off reaches the entity through
		''' _clause._entity.
		''' </summary>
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
		''' Unlike the cached WhereClause properties, every read of a property here builds a new
		''' Equal WhereParameter and registers it on Query under QuerySource. Reading
		''' TearOff.NumAcao_caa twice adds two conditions.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter
			
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
			
		
			Public ReadOnly Property [NumAcao_caa]() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].[NumAcao_caa], Parameters.[NumAcao_caa], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,whereParam)            
					Return whereParam
				End Get
			End Property
			
			Public ReadOnly Property [CodigoCger_caa]() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].[CodigoCger_caa], Parameters.[CodigoCger_caa], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,whereParam)            
					Return whereParam
				End Get
			End Property
			
			Public ReadOnly Property [NumCcm_caa]() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].[NumCcm_caa], Parameters.[NumCcm_caa], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,whereParam)            
					Return whereParam
				End Get
			End Property
			
			Public ReadOnly Property [GerarAtdEncerrado_caa]() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].[GerarAtdEncerrado_caa], Parameters.[GerarAtdEncerrado_caa], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,whereParam)            
					Return whereParam
				End Get
			End Property
			
			Public ReadOnly Property [DescrAtd_caa]() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].[DescrAtd_caa], Parameters.[DescrAtd_caa], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,whereParam)            
					Return whereParam
				End Get
			End Property
			
			Public ReadOnly Property [UsrResp_caa]() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].[UsrResp_caa], Parameters.[UsrResp_caa], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,whereParam)            
					Return whereParam
				End Get
			End Property
			
			Private _clause as WhereClause
		End Class
		#End Region	'End of Inner Class - TearOff's
		
		''' <summary>
		''' The first access registers the condition through TearOff; later accesses return the
		''' cached parameter so its value or operand can be changed in place.
		''' </summary>
		Public ReadOnly Property [NumAcao_caa]() As WhereParameter 
			Get
				If _NumAcao_caa_W Is Nothing Then
					_NumAcao_caa_W = TearOff.[NumAcao_caa]
				End If
				Return _NumAcao_caa_W
			End Get
		End Property
		
		Public ReadOnly Property [CodigoCger_caa]() As WhereParameter 
			Get
				If _CodigoCger_caa_W Is Nothing Then
					_CodigoCger_caa_W = TearOff.[CodigoCger_caa]
				End If
				Return _CodigoCger_caa_W
			End Get
		End Property
		
		Public ReadOnly Property [NumCcm_caa]() As WhereParameter 
			Get
				If _NumCcm_caa_W Is Nothing Then
					_NumCcm_caa_W = TearOff.[NumCcm_caa]
				End If
				Return _NumCcm_caa_W
			End Get
		End Property
		
		Public ReadOnly Property [GerarAtdEncerrado_caa]() As WhereParameter 
			Get
				If _GerarAtdEncerrado_caa_W Is Nothing Then
					_GerarAtdEncerrado_caa_W = TearOff.[GerarAtdEncerrado_caa]
				End If
				Return _GerarAtdEncerrado_caa_W
			End Get
		End Property
		
		Public ReadOnly Property [DescrAtd_caa]() As WhereParameter 
			Get
				If _DescrAtd_caa_W Is Nothing Then
					_DescrAtd_caa_W = TearOff.[DescrAtd_caa]
				End If
				Return _DescrAtd_caa_W
			End Get
		End Property
		
		Public ReadOnly Property [UsrResp_caa]() As WhereParameter 
			Get
				If _UsrResp_caa_W Is Nothing Then
					_UsrResp_caa_W = TearOff.[UsrResp_caa]
				End If
				Return _UsrResp_caa_W
			End Get
		End Property
		
		''' <summary>
		''' These caches hold the parameters already registered on Query; they must be cleared
		''' together with the Query flush.
		''' </summary>
		Private _NumAcao_caa_W As WhereParameter = Nothing
		Private _CodigoCger_caa_W As WhereParameter = Nothing
		Private _NumCcm_caa_W As WhereParameter = Nothing
		Private _GerarAtdEncerrado_caa_W As WhereParameter = Nothing
		Private _DescrAtd_caa_W As WhereParameter = Nothing
		Private _UsrResp_caa_W As WhereParameter = Nothing
		
		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions in
		''' Query, and flushing only Query would let the cached properties return parameters that
		''' are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()
			
			_NumAcao_caa_W = Nothing
			_CodigoCger_caa_W = Nothing
			_NumCcm_caa_W = Nothing
			_GerarAtdEncerrado_caa_W = Nothing
			_DescrAtd_caa_W = Nothing
			_UsrResp_caa_W = Nothing
			Me._entity.Query.FlushWhereParameters
			
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	
	#End Region	'End of Query Clause Class
	
	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates. Its parameters are registered with
	''' AddAggregateParameter, which takes no table name.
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
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter
			
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause			
			End Sub
		
				
			''' <summary>
			''' Each read builds and registers a new AggregateParameter; the cached properties of
			''' AggregateClause stop repeat reads from adding duplicates.
			''' </summary>
			Public ReadOnly Property [NumAcao_caa]() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter([ColumnNames].[NumAcao_caa], Parameters.[NumAcao_caa])
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)            
					Return aggregateParam
				End Get
			End Property
			
			Public ReadOnly Property [CodigoCger_caa]() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter([ColumnNames].[CodigoCger_caa], Parameters.[CodigoCger_caa])
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)            
					Return aggregateParam
				End Get
			End Property
			
			Public ReadOnly Property [NumCcm_caa]() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter([ColumnNames].[NumCcm_caa], Parameters.[NumCcm_caa])
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)            
					Return aggregateParam
				End Get
			End Property
			
			Public ReadOnly Property [GerarAtdEncerrado_caa]() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter([ColumnNames].[GerarAtdEncerrado_caa], Parameters.[GerarAtdEncerrado_caa])
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)            
					Return aggregateParam
				End Get
			End Property
			
			Public ReadOnly Property [DescrAtd_caa]() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter([ColumnNames].[DescrAtd_caa], Parameters.[DescrAtd_caa])
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)            
					Return aggregateParam
				End Get
			End Property
			
			Public ReadOnly Property [UsrResp_caa]() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter([ColumnNames].[UsrResp_caa], Parameters.[UsrResp_caa])
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)            
					Return aggregateParam
				End Get
			End Property
			
			Private _clause as AggregateClause
		End Class
		#End Region	'End of TearOff's for Aggregate Clause
	
		
		''' <summary>
		''' Registers through TearOff on first use only, then returns the same parameter.
		''' </summary>
		Public ReadOnly Property [NumAcao_caa]() As AggregateParameter
			Get
				If (Me._NumAcao_caa_W Is Nothing) Then
					Me._NumAcao_caa_W = TearOff.[NumAcao_caa]
				End If
				Return Me._NumAcao_caa_W
			End Get
		End Property

		Public ReadOnly Property [CodigoCger_caa]() As AggregateParameter
			Get
				If (Me._CodigoCger_caa_W Is Nothing) Then
					Me._CodigoCger_caa_W = TearOff.[CodigoCger_caa]
				End If
				Return Me._CodigoCger_caa_W
			End Get
		End Property

		Public ReadOnly Property [NumCcm_caa]() As AggregateParameter
			Get
				If (Me._NumCcm_caa_W Is Nothing) Then
					Me._NumCcm_caa_W = TearOff.[NumCcm_caa]
				End If
				Return Me._NumCcm_caa_W
			End Get
		End Property

		Public ReadOnly Property [GerarAtdEncerrado_caa]() As AggregateParameter
			Get
				If (Me._GerarAtdEncerrado_caa_W Is Nothing) Then
					Me._GerarAtdEncerrado_caa_W = TearOff.[GerarAtdEncerrado_caa]
				End If
				Return Me._GerarAtdEncerrado_caa_W
			End Get
		End Property

		Public ReadOnly Property [DescrAtd_caa]() As AggregateParameter
			Get
				If (Me._DescrAtd_caa_W Is Nothing) Then
					Me._DescrAtd_caa_W = TearOff.[DescrAtd_caa]
				End If
				Return Me._DescrAtd_caa_W
			End Get
		End Property

		Public ReadOnly Property [UsrResp_caa]() As AggregateParameter
			Get
				If (Me._UsrResp_caa_W Is Nothing) Then
					Me._UsrResp_caa_W = TearOff.[UsrResp_caa]
				End If
				Return Me._UsrResp_caa_W
			End Get
		End Property

		
		Private _NumAcao_caa_W As AggregateParameter = Nothing
		Private _CodigoCger_caa_W As AggregateParameter = Nothing
		Private _NumCcm_caa_W As AggregateParameter = Nothing
		Private _GerarAtdEncerrado_caa_W As AggregateParameter = Nothing
		Private _DescrAtd_caa_W As AggregateParameter = Nothing
		Private _UsrResp_caa_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Clears the six cached aggregate parameters and flushes them from Query, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
			
		_NumAcao_caa_W = Nothing
		_CodigoCger_caa_W = Nothing
		_NumCcm_caa_W = Nothing
		_GerarAtdEncerrado_caa_W = Nothing
		_DescrAtd_caa_W = Nothing
		_UsrResp_caa_W = Nothing
			Me._entity.Query.FlushAggregateParameters
			
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	
	
	#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column; the typed properties pass these slots, with the column names, to
	''' the base GetField.
	''' </summary>
	Private Class MyFields
		Public Property [NumAcao_caa] As UAUADODB.Field
		Public Property [CodigoCger_caa] As UAUADODB.Field
		Public Property [NumCcm_caa] As UAUADODB.Field
		Public Property [GerarAtdEncerrado_caa] As UAUADODB.Field
		Public Property [DescrAtd_caa] As UAUADODB.Field
		Public Property [UsrResp_caa] As UAUADODB.Field
	End Class	
	#End Region	
	
	#Region "Active Fields"
		
		
		''' <summary>
		''' A single MyFields instance per entity, shared by every typed property getter and setter.
		''' </summary>
		Dim fields As New MyFields()
	#End Region	
	
	
		
#Region "JoinClause Inner Class"
	''' <summary>
	''' Wraps one JoinParameter. Conditions are held in its JoinConditions dictionary, keyed by
	''' column text, so separate wrappers over the same JoinParameter see the same conditions.
	''' </summary>
	<ComVisible(False)> _
		Public Class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' The tear-off gets the JoinParameter itself, not this wrapper, so conditions it adds go
		''' straight into the shared dictionary.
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
		''' Forwards to the JoinParameter; the column is added to the result columns taken from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub		
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the dictionary and the cached conditions together, so the next property access
		''' creates fresh conditions instead of returning ones already removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._NumAcao_caa_J = Nothing
			Me._CodigoCger_caa_J = Nothing
			Me._NumCcm_caa_J = Nothing
			Me._GerarAtdEncerrado_caa_J = Nothing
			Me._DescrAtd_caa_J = Nothing
			Me._UsrResp_caa_J = Nothing
		End Sub
		
		''' <summary>
		''' This method add Joins conditions.
		''' </summary>
		''' <param name="ColumnParameter">
		''' The parameter passed here MUST be a Column class Parameter. It is used for naming the parameters!
		''' </param>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional	Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim column As String
			
			If FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@","")
			Else
				column = ("[" _
						+ (FromJoinClause._joinparameter.JoinedAlias + ("].[" _
									+ (ColumnParameter.Name.Replace("@","") + "]"))))
			End If
			
			If (Me._joinparameter.JoinConditions.ContainsKey(column) = true) Then
				Return Me._joinparameter.JoinConditions.Item(column)
			End If
				
			' The new condition is added under the computed column text, which is the key checked
			' above, so repeat calls with the same column return it.
			Dim condition As JoinCondition = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)            
			Me._joinparameter.AddJoinCondition(condition)            
			Return condition
		End Function			
		
		''' <summary>
		''' Cached per wrapper; the first access goes through TearOff, which reuses any condition
		''' already in the dictionary under the bare column name.
		''' </summary>
		Public ReadOnly Property [NumAcao_caa]() As JoinCondition
			Get
				If _NumAcao_caa_J Is Nothing Then
					_NumAcao_caa_J = TearOff.[NumAcao_caa]
				End If
				Return _NumAcao_caa_J
			End Get
		End Property
		
		Public ReadOnly Property [CodigoCger_caa]() As JoinCondition
			Get
				If _CodigoCger_caa_J Is Nothing Then
					_CodigoCger_caa_J = TearOff.[CodigoCger_caa]
				End If
				Return _CodigoCger_caa_J
			End Get
		End Property
		
		Public ReadOnly Property [NumCcm_caa]() As JoinCondition
			Get
				If _NumCcm_caa_J Is Nothing Then
					_NumCcm_caa_J = TearOff.[NumCcm_caa]
				End If
				Return _NumCcm_caa_J
			End Get
		End Property
		
		Public ReadOnly Property [GerarAtdEncerrado_caa]() As JoinCondition
			Get
				If _GerarAtdEncerrado_caa_J Is Nothing Then
					_GerarAtdEncerrado_caa_J = TearOff.[GerarAtdEncerrado_caa]
				End If
				Return _GerarAtdEncerrado_caa_J
			End Get
		End Property
		
		Public ReadOnly Property [DescrAtd_caa]() As JoinCondition
			Get
				If _DescrAtd_caa_J Is Nothing Then
					_DescrAtd_caa_J = TearOff.[DescrAtd_caa]
				End If
				Return _DescrAtd_caa_J
			End Get
		End Property
		
		Public ReadOnly Property [UsrResp_caa]() As JoinCondition
			Get
				If _UsrResp_caa_J Is Nothing Then
					_UsrResp_caa_J = TearOff.[UsrResp_caa]
				End If
				Return _UsrResp_caa_J
			End Get
		End Property
		
		#Region "TearOff's"
		''' <summary>
		''' Each property first looks up the bare column name, the same text AddJoinCondition uses
		''' when FromJoinClause is Nothing. If the name is found, that condition is returned.
		''' Otherwise a new Equal condition tagged with the table name is created and added.
		''' </summary>
		<ComVisible(False)> _
			Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
		
			Public ReadOnly Property [NumAcao_caa]() As JoinCondition
				Get
					Dim condition As JoinCondition
					' Returning the existing entry keeps one condition per column, even when
					' several JoinClause wrappers are created for the same alias.
					If (Me._clause.JoinConditions.ContainsKey("NumAcao_caa") = True) Then
						Return Me._clause.JoinConditions.Item("NumAcao_caa")
					End If
					condition = New JoinCondition([ColumnNames].[NumAcao_caa], Parameters.[NumAcao_caa], "", WhereParameter.Operand.Equal, false, Nothing, "ConfigAtendimentoAutomatico")
					Me._clause.AddJoinCondition(condition)            
					Return condition
				End Get
			End Property
			
			Public ReadOnly Property [CodigoCger_caa]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("CodigoCger_caa") = True) Then
						Return Me._clause.JoinConditions.Item("CodigoCger_caa")
					End If
					condition = New JoinCondition([ColumnNames].[CodigoCger_caa], Parameters.[CodigoCger_caa], "", WhereParameter.Operand.Equal, false, Nothing, "ConfigAtendimentoAutomatico")
					Me._clause.AddJoinCondition(condition)            
					Return condition
				End Get
			End Property
			
			Public ReadOnly Property [NumCcm_caa]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("NumCcm_caa") = True) Then
						Return Me._clause.JoinConditions.Item("NumCcm_caa")
					End If
					condition = New JoinCondition([ColumnNames].[NumCcm_caa], Parameters.[NumCcm_caa], "", WhereParameter.Operand.Equal, false, Nothing, "ConfigAtendimentoAutomatico")
					Me._clause.AddJoinCondition(condition)            
					Return condition
				End Get
			End Property
			
			Public ReadOnly Property [GerarAtdEncerrado_caa]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("GerarAtdEncerrado_caa") = True) Then
						Return Me._clause.JoinConditions.Item("GerarAtdEncerrado_caa")
					End If
					condition = New JoinCondition([ColumnNames].[GerarAtdEncerrado_caa], Parameters.[GerarAtdEncerrado_caa], "", WhereParameter.Operand.Equal, false, Nothing, "ConfigAtendimentoAutomatico")
					Me._clause.AddJoinCondition(condition)            
					Return condition
				End Get
			End Property
			
			Public ReadOnly Property [DescrAtd_caa]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("DescrAtd_caa") = True) Then
						Return Me._clause.JoinConditions.Item("DescrAtd_caa")
					End If
					condition = New JoinCondition([ColumnNames].[DescrAtd_caa], Parameters.[DescrAtd_caa], "", WhereParameter.Operand.Equal, false, Nothing, "ConfigAtendimentoAutomatico")
					Me._clause.AddJoinCondition(condition)            
					Return condition
				End Get
			End Property
			
			Public ReadOnly Property [UsrResp_caa]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("UsrResp_caa") = True) Then
						Return Me._clause.JoinConditions.Item("UsrResp_caa")
					End If
					condition = New JoinCondition([ColumnNames].[UsrResp_caa], Parameters.[UsrResp_caa], "", WhereParameter.Operand.Equal, false, Nothing, "ConfigAtendimentoAutomatico")
					Me._clause.AddJoinCondition(condition)            
					Return condition
				End Get
			End Property
			
			Private _clause As JoinParameter
		End Class
		#End Region	'End of TearOff's for JoinClause
		
		
		Private _NumAcao_caa_J As JoinCondition = Nothing
		Private _CodigoCger_caa_J As JoinCondition = Nothing
		Private _NumCcm_caa_J As JoinCondition = Nothing
		Private _GerarAtdEncerrado_caa_J As JoinCondition = Nothing
		Private _DescrAtd_caa_J As JoinCondition = Nothing
		Private _UsrResp_caa_J As JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		End Class

	''' <summary>
	''' Created on the first access and handed to Query.SetJoins once; later reads return the same
	''' proxy, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
	Get
		If IsNothing(_joins) Then
			_joins = new JoinsProxy()
			Me.Query.SetJoins(Me._joins)
		End If
		
		Return _joins
	End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
	#End Region	


	''' <summary>
	''' Runs only the not-null check; the Catch rethrows with a bare Throw, so the original
	''' exception and its stack reach the caller unchanged.
	''' </summary>
	Private Sub ValidaDados( ByVal objConfigAtendimentoAutomaticoInfo As ConfigAtendimentoAutomaticoInfo)
	
		Try
    		
			ValidaDadosNotNull(objConfigAtendimentoAutomaticoInfo)	
			

		
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub
	
	Private Sub ValidaDELETE( ByVal NumAcao_caa As System.Int32)
		
	End Sub	
			
	''' <summary>
	''' Gathers every missing required field before throwing, so one exception names all of them.
	''' For example, if both fields are Nothing the list is "CodigoCger_caa,DescrAtd_caa," with a
	''' trailing comma. Only these two columns are checked; UsrResp_caa may be Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull( ByVal objConfigAtendimentoAutomaticoInfo As ConfigAtendimentoAutomaticoInfo)
	
		Dim strNotNullFields As String = ""
		
		Try

			If objConfigAtendimentoAutomaticoInfo.CodigoCger_caa Is Nothing Then
				strNotNullFields &=  "CodigoCger_caa,"
			End If

			If objConfigAtendimentoAutomaticoInfo.DescrAtd_caa Is Nothing Then
				strNotNullFields &=  "DescrAtd_caa,"
			End If


			If strNotNullFields <> "" Then
				Throw New ExceptionValoresInvalidos("",strNotNullFields)
			End If
			
		Catch ex As Exception
			Throw 
		End Try
			
	End Sub		


	''' <summary>
	''' Works as an upsert on the loaded rows. If rows exist, FindByPrimaryKey searches for the key,
	''' and a row is appended only when the search ends at EOF; otherwise the found row is
	''' overwritten. With no rows, a new row is always appended.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigAtendimentoAutomaticoInfo As ConfigAtendimentoAutomaticoInfo)
 		
 		Try	 	
       		ValidaDados(objConfigAtendimentoAutomaticoInfo)
			
			If (MyBase.RowCount <> 0) Then
						
				MyBase.FindByPrimaryKey(objConfigAtendimentoAutomaticoInfo)
				
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
					
			Else
					
				MyBase.AddNew()
				
			End If
			
	 		' The key and required fields are copied as they are; validation has already rejected
	 		' a Nothing CodigoCger_caa or DescrAtd_caa.
	 		Me.[NumAcao_caa] = objConfigAtendimentoAutomaticoInfo.[NumAcao_caa]
	 		Me.[CodigoCger_caa] = objConfigAtendimentoAutomaticoInfo.[CodigoCger_caa]
	 		Me.[NumCcm_caa] = objConfigAtendimentoAutomaticoInfo.[NumCcm_caa]
	 		Me.[GerarAtdEncerrado_caa] = objConfigAtendimentoAutomaticoInfo.[GerarAtdEncerrado_caa]
	 		Me.[DescrAtd_caa] = objConfigAtendimentoAutomaticoInfo.[DescrAtd_caa]
	 		' A NULL UsrResp_caa in the Info object is carried over as a column NULL instead of
	 		' being assigned through the typed setter.
	 		If objConfigAtendimentoAutomaticoInfo.IsColumnNull(objConfigAtendimentoAutomaticoInfo.ColumnNames().[UsrResp_caa]) Then
				MyBase.SetColumnNull(objConfigAtendimentoAutomaticoInfo.ColumnNames().[UsrResp_caa])
			Else
				Me.[UsrResp_caa] = objConfigAtendimentoAutomaticoInfo.[UsrResp_caa]
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Validation runs first, so an Info object missing a required field throws before the base
	''' Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objConfigAtendimentoAutomaticoInfo As ConfigAtendimentoAutomaticoInfo)
		
		Try
			ValidaDados(objConfigAtendimentoAutomaticoInfo)
			MyBase.Insert(objConfigAtendimentoAutomaticoInfo)
			
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Applies the same validation as Insert before handing the object to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objConfigAtendimentoAutomaticoInfo As ConfigAtendimentoAutomaticoInfo)
		
		Try
			ValidaDados(objConfigAtendimentoAutomaticoInfo)
			MyBase.Alter(objConfigAtendimentoAutomaticoInfo)
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Wraps the key in a new Info object that has only NumAcao_caa set, then defers to the Info
	''' overload, which needs only the key.
	''' </summary>
	Public Sub Delete(ByVal NumAcao_caa As System.Int32)
		
		Try
   			ValidaDELETE(NumAcao_caa)
   			Dim objConfigAtendimentoAutomaticoInfo As New ConfigAtendimentoAutomaticoInfo		
			objConfigAtendimentoAutomaticoInfo.NumAcao_caa = NumAcao_caa
			Delete(objConfigAtendimentoAutomaticoInfo)
				
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the same row from any loaded set so the cursor
	''' stops showing it.
	''' </summary>
	Public Sub Delete(ByVal objConfigAtendimentoAutomaticoInfo As ConfigAtendimentoAutomaticoInfo)

		 Dim objConfigAtendimentoAutomatico As New ConfigAtendimentoAutomatico
		
		Try
			ValidaDELETE(objConfigAtendimentoAutomaticoInfo.NumAcao_caa)
			MyBase.Delete(objConfigAtendimentoAutomaticoInfo)
			
			If(MyBase.RowCount <> 0) Then
				
				' FindByPrimaryKey below moves the cursor, so the position and filter are saved
				' here and restored after the local row is removed.
				MyBase.ArmazenarPosicaoEFiltro()
					
				' Only the key is copied into the search object, so the search depends on
				' NumAcao_caa alone.
				Dim ConfigAtendimentoAutomaticoInfoDel As New ConfigAtendimentoAutomaticoInfo
				ConfigAtendimentoAutomaticoInfoDel.NumAcao_caa = objConfigAtendimentoAutomaticoInfo.NumAcao_caa
				MyBase.FindByPrimaryKey(ConfigAtendimentoAutomaticoInfoDel)
					
				If Not Me.DefaultView.EOF Then
					' Deletes and accepts only the current row, so other pending changes in the
					' view are left as they are.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				MyBase.RestaurarPosicaoFiltro()
			
			End If     

		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Copies the current row into a new Info object. A NULL UsrResp_caa is not read and keeps the
	''' Info object's default.
	''' </summary>
	Public Function GetInfoData() As ConfigAtendimentoAutomaticoInfo

		Dim objConfigAtendimentoAutomaticoInfo As ConfigAtendimentoAutomaticoInfo
		objConfigAtendimentoAutomaticoInfo = New ConfigAtendimentoAutomaticoInfo()
		' When the view has no current row (EOF or BOF), a new Info object with default
		' values is returned instead of reading the fields.
		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then Return objConfigAtendimentoAutomaticoInfo	
		objConfigAtendimentoAutomaticoInfo.NumAcao_caa = Me.[NumAcao_caa]
		objConfigAtendimentoAutomaticoInfo.CodigoCger_caa = Me.[CodigoCger_caa]
		objConfigAtendimentoAutomaticoInfo.NumCcm_caa = Me.[NumCcm_caa]
		objConfigAtendimentoAutomaticoInfo.GerarAtdEncerrado_caa = Me.[GerarAtdEncerrado_caa]
		objConfigAtendimentoAutomaticoInfo.DescrAtd_caa = Me.[DescrAtd_caa]
		
		If Not MyBase.IsColumnNull(ColumnNames.[UsrResp_caa]) Then
			objConfigAtendimentoAutomaticoInfo.UsrResp_caa = Me.[UsrResp_caa]
		End If
		
		Return objConfigAtendimentoAutomaticoInfo
		
	End Function
	
	
	#Region "String Properties"
			
	
	''' <summary>
	''' Each parameter name is "@" plus the column name. GetInsertCommand and AddJoinCondition strip
	''' the "@" to get column names, so the two must stay aligned. Sizes are 30, 4000 and 8 for the
	''' VarChar columns and 0 for Int and Bit.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters		
		
		
		Public Shared ReadOnly Property [NumAcao_caa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAcao_caa", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property [CodigoCger_caa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoCger_caa", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property [NumCcm_caa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCcm_caa", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property [GerarAtdEncerrado_caa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GerarAtdEncerrado_caa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property [DescrAtd_caa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescrAtd_caa", System.Data.SqlDbType.VarChar, 4000)
			End Get
		End Property
		
		Public Shared ReadOnly Property [UsrResp_caa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrResp_caa", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
	End Class
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties, which COM callers can read;
	''' ColumnNamesCOM returns one cached instance.
	''' </summary>
	<ComClass()> _
	Public Class [ConfigAtendimentoAutomaticoColumnNames]
		
		Public ReadOnly Property [NumAcao_caa]() As String
			Get
				Return ColumnNames.[NumAcao_caa]
			End Get
		End Property
		
		
		
		Public ReadOnly Property [CodigoCger_caa]() As String
			Get
				Return ColumnNames.[CodigoCger_caa]
			End Get
		End Property
		
		
		
		Public ReadOnly Property [NumCcm_caa]() As String
			Get
				Return ColumnNames.[NumCcm_caa]
			End Get
		End Property
		
		
		
		Public ReadOnly Property [GerarAtdEncerrado_caa]() As String
			Get
				Return ColumnNames.[GerarAtdEncerrado_caa]
			End Get
		End Property
		
		
		
		Public ReadOnly Property [DescrAtd_caa]() As String
			Get
				Return ColumnNames.[DescrAtd_caa]
			End Get
		End Property
		
		
		
		Public ReadOnly Property [UsrResp_caa]() As String
			Get
				Return ColumnNames.[UsrResp_caa]
			End Get
		End Property
		
		
		
	End Class
	
	''' <summary>
	''' The column-name constants used by the typed properties, the s_ NULL checks and every Where,
	''' Aggregate and Join parameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const [NumAcao_caa] As String = "NumAcao_caa"
		Public Const [CodigoCger_caa] As String = "CodigoCger_caa"
		Public Const [NumCcm_caa] As String = "NumCcm_caa"
		Public Const [GerarAtdEncerrado_caa] As String = "GerarAtdEncerrado_caa"
		Public Const [DescrAtd_caa] As String = "DescrAtd_caa"
		Public Const [UsrResp_caa] As String = "UsrResp_caa"
		
	End Class	
	#End Region
	
	''' <summary>
	''' Keyed by joined alias; SetJoins in the Joins property links it to the entity's Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		Public Sub New()
			MyBase.New()      
		End Sub

		''' <summary>
		''' Returns a new JoinClause wrapper on each call, or Nothing when the alias is absent. The
		''' wrapper's cached condition fields do not carry over between indexer calls, but the
		''' conditions themselves stay in the shared JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If (MyBase.Contains(JoinedAlias) = True) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			End If
			
			Return Nothing
		End Get
		End Property      
	End Class

End Class
