' Maps the CobrancaPadrao table, keyed by Banco_cbp and TipoCobranca_cbp, onto a SqlClientEntity.
' Typed and string properties read and write the four columns of the current row, and LoadAll and
' LoadByPrimaryKey fill the entity from SQL text. Nested Where, Aggregate and Joins builders
' register WhereParameter, AggregateParameter and JoinCondition objects with the entity's Query,
' caching one per column after first use until the matching reset or clear. The Parameters class
' supplies every typed parameter: CreateParameters appends all four in a fixed order for insert
' and update, while the delete and key-load paths use only the two key parameters. The Info-based
' AddNew, Insert and Alter validate first, and AddNew and Delete also keep the loaded rows in step
' with the requested change.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Public MustInherit Class _CobrancaPadrao		
	Inherits SqlClientEntity

	Public Sub New()
           ' QuerySource is the table name that LoadAll, LoadByPrimaryKey and the insert, update
           ' and delete builders splice into their SQL, so it must be set before any of them run.
           Me.QuerySource = "CobrancaPadrao"
       End Sub

	#Region "AddNew"
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#End Region	

	#Region "LoadAll"
	Public Function LoadAll() As Boolean
		Dim args As ListDictionary = Nothing			
		' Loads every row with a plain SELECT and no parameters; unlike the other statements here,
		' the table name is not wrapped in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, args, CommandTypeEnum.adCmdText)
	End Function		
	#End Region

	#Region "LoadByPrimaryKey"
	''' <summary>
	''' Both key values go into the parameter list keyed by their Parameter objects, and the same
	''' list is passed to LoadFromSql, so values and declarations come from one source.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_cbp As Int16, ByVal TipoCobranca_cbp As Byte) As Boolean

		Dim parms As ListDictionary = New ListDictionary
           Dim where As String = ""

           parms.Add(_CobrancaPadrao.Parameters.Banco_cbp, Banco_cbp)
           parms.Add(_CobrancaPadrao.Parameters.TipoCobranca_cbp, TipoCobranca_cbp)

		Dim def As String
		' The text built from the parameter list is put in front of the SELECT, so the statement
		' sent carries its own parameter declarations ahead of the query.
		def = UAUADODBUtil.CriaDeclaracaoParametros(parms)				

		Dim sql As String
		' where is always empty here, so the WHERE condition comes entirely from
		' GetWherePrimaryKey.
		sql = def + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where + GetWherePrimaryKey()	

		Return MyBase.LoadFromSql(sql, parms, CommandTypeEnum.adCmdText)            
       End Function
	#End Region		

	#Region "ColumnNames"
	''' <summary>
	''' Column names as constants for .NET callers; each value equals its property name and, once
	''' "@" is stripped, the name of the matching entry in Parameters.
	''' </summary>
	<ComVisibleAttribute(False)>Public Class ColumnNames
		
		Public Const Banco_cbp As String = "Banco_cbp"
		Public Const TipoCobranca_cbp As String = "TipoCobranca_cbp"
		Public Const DescrPadrao_cbp As String = "DescrPadrao_cbp"
		Public Const Status_cbp As String = "Status_cbp"

	End Class
	#End Region	

	#Region "ColumnNamesCOM"
	''' <summary>
	''' COM-visible mirror of ColumnNames: each read-only property returns the same constant, since
	''' COM clients cannot reach the shared constants directly.
	''' </summary>
	<ComClassAttribute()> Public Class CobrancaPadraoColumnNames

		Public ReadOnly Property Banco_cbp() As String
			Get
				Return _CobrancaPadrao.ColumnNames.Banco_cbp
			End Get
		End Property
		Public ReadOnly Property TipoCobranca_cbp() As String
			Get
				Return _CobrancaPadrao.ColumnNames.TipoCobranca_cbp
			End Get
		End Property
		Public ReadOnly Property DescrPadrao_cbp() As String
			Get
				Return _CobrancaPadrao.ColumnNames.DescrPadrao_cbp
			End Get
		End Property
		Public ReadOnly Property Status_cbp() As String
			Get
				Return _CobrancaPadrao.ColumnNames.Status_cbp
			End Get
		End Property

	End Class

	''' <summary>
	''' Created on the first ColumnNamesCOM call and returned on every later call, so COM callers
	''' share one instance per entity.
	''' </summary>
	Private Shadows hv As CobrancaPadraoColumnNames

	Public Function ColumnNamesCOM() As CobrancaPadraoColumnNames
		If hv Is Nothing Then
			hv = New CobrancaPadraoColumnNames()
		End If

		Return hv
	End Function

	#End Region	

	#Region "Properties"
	''' <summary>
	''' Typed accessors use Int16 for the SmallInt key and Byte for the TinyInt columns, matching
	''' the types declared in Parameters; each passes its Field slot and column name to GetField.
	''' </summary>
	Public Overridable Property Banco_cbp() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.Banco_cbp, ColumnNames.Banco_cbp))
		End Get
		Set(value as Int16)				
			MyBase.SetShort(Me.GetField(fields.Banco_cbp, ColumnNames.Banco_cbp), value)				
		End Set
	End Property
	Public Overridable Property TipoCobranca_cbp() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.TipoCobranca_cbp, ColumnNames.TipoCobranca_cbp))
		End Get
		Set(value as Byte)				
			MyBase.SetByte(Me.GetField(fields.TipoCobranca_cbp, ColumnNames.TipoCobranca_cbp), value)				
		End Set
	End Property
	Public Overridable Property DescrPadrao_cbp() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.DescrPadrao_cbp, ColumnNames.DescrPadrao_cbp))
		End Get
		Set(value as String)				
			MyBase.SetString(Me.GetField(fields.DescrPadrao_cbp, ColumnNames.DescrPadrao_cbp), value)				
		End Set
	End Property
	Public Overridable Property Status_cbp() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.Status_cbp, ColumnNames.Status_cbp))
		End Get
		Set(value as Byte)				
			MyBase.SetByte(Me.GetField(fields.Status_cbp, ColumnNames.Status_cbp), value)				
		End Set
	End Property

	''' <summary>
	''' String forms of the columns: a null column reads as String.Empty, and assigning String.Empty
	''' sets the column to null instead of converting it.
	''' </summary>
	Public Overridable Property s_Banco_cbp() As String
		Get				
			If MyBase.IsColumnNull(CobrancaPadrao.ColumnNames.Banco_cbp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.Banco_cbp, ColumnNames.Banco_cbp))	
			End If				
		End Get
		Set(Value As String)				
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also sets the column to null; any other text goes through SetShortAsString and then
			' the typed setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(CobrancaPadrao.ColumnNames.Banco_cbp)		
			Else
				Me.Banco_cbp = MyBase.SetShortAsString(Value)						
			End If							
		End Set
	End Property
	Public Overridable Property s_TipoCobranca_cbp() As String
		Get
			If MyBase.IsColumnNull(CobrancaPadrao.ColumnNames.TipoCobranca_cbp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.TipoCobranca_cbp, ColumnNames.TipoCobranca_cbp))	
			End If
		End Get
		Set(Value As String)				
			If String.Empty = Value Then
				MyBase.SetColumnNull(CobrancaPadrao.ColumnNames.TipoCobranca_cbp)		
			Else
				Me.TipoCobranca_cbp = MyBase.SetByteAsString(Value)						
			End If							
		End Set
	End Property
	Public Overridable Property s_DescrPadrao_cbp() As String
		Get
			If MyBase.IsColumnNull(CobrancaPadrao.ColumnNames.DescrPadrao_cbp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.DescrPadrao_cbp, ColumnNames.DescrPadrao_cbp))	
			End If
		End Get
		Set(Value As String)				
			If String.Empty = Value Then
				MyBase.SetColumnNull(CobrancaPadrao.ColumnNames.DescrPadrao_cbp)		
			Else
				Me.DescrPadrao_cbp = MyBase.SetStringAsString(Value)						
			End If							
		End Set
	End Property
	Public Overridable Property s_Status_cbp() As String
		Get
			If MyBase.IsColumnNull(CobrancaPadrao.ColumnNames.Status_cbp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.Status_cbp, ColumnNames.Status_cbp))	
			End If
		End Get
		Set(Value As String)				
			If String.Empty = Value Then
				MyBase.SetColumnNull(CobrancaPadrao.ColumnNames.Status_cbp)		
			Else
				Me.Status_cbp = MyBase.SetByteAsString(Value)						
			End If							
		End Set
	End Property

	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Built on first read and kept for the life of the entity, so per-column cached parameters
	''' survive between reads.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
	Get
		If _whereClause Is Nothing THen
			_whereClause = New WhereClause(Me)
		End If
		Return _whereClause
	End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
	
	''' <summary>
	''' Each column property registers an equality WhereParameter once and then returns that cached
	''' object, so reading it again changes the same filter rather than adding another.
	''' </summary>
	<ComVisibleAttribute(False)>Public Class WhereClause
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

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike the cached properties of WhereClause, each read here creates and registers a new
		''' WhereParameter, so two reads give two separate conditions on the same column, for
		''' example a lower and an upper bound.
		''' </summary>
		<ComVisibleAttribute(False)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Banco_cbp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cbp, Parameters.Banco_cbp, WhereParameter.Operand.Equal)
					' The parameter is added to the owning entity's Query under its QuerySource,
					' which is how the condition reaches the generated statement.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cbp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCobranca_cbp, Parameters.TipoCobranca_cbp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrPadrao_cbp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrPadrao_cbp, Parameters.DescrPadrao_cbp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_cbp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_cbp, Parameters.Status_cbp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Later reads return the parameter cached here without touching Query again, until
		''' WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Banco_cbp() As WhereParameter 
			Get
				If _Banco_cbp_W Is Nothing Then
					_Banco_cbp_W = TearOff.Banco_cbp
				End If
				Return _Banco_cbp_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cbp() As WhereParameter 
			Get
				If _TipoCobranca_cbp_W Is Nothing Then
					_TipoCobranca_cbp_W = TearOff.TipoCobranca_cbp
				End If
				Return _TipoCobranca_cbp_W
			End Get
		End Property

		Public ReadOnly Property DescrPadrao_cbp() As WhereParameter 
			Get
				If _DescrPadrao_cbp_W Is Nothing Then
					_DescrPadrao_cbp_W = TearOff.DescrPadrao_cbp
				End If
				Return _DescrPadrao_cbp_W
			End Get
		End Property

		Public ReadOnly Property Status_cbp() As WhereParameter 
			Get
				If _Status_cbp_W Is Nothing Then
					_Status_cbp_W = TearOff.Status_cbp
				End If
				Return _Status_cbp_W
			End Get
		End Property


		Private _Banco_cbp_W As WhereParameter = Nothing
		Private _TipoCobranca_cbp_W As WhereParameter = Nothing
		Private _DescrPadrao_cbp_W As WhereParameter = Nothing
		Private _Status_cbp_W As WhereParameter = Nothing

		''' <summary>
		''' Caches and the query's where list are cleared together; clearing only the caches would
		''' leave the old filters in Query, and flushing only Query would leave properties returning
		''' parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Banco_cbp_W = Nothing
			_TipoCobranca_cbp_W = Nothing
			_DescrPadrao_cbp_W = Nothing
			_Status_cbp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class		

	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Built once on first read, like Where, so cached aggregate parameters persist across reads.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
	Get
		If _aggregateClause Is Nothing THen
			_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
	End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	<ComVisibleAttribute(False)>Public Class AggregateClause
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

		''' <summary>
		''' Each read builds and registers a new AggregateParameter for the column; the cached
		''' properties of AggregateClause call this only once per column.
		''' </summary>
		<ComVisibleAttribute(False)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Banco_cbp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cbp, Parameters.Banco_cbp)
					Me._clause._entity.Query.AddAggregateParameter(where)						
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cbp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobranca_cbp, Parameters.TipoCobranca_cbp)
					Me._clause._entity.Query.AddAggregateParameter(where)						
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrPadrao_cbp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrPadrao_cbp, Parameters.DescrPadrao_cbp)
					Me._clause._entity.Query.AddAggregateParameter(where)						
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_cbp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_cbp, Parameters.Status_cbp)
					Me._clause._entity.Query.AddAggregateParameter(where)						
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Returns the cached AggregateParameter, registering one through TearOff only on first
		''' read after construction or AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Banco_cbp() As AggregateParameter 
			Get
				If _Banco_cbp_W Is Nothing Then
					_Banco_cbp_W = TearOff.Banco_cbp
				End If
				Return _Banco_cbp_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cbp() As AggregateParameter 
			Get
				If _TipoCobranca_cbp_W Is Nothing Then
					_TipoCobranca_cbp_W = TearOff.TipoCobranca_cbp
				End If
				Return _TipoCobranca_cbp_W
			End Get
		End Property

		Public ReadOnly Property DescrPadrao_cbp() As AggregateParameter 
			Get
				If _DescrPadrao_cbp_W Is Nothing Then
					_DescrPadrao_cbp_W = TearOff.DescrPadrao_cbp
				End If
				Return _DescrPadrao_cbp_W
			End Get
		End Property

		Public ReadOnly Property Status_cbp() As AggregateParameter 
			Get
				If _Status_cbp_W Is Nothing Then
					_Status_cbp_W = TearOff.Status_cbp
				End If
				Return _Status_cbp_W
			End Get
		End Property

		Private _Banco_cbp_W As AggregateParameter = Nothing
		Private _TipoCobranca_cbp_W As AggregateParameter = Nothing
		Private _DescrPadrao_cbp_W As AggregateParameter = Nothing
		Private _Status_cbp_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the four cached parameters and flushes all aggregate parameters from Query, so the
		''' next property read registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Banco_cbp_W = Nothing
			_TipoCobranca_cbp_W = Nothing
			_DescrPadrao_cbp_W = Nothing
			_Status_cbp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class	

	#End Region	

	#Region "Fields Collection"
	''' <summary>
	''' Holds one Field slot per column; the typed properties hand each slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()	
	Private Class MyFields
		Public Property Banco_cbp() As Field
			Get
				Return Me._Banco_cbp
			End Get
			Set (Value As Field)
				Me._Banco_cbp = Value
			End Set
		End Property
		Public Property TipoCobranca_cbp() As Field
			Get
				Return Me._TipoCobranca_cbp
			End Get
			Set (Value As Field)
				Me._TipoCobranca_cbp = Value
			End Set
		End Property
		Public Property DescrPadrao_cbp() As Field
			Get
				Return Me._DescrPadrao_cbp
			End Get
			Set (Value As Field)
				Me._DescrPadrao_cbp = Value
			End Set
		End Property
		Public Property Status_cbp() As Field
			Get
				Return Me._Status_cbp
			End Get
			Set (Value As Field)
				Me._Status_cbp = Value
			End Set
		End Property

		Private _Banco_cbp As Field
		Private _TipoCobranca_cbp As Field
		Private _DescrPadrao_cbp As Field
		Private _Status_cbp As Field


	End Class
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each shared property calls the factory on every read, so callers receive a parameter object
	''' from a fresh call rather than a stored one; names carry "@", which GetInsertCommand strips
	''' to get column names.
	''' </summary>
	<ComVisibleAttribute(False)>Public class Parameters 
	
		Public Shared ReadOnly Property Banco_cbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_cbp", SqlDbType.SmallInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property TipoCobranca_cbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_cbp", SqlDbType.TinyInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property DescrPadrao_cbp As Parameter
			Get
				' Only the description has a length, 50; the numeric parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@DescrPadrao_cbp", SqlDbType.VarChar, 50)
			End Get
		End Property		
		
		Public Shared ReadOnly Property Status_cbp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_cbp", SqlDbType.TinyInt, 0)
			End Get
		End Property					
	End Class	
	#End Region	

	#Region "Helper Functions"
	
	#Region "GetInsertCommand"
	''' <summary>
	''' Column list and placeholders are both built from the parameters CreateParameters appends, so
	''' adding a column there extends the INSERT automatically.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			
		Dim cmd As Command = New Command()
		Dim parms As StringBuilder = New StringBuilder()
		Dim vals As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText				
		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			parms.Append("[")
			' Stripping "@" turns "@Banco_cbp" into the bracketed column [Banco_cbp], so parameter
			' names must equal column names apart from that prefix.
			parms.Append(p.Name.Replace("@", ""))
			parms.Append("],")
			vals.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma; with the four parameters this gives
		' INSERT INTO [CobrancaPadrao]
		' ([Banco_cbp],[TipoCobranca_cbp],[DescrPadrao_cbp],[Status_cbp]) VALUES (?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			 Me.QuerySource, parms.ToString(0, parms.Length - 1), vals.ToString(0, vals.Length - 1))

		Return cmd	
	End Function
	#End Region

	
	#Region "GetUpdateCommand"
	''' <summary>
	''' Uses the same four parameters in the same order as the insert and leaves the SQL text to
	''' GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overloads Overrides Function GetUpdateCommand() as UAUADODB.Command
		Dim cmd As Command = New Command() 
		cmd.CommandType = CommandTypeEnum.adCmdText			
		CreateParameters(cmd)				
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function
	#End Region			
		
	#Region "GetDeleteCommand"
	''' <summary>
	''' Only the two key parameters are appended, so the delete statement can match solely on the
	''' primary key.
	''' </summary>
	Protected Overloads Overrides Function GetDeleteCommand() as UAUADODB.Command
		Dim parms As StringBuilder  = New StringBuilder()		
		
		Dim cmd As Command = New Command() 
		cmd.CommandType = CommandTypeEnum.adCmdText		
		
		cmd.Parameters.append(Parameters.Banco_cbp)
		cmd.Parameters.append(Parameters.TipoCobranca_cbp)
		' The declaration text for the appended parameters starts the command, and the DELETE is
		' concatenated after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
		
		Return cmd																			
	End Function		
	#End Region	

	#Region "CreateParameters"
	''' <summary>
	''' The order here fixes the column order of the INSERT and the order of its positional ?
	''' placeholders, so it must not be changed independently of how values are bound.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Banco_cbp)
		cmd.Parameters.Append(Parameters.TipoCobranca_cbp)
		cmd.Parameters.Append(Parameters.DescrPadrao_cbp)
		cmd.Parameters.Append(Parameters.Status_cbp)
	End Sub
	#End Region

	#Region "GetPrimaryKeyFields"
	''' <summary>
	''' Must list the same two columns that LoadByPrimaryKey and GetDeleteCommand take as
	''' parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New string() {"Banco_cbp", "TipoCobranca_cbp"}			
	End Function
	#End Region	

	#End Region

	#Region "Donnot Generate"
	''' <summary>
	''' Positions the cursor on zero-based row Index by rewinding and stepping forward; Index 2
	''' means two MoveNext calls, landing on the third row. Values at or below zero stay on the
	''' first row. Values at or beyond RowCount step RowCount - 1 times, to the last row.
	''' </summary>
	Public Sub Item (ByVal Index As Integer) 
		Dim i As Integer
		
		If Index >= Me.RowCount Then
			Me.Rewind
			' With RowCount 0 this loop runs from 0 to -2 and does nothing, so the cursor is
			' simply rewound.
			For i=0 To Me.RowCount - 2
				Me.MoveNext
			Next
			Exit Sub
		End If
		
		If Index <= 0 Then
			Me.Rewind
			Exit Sub
		End If

		Me.Rewind
		For i=0 To Index - 1
			Me.MoveNext
		Next
		
	End Sub
	
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once; later reads return the same
	''' registered proxy.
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
	
	Private _joins As JoinsProxy = Nothing
	
	<ComVisibleAttribute(False)>Public class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check before use; a known alias
		''' gets a new JoinClause around the stored JoinParameter on every lookup.
		''' </summary>
		Public Default ReadOnly Property [Get](ByVal JoinedAlias As String) As JoinClause
			Get		
				If MyBase.Contains(JoinedAlias) THen
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Because each alias lookup builds a new JoinClause, its cached condition fields last only as
	''' long as that object; the JoinConditions dictionary of the shared JoinParameter is what
	''' persists.
	''' </summary>
	<ComVisibleAttribute(False)>Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		<ComVisibleAttribute(False)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Banco_cbp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			' Conditions are keyed by bare column name, so a second request for the same column
			' from any JoinClause over this JoinParameter reuses the stored condition instead of
			' adding a duplicate.
			If Me._clause.JoinConditions.ContainsKey("Banco_cbp") THen
				where = Me._clause.JoinConditions.Item("Banco_cbp")
			Else
				where = New JoinCondition("Banco_cbp", Parameters.Banco_cbp, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadrao")
						Me._clause.AddJoinCondition(where)
			End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cbp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			If Me._clause.JoinConditions.ContainsKey("TipoCobranca_cbp") THen
				where = Me._clause.JoinConditions.Item("TipoCobranca_cbp")
			Else
				where = New JoinCondition("TipoCobranca_cbp", Parameters.TipoCobranca_cbp, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadrao")
						Me._clause.AddJoinCondition(where)
			End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrPadrao_cbp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			If Me._clause.JoinConditions.ContainsKey("DescrPadrao_cbp") THen
				where = Me._clause.JoinConditions.Item("DescrPadrao_cbp")
			Else
				where = New JoinCondition("DescrPadrao_cbp", Parameters.DescrPadrao_cbp, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadrao")
						Me._clause.AddJoinCondition(where)
			End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_cbp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			If Me._clause.JoinConditions.ContainsKey("Status_cbp") THen
				where = Me._clause.JoinConditions.Item("Status_cbp")
			Else
				where = New JoinCondition("Status_cbp", Parameters.Status_cbp, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaPadrao")
						Me._clause.AddJoinCondition(where)
			End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class	
	
		Public Sub AddResultColumn(ByVal ColumnName As String) 
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn() 
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Empties the shared dictionary and the cached fields together; otherwise the cached
		''' properties would keep returning conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions() 
			Me._joinparameter.JoinConditions.Clear()			
			Me._Banco_cbp_J = Nothing
			Me._TipoCobranca_cbp_J = Nothing
			Me._DescrPadrao_cbp_J = Nothing
			Me._Status_cbp_J = Nothing
		End Sub
		
		''' <summary>
		''' The condition key depends on FromJoinClause, and an existing condition with that key is
		''' returned unchanged, so the Operand argument takes effect only when the condition is
		''' first created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim join As JoinCondition
			
			Dim strRef As String
			If (FromJoinClause Is Nothing) Then
				strRef = ColumnParameter.Name.Replace("@", "")
			Else
				' For a joined alias "cb" and parameter "@Banco_cbp" the key is
				' "[cb].[Banco_cbp]"; without a FromJoinClause it is "Banco_cbp", the same key
				' TearOffJoinParameter uses, so both paths share one condition.
				strRef = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]" 
			End If
				
			If Me._joinparameter.JoinConditions.ContainsKey(strRef) THen
				join = Me._joinparameter.JoinConditions.Item(strRef)
			Else
				join = New JoinCondition(strRef, ColumnParameter, "",	Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(join)
			End If
			
			Return join
		End Function
		
		''' <summary>
		''' Caches the TearOff result for this JoinClause only; ClearJoinConditions resets it.
		''' </summary>
		Public ReadOnly Property Banco_cbp() As JoinCondition 
			Get
				If _Banco_cbp_J Is Nothing Then
					_Banco_cbp_J = TearOff.Banco_cbp
				End If
				Return _Banco_cbp_J
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cbp() As JoinCondition 
			Get
				If _TipoCobranca_cbp_J Is Nothing Then
					_TipoCobranca_cbp_J = TearOff.TipoCobranca_cbp
				End If
				Return _TipoCobranca_cbp_J
			End Get
		End Property

		Public ReadOnly Property DescrPadrao_cbp() As JoinCondition 
			Get
				If _DescrPadrao_cbp_J Is Nothing Then
					_DescrPadrao_cbp_J = TearOff.DescrPadrao_cbp
				End If
				Return _DescrPadrao_cbp_J
			End Get
		End Property

		Public ReadOnly Property Status_cbp() As JoinCondition 
			Get
				If _Status_cbp_J Is Nothing Then
					_Status_cbp_J = TearOff.Status_cbp
				End If
				Return _Status_cbp_J
			End Get
		End Property

		Private _Banco_cbp_J As JoinCondition = Nothing
		Private _TipoCobranca_cbp_J As JoinCondition = Nothing
		Private _DescrPadrao_cbp_J As JoinCondition = Nothing
		Private _Status_cbp_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
	End Class

	#End Region	

	#Region "Insert Update & Delete "
	
	Private Sub ValidaDados(objCobrancaPadraoInfo as CobrancaPadraoInfo)
		Try
			ValidaDadosNotNull(objCobrancaPadraoInfo)
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Banco_cbp As Int16, ByVal TipoCobranca_cbp As Byte )
	  
	End Sub

	''' <summary>
	''' Only DescrPadrao_cbp is checked; missing field names are collected as a comma-terminated
	''' list, for example "DescrPadrao_cbp,", and passed with an empty first argument to
	''' ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCobrancaPadraoInfo as CobrancaPadraoInfo)
		Dim strCampos As String = ""
		Try
			If objCobrancaPadraoInfo.DescrPadrao_cbp Is Nothing Then
				strCampos = strCampos & "DescrPadrao_cbp" & ","
			End If
			If strCampos <> "" Then
				Throw (New ExceptionValoresInvalidos("", strCampos))
			End If	
		Catch Ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Works as an upsert on the loaded rows: when a row with the same key is found, its fields are
	''' overwritten; otherwise a new row is added and filled.
	''' </summary>
	Public Overloads Sub AddNew(objCobrancaPadraoInfo As CobrancaPadraoInfo)		
		Try						
			ValidaDados(objCobrancaPadraoInfo)
					
			' With no rows loaded there is nothing to search, so a new row is added directly
			' without calling FindByPrimaryKey.
			If (Me.RowCount <> 0) Then
				Me.FindByPrimaryKey(objCobrancaPadraoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If			
			Else
				MyBase.AddNew()
			End If
														
			Me.Banco_cbp = objCobrancaPadraoInfo.Banco_cbp
			Me.TipoCobranca_cbp = objCobrancaPadraoInfo.TipoCobranca_cbp
			Me.DescrPadrao_cbp = objCobrancaPadraoInfo.DescrPadrao_cbp
			Me.Status_cbp = objCobrancaPadraoInfo.Status_cbp
		Catch Ex As Exception
		Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so a CobrancaPadraoInfo lacking a description raises
	''' ExceptionValoresInvalidos and the base call is never reached.
	''' </summary>
	Public Sub Insert(objCobrancaPadraoInfo as CobrancaPadraoInfo) 
		Try						
			ValidaDados(objCobrancaPadraoInfo)

			MyBase.Insert(objCobrancaPadraoInfo)
      
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: ValidaDados first, then the base Alter with the same object.
	''' </summary>
	Public Sub Alter(objCobrancaPadraoInfo as CobrancaPadraoInfo) 
		Try						
			ValidaDados(objCobrancaPadraoInfo)

			MyBase.Alter(objCobrancaPadraoInfo)

      
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object carrying only the two key values, leaving description and status at
	''' their defaults; the Info overload of Delete does not call ValidaDados, so the missing
	''' description does not raise.
	''' </summary>
	Public Sub Delete( ByVal Banco_cbp As Int16, ByVal TipoCobranca_cbp As Byte) 
		Try

			ValidaDELETE(Banco_cbp, TipoCobranca_cbp)

			Dim objCobrancaPadraoInfo as CobrancaPadraoInfo = New CobrancaPadraoInfo()			
			
			objCobrancaPadraoInfo.Banco_cbp = Banco_cbp
			objCobrancaPadraoInfo.TipoCobranca_cbp = TipoCobranca_cbp
			Me.Delete( objCobrancaPadraoInfo )
      
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Calls the base Delete first, then, if rows are loaded, removes the matching row from the
	''' view so the loaded set reflects the deletion.
	''' </summary>
	Public Sub Delete(objCobrancaPadraoInfo as CobrancaPadraoInfo)
	  
	  Dim objCobrancaPadrao As CobrancaPadrao = New CobrancaPadrao()
		Try
			ValidaDELETE(objCobrancaPadraoInfo.Banco_cbp, objCobrancaPadraoInfo.TipoCobranca_cbp)
			MyBase.Delete(objCobrancaPadraoInfo)
			' With no loaded rows there is nothing to locate, so the position save, search and
			' restore are skipped.
			If (Me.RowCount <> 0) Then
				Me.ArmazenarPosicaoEFiltro()
				Dim objCobrancaPadraoInfoDELETE As CobrancaPadraoInfo = New CobrancaPadraoInfo()
				objCobrancaPadraoInfoDELETE.Banco_cbp = objCobrancaPadraoInfo.Banco_cbp
				objCobrancaPadraoInfoDELETE.TipoCobranca_cbp = objCobrancaPadraoInfo.TipoCobranca_cbp
				' The search uses an Info object holding just the two key fields copied from the
				' argument.
				Me.FindByPrimaryKey(objCobrancaPadraoInfoDELETE)
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' ArmazenarPosicaoEFiltro before the search and RestaurarPosicaoFiltro after it
				' bracket the lookup, so what the first saves is put back after FindByPrimaryKey
				' moves the view, whether or not a row was deleted.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new CobrancaPadraoInfo, so later changes to the returned
	''' object do not alter the entity's row.
	''' </summary>
	Public Function GetInfoData() As CobrancaPadraoInfo
		Dim objCobrancaPadraoInfo as CobrancaPadraoInfo = New CobrancaPadraoInfo()
    
		' Fields are copied unless the view is at BOF or EOF, where there is no current
		' row; then the returned object keeps its defaults.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			objCobrancaPadraoInfo.Banco_cbp = Me.Banco_cbp
			objCobrancaPadraoInfo.TipoCobranca_cbp = Me.TipoCobranca_cbp
			objCobrancaPadraoInfo.DescrPadrao_cbp = Me.DescrPadrao_cbp
			objCobrancaPadraoInfo.Status_cbp = Me.Status_cbp
		End If
    
		Return objCobrancaPadraoInfo
	End Function

	#End Region
End Class
