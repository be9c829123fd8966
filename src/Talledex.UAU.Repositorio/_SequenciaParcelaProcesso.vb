' Maps rows of the SequenciaParcelaProcesso table to an entity built on SqlClientEntity. The four
' key columns are Empresa_pps, Obra_pps, NumProc_pps and NumParc_pps, and NumSeqParcela_pps is the
' one other column. The table name set in the constructor feeds every SQL builder here. LoadAll
' and LoadByPrimaryKey read rows, while the three Get…Command overrides give the base class ADO
' commands whose parameters come from the nested Parameters class. Typed and string properties
' read and write the current row, and Item moves the cursor by position. Where, Aggregate and
' Joins lazily build helpers that register conditions on the shared base Query, and the Info-based
' AddNew, Insert, Alter and Delete validate input before calling the base operations.
Option Strict Off
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is used through a derived class. Delete creates one such class,
''' SequenciaParcelaProcesso. All row access, cursor movement and SQL execution go through the
''' SqlClientEntity base.
''' </summary>
Public MustInherit Class _SequenciaParcelaProcesso
	Inherits SqlClientEntity
	
	''' <summary>
	''' Holds one Field slot per column. Every typed getter and setter passes the slot together with
	''' the column name to GetField, so a new column needs a slot here and a matching property pair.
	''' </summary>
	Private fields As MyFields = New MyFields()
	 
	''' <summary>
	 ''' Initializes a new instance of the <see cref="_SequenciaParcelaProcesso"/> class.
	 ''' </summary>
     Public Sub New() 
		MyBase.New() 
		' Every SELECT, INSERT and DELETE text in this class is built from QuerySource, and the
		' tear-offs pass it to the Query, so this must be set before any of them runs.
		Me.QuerySource = "SequenciaParcelaProcesso"
	End Sub
	
	 Public Overrides Sub AddNew()
		' Only defers to the base, which starts a new row in the loaded set. The property setters
		' then fill that row.
		MyBase.AddNew()
				
	End Sub
	
	
	''' <summary>
	 ''' Loads this instance.
	 ''' </summary>
	 Public Function LoadAll() As Boolean
	 
		 Dim sqlParameters As ListDictionary = Nothing 
		 
		
			
		' With no parameters and a text command, this loads every row of the table into the
		' entity. The Boolean result is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, sqlParameters, CommandTypeEnum.adCmdText)

		
	 End Function
	
	
	''' <summary>
	 ''' Loads the by primary key.
	 ''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Empresa_pps As Int16  ,  ByVal NumParc_pps As Int32  ,  ByVal NumProc_pps As Int32  ,  ByVal Obra_pps As String   ) As Boolean

		' The parameters go in the order Empresa_pps, Obra_pps, NumProc_pps, NumParc_pps. The
		' declaration text and the WHERE text built from them both depend on this list.
		Dim sqlParameters As ListDictionary = New ListDictionary()
		Dim primaryKeyWhere As String = ""
		
		sqlParameters.Add(Parameters.Empresa_pps, Empresa_pps)
		sqlParameters.Add(Parameters.Obra_pps, Obra_pps)
		sqlParameters.Add(Parameters.NumProc_pps, NumProc_pps)
		sqlParameters.Add(Parameters.NumParc_pps, NumParc_pps)
		' The declaration text built from the parameter list is put in front of the SELECT, so the
		' values travel as declared SQL parameters and are not spliced into the text.
		Dim primaryKeyParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters)
		
		' primaryKeyWhere is still empty at this point, so sqlCmd ends with "WHERE ". The key
		' condition is appended only at the LoadFromSql call.
		Dim sqlCmd As String = primaryKeyParameters & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + primaryKeyWhere
		
		
					
		' The base builds the key condition, presumably from GetPrimaryKeyFields. Its text is
		' added to sqlCmd when the command is sent.
		primaryKeyWhere = MyBase.GetWherePrimaryKey()
		
		
			
		Return MyBase.LoadFromSql(sqlCmd + primaryKeyWhere, sqlParameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Created on first use by ColumnNamesCOM and then reused, so every caller gets the same
	''' instance.
	''' </summary>
	Private _columnNames As SequenciaParcelaProcessoColumnNames
	''' <summary>
	''' Names of columns using RAD conventions.
	''' </summary>
	Public Function ColumnNamesCOM() as SequenciaParcelaProcessoColumnNames
		If _columnNames Is Nothing Then
				_columnNames = New SequenciaParcelaProcessoColumnNames()
		End If
		Return(_columnNames)
	End Function	

	''' <summary>
	' Maps to SequenciaParcelaProcesso.Empresa_pps
	''' </summary>
	Public Overridable Property Empresa_pps As Int16
		Get
			' Reads the current row's value through the base accessor. What comes back for a null
			' column depends on GetShort, so callers that must tell null apart should use
			' s_Empresa_pps.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_pps, "Empresa_pps"))
		End Get
		
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_pps, "Empresa_pps"), Value)
							
		End Set
	End Property

	''' <summary>
	' Maps to SequenciaParcelaProcesso.Obra_pps
	''' </summary>
	Public Overridable Property Obra_pps As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_pps, "Obra_pps"))
		End Get
		
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_pps, "Obra_pps"), Value)
							
		End Set
	End Property

	''' <summary>
	' Maps to SequenciaParcelaProcesso.NumProc_pps
	''' </summary>
	Public Overridable Property NumProc_pps As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_pps, "NumProc_pps"))
		End Get
		
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_pps, "NumProc_pps"), Value)
							
		End Set
	End Property

	''' <summary>
	' Maps to SequenciaParcelaProcesso.NumParc_pps
	''' </summary>
	Public Overridable Property NumParc_pps As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_pps, "NumParc_pps"))
		End Get
		
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_pps, "NumParc_pps"), Value)
							
		End Set
	End Property

	''' <summary>
	' Maps to SequenciaParcelaProcesso.NumSeqParcela_pps
	''' </summary>
	Public Overridable Property NumSeqParcela_pps As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSeqParcela_pps, "NumSeqParcela_pps"))
		End Get
		
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumSeqParcela_pps, "NumSeqParcela_pps"), Value)
							
		End Set
	End Property


	#Region "String Properties" 

		''' <summary>
		''' Gets or sets the value as a string formatted as varchar.
		''' </summary>
		Public Overridable Property s_Empresa_pps As String
			Get
				' A null column reads as String.Empty, so callers cannot tell null from an empty
				' value through these string properties.
				If MyBase.IsColumnNull("Empresa_pps") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_pps, "Empresa_pps"))
				End If
			End Get
			Set(ByVal Value As String)
				' Assigning String.Empty stores a database null, not an empty value. For Obra_pps
				' this means an empty string can never be saved through s_Obra_pps.
				If String.Empty = value Then
					MyBase.SetColumnNull("Empresa_pps")
				Else
					' A non-empty string is converted by the base helper and then stored through
					' the typed property. Text that does not parse fails here instead of being
					' stored as null.
					Me.Empresa_pps =   MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Gets or sets the value as a string formatted as varchar.
		''' </summary>
		Public Overridable Property s_Obra_pps As String
			Get
				If MyBase.IsColumnNull("Obra_pps") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_pps, "Obra_pps"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("Obra_pps")
				Else
					Me.Obra_pps =   MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Gets or sets the value as a string formatted as varchar.
		''' </summary>
		Public Overridable Property s_NumProc_pps As String
			Get
				If MyBase.IsColumnNull("NumProc_pps") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_pps, "NumProc_pps"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("NumProc_pps")
				Else
					Me.NumProc_pps =   MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Gets or sets the value as a string formatted as varchar.
		''' </summary>
		Public Overridable Property s_NumParc_pps As String
			Get
				If MyBase.IsColumnNull("NumParc_pps") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_pps, "NumParc_pps"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("NumParc_pps")
				Else
					Me.NumParc_pps =   MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Gets or sets the value as a string formatted as varchar.
		''' </summary>
		Public Overridable Property s_NumSeqParcela_pps As String
			Get
				If MyBase.IsColumnNull("NumSeqParcela_pps") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSeqParcela_pps, "NumSeqParcela_pps"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("NumSeqParcela_pps")
				Else
					Me.NumSeqParcela_pps =   MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

	#End Region 	
	
	''' <summary>
	''' Private holder for the per-column Field slots used by the typed accessors. It has no logic
	''' of its own.
	''' </summary>
	Private Class MyFields
		Private _Empresa_pps As Field
		Private _Obra_pps As Field
		Private _NumProc_pps As Field
		Private _NumParc_pps As Field
		Private _NumSeqParcela_pps As Field

		Public Property [Empresa_pps] As Field
			Get
				Return _Empresa_pps
			End Get
			Set(ByVal Value As Field)
				_Empresa_pps = Value
			End Set
		End Property

		Public Property [Obra_pps] As Field
			Get
				Return _Obra_pps
			End Get
			Set(ByVal Value As Field)
				_Obra_pps = Value
			End Set
		End Property

		Public Property [NumProc_pps] As Field
			Get
				Return _NumProc_pps
			End Get
			Set(ByVal Value As Field)
				_NumProc_pps = Value
			End Set
		End Property

		Public Property [NumParc_pps] As Field
			Get
				Return _NumParc_pps
			End Get
			Set(ByVal Value As Field)
				_NumParc_pps = Value
			End Set
		End Property

		Public Property [NumSeqParcela_pps] As Field
			Get
				Return _NumSeqParcela_pps
			End Get
			Set(ByVal Value As Field)
				_NumSeqParcela_pps = Value
			End Set
		End Property
	End Class		

	''' <summary>
	''' 	Creates a new Where clause for this object.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get 
			' Created once per entity and cached. Conditions added through it therefore build up
			' on the same Query until WhereClauseReset is called.
			If  _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
				End If
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As _SequenciaParcelaProcesso.WhereClause = Nothing	 
	
	''' <summary>
	''' 	Creates a new Aggregate clause for this object.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If  _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
					End If
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Cached like _whereClause, so all aggregate parameters for this entity go through one
	''' AggregateClause.
	''' </summary>
	Private _aggregateClause as AggregateClause = Nothing
	
					
	
	''' <summary>
	 ''' Builds the command that inserts the current record.
	 ''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		' The INSERT lists all five columns in the order CreateParameters appends them. The values
		' use positional "?" placeholders, so the column list and the parameter order must stay
		' aligned.
		Dim cmd As Command = New Command()		
		Dim insertCmd As StringBuilder   = new StringBuilder() 
		Dim paramenterValues As StringBuilder = new StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		
		' Each parameter name loses its "@" to become a column name. For example, "@Obra_pps"
		' yields "[Obra_pps],", and one "?," is added per parameter.
		For Each param As Parameter In cmd.Parameters
			insertCmd.Append("[")
			insertCmd.Append(param.Name.Replace("@", ""))
			insertCmd.Append("],")					
			paramenterValues.Append("?,")
			
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. With the five parameters this gives
		' "INSERT INTO [SequenciaParcelaProcesso]
		' ([Empresa_pps],[Obra_pps],[NumProc_pps],[NumParc_pps],[NumSeqParcela_pps]) VALUES
		' (?,?,?,?,?)".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, insertCmd.ToString(0, insertCmd.Length - 1), paramenterValues.ToString(0, paramenterValues.Length - 1))
		
		Return(cmd)
	End Function
	
	''' <summary>
	 ''' Builds the command that updates the current record.
	 ''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' All five parameters, keys included, are handed to GetSQLUpdate, which builds the UPDATE
		' text from that collection.
		Me.CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return(cmd)
		
	End Function
	
	''' <summary>
	 ''' Builds the command that deletes the current record.
	 ''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim selectCmd As StringBuilder   = new StringBuilder()
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the four key parameters are appended, since the DELETE needs nothing but the key.
		' NumSeqParcela_pps plays no part in finding the row to remove.
		cmd.Parameters.Append(Parameters.Empresa_pps)
		cmd.Parameters.Append(Parameters.Obra_pps)
		cmd.Parameters.Append(Parameters.NumProc_pps)
		cmd.Parameters.Append(Parameters.NumParc_pps)
		' The command text starts as the parameter declarations made from the four key parameters.
		' The DELETE statement is then appended after them.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The WHERE text comes from the base key condition, matching how LoadByPrimaryKey locates
		' a row.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return(cmd)
	End Function
	
	''' <summary>
	''' Shared by the insert and update builders. The append order sets both the INSERT column order
	''' and the placeholder order, so reordering here changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_pps)
			
		cmd.Parameters.Append(Parameters.Obra_pps)
			
		cmd.Parameters.Append(Parameters.NumProc_pps)
			
		cmd.Parameters.Append(Parameters.NumParc_pps)
			
		cmd.Parameters.Append(Parameters.NumSeqParcela_pps)
							
		
	End Sub
	''' <summary>
	' This functions returns an Array containing the Primary Keys of the HERDADA table
	' Retorna um Array contendo os Campos especificados com Chavves Primárias DA TABELA HERDADA
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Names the four key columns for the base class. NumSeqParcela_pps is not among them, so
		' it is never part of a key lookup or key WHERE clause.
		Return New String() {	ColumnNames.Empresa_pps  ,  ColumnNames.NumParc_pps  ,  ColumnNames.NumProc_pps  ,  ColumnNames.Obra_pps  }
	End Function
	 
	''' <summary>
	''' Based on indexes, moves through the collection.
	''' </summary>
	''' <param name="Index">Posição da coleção a ser atual</param>
	Public Sub Item(ByVal Index As Integer)
		' Clamps the position. Any Index at or past RowCount goes to the last row, and zero or a
		' negative Index goes to the first. With RowCount 0 and Index 0, the first branch runs and
		' the loop does not execute.
		If Index >= MyBase.RowCount Then

			' Move to the last one
			MyBase.Rewind()
			' Rewind sits on row 0, so RowCount - 1 moves reach the last row. For example,
			' RowCount 3 and Index 7 give a rewind plus two moves, ending on row 2.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Move to the first one
			MyBase.Rewind()
		Else
			' Move to the the index
			MyBase.Rewind()
			' Index moves from the first row land on position Index. For example, Index 2 gives
			' two MoveNext calls and ends on the third row.
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub
	
	#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause

		''' <summary>
		''' Keeps the entity so the tear-offs can reach its Query and QuerySource when they register
		''' parameters.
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
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property [Empresa_pps]() As WhereParameter
				Get				
					' Each read builds a new equality parameter and adds it to the Query. Reading
					' a TearOff property twice therefore adds two conditions on the same column.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_pps, Parameters.Empresa_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property [Obra_pps]() As WhereParameter
				Get				
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_pps, Parameters.Obra_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property [NumProc_pps]() As WhereParameter
				Get				
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProc_pps, Parameters.NumProc_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property [NumParc_pps]() As WhereParameter
				Get				
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParc_pps, Parameters.NumParc_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property [NumSeqParcela_pps]() As WhereParameter
				Get				
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumSeqParcela_pps, Parameters.NumSeqParcela_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through TearOff and is cached, so later reads return and adjust the
		''' same WhereParameter instead of adding another condition.
		''' </summary>
		Public ReadOnly Property [Empresa_pps]() As WhereParameter 
			Get
				If _Empresa_pps_W Is Nothing Then
					_Empresa_pps_W = TearOff.[Empresa_pps]
				End If
				Return _Empresa_pps_W
			End Get
		End Property

		Public ReadOnly Property [Obra_pps]() As WhereParameter 
			Get
				If _Obra_pps_W Is Nothing Then
					_Obra_pps_W = TearOff.[Obra_pps]
				End If
				Return _Obra_pps_W
			End Get
		End Property

		Public ReadOnly Property [NumProc_pps]() As WhereParameter 
			Get
				If _NumProc_pps_W Is Nothing Then
					_NumProc_pps_W = TearOff.[NumProc_pps]
				End If
				Return _NumProc_pps_W
			End Get
		End Property

		Public ReadOnly Property [NumParc_pps]() As WhereParameter 
			Get
				If _NumParc_pps_W Is Nothing Then
					_NumParc_pps_W = TearOff.[NumParc_pps]
				End If
				Return _NumParc_pps_W
			End Get
		End Property

		Public ReadOnly Property [NumSeqParcela_pps]() As WhereParameter 
			Get
				If _NumSeqParcela_pps_W Is Nothing Then
					_NumSeqParcela_pps_W = TearOff.[NumSeqParcela_pps]
				End If
				Return _NumSeqParcela_pps_W
			End Get
		End Property

		Private _Empresa_pps_W As WhereParameter = Nothing
		Private _Obra_pps_W As WhereParameter = Nothing
		Private _NumProc_pps_W As WhereParameter = Nothing
		Private _NumParc_pps_W As WhereParameter = Nothing
		Private _NumSeqParcela_pps_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes the Query's where list together. Clearing
			''' only one of them would leave the cache pointing at parameters the Query no longer
			''' holds, or leave stale conditions behind.
			''' </summary>
			Public Sub WhereClauseReset()

		_Empresa_pps_W = Nothing
		_Obra_pps_W = Nothing
		_NumProc_pps_W = Nothing
		_NumParc_pps_W = Nothing
		_NumSeqParcela_pps_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		End Class	
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Cached like the where properties. Only the first read adds an AggregateParameter to the
		''' Query.
		''' </summary>
		Public ReadOnly Property [Empresa_pps]() As AggregateParameter
			Get
				If _Empresa_pps_W Is Nothing Then
					_Empresa_pps_W = TearOff.[Empresa_pps]
				End If
				Return _Empresa_pps_W
			End Get
		End Property

		Public ReadOnly Property [Obra_pps]() As AggregateParameter
			Get
				If _Obra_pps_W Is Nothing Then
					_Obra_pps_W = TearOff.[Obra_pps]
				End If
				Return _Obra_pps_W
			End Get
		End Property

		Public ReadOnly Property [NumProc_pps]() As AggregateParameter
			Get
				If _NumProc_pps_W Is Nothing Then
					_NumProc_pps_W = TearOff.[NumProc_pps]
				End If
				Return _NumProc_pps_W
			End Get
		End Property

		Public ReadOnly Property [NumParc_pps]() As AggregateParameter
			Get
				If _NumParc_pps_W Is Nothing Then
					_NumParc_pps_W = TearOff.[NumParc_pps]
				End If
				Return _NumParc_pps_W
			End Get
		End Property

		Public ReadOnly Property [NumSeqParcela_pps]() As AggregateParameter
			Get
				If _NumSeqParcela_pps_W Is Nothing Then
					_NumSeqParcela_pps_W = TearOff.[NumSeqParcela_pps]
				End If
				Return _NumSeqParcela_pps_W
			End Get
		End Property

		Private _Empresa_pps_W As AggregateParameter = Nothing
		Private _Obra_pps_W As AggregateParameter = Nothing
		Private _NumProc_pps_W As AggregateParameter = Nothing
		Private _NumParc_pps_W As AggregateParameter = Nothing
		Private _NumSeqParcela_pps_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		''' <summary>
		''' Empties both the cache and the Query's aggregate list, so the next property read
		''' registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_pps_W = Nothing
		_Obra_pps_W = Nothing
		_NumProc_pps_W = Nothing
		_NumParc_pps_W = Nothing
		_NumSeqParcela_pps_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
		
	#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
		Public ReadOnly Property [Empresa_pps]() As AggregateParameter
			Get
				' Every read of a tear-off property adds a new AggregateParameter to the Query,
				' even for a column already added.
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pps, Parameters.Empresa_pps)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property [Obra_pps]() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pps, Parameters.Obra_pps)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property [NumProc_pps]() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_pps, Parameters.NumProc_pps)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property [NumParc_pps]() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pps, Parameters.NumParc_pps)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property [NumSeqParcela_pps]() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumSeqParcela_pps, Parameters.NumSeqParcela_pps)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Private _clause as AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Created once per AggregateClause and reused by every cached property.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region	

#Region "Nested class SequenciaParcelaProcesso_COMColumnNames"
	''' <summary>
	''' This nested class is used to to accessing columns collection dinamically 
	''' mainly used to allow columns enumeration om a foreach statement
	''' </summary>	
	<ComClass()>
	 Public Class SequenciaParcelaProcessoColumnNames
	
		Public Sub New()
		End Sub
		
		Public ReadOnly Property [Empresa_pps]() As String
			Get
				Return ColumnNames.Empresa_pps
			End Get
		End Property
	
		

		Public ReadOnly Property [Obra_pps]() As String
			Get
				Return ColumnNames.Obra_pps
			End Get
		End Property
	
		

		Public ReadOnly Property [NumProc_pps]() As String
			Get
				Return ColumnNames.NumProc_pps
			End Get
		End Property
	
		

		Public ReadOnly Property [NumParc_pps]() As String
			Get
				Return ColumnNames.NumParc_pps
			End Get
		End Property
	
		

		Public ReadOnly Property [NumSeqParcela_pps]() As String
			Get
				Return ColumnNames.NumSeqParcela_pps
			End Get
		End Property
	
	End Class

#End Region	

#Region "Nested class ColumnNames"
	''' <summary>
	''' This nested class is used to accessing columns collection dinamically 
	''' mainly used to allow columns enumeration om a foreach statement
	''' </summary>	
	<System.Runtime.InteropServices.ComVisible(false)>
	 Public Class ColumnNames
		
		Public Const [Empresa_pps] As String = "Empresa_pps"
		Public Const [Obra_pps] As String = "Obra_pps"
		Public Const [NumProc_pps] As String = "NumProc_pps"
		Public Const [NumParc_pps] As String = "NumParc_pps"
		Public Const [NumSeqParcela_pps] As String = "NumSeqParcela_pps"

	End Class

#End Region	

#Region "Nested class Parameters"

	''' <summary>
	''' This nested class is used to accessing Parameters collection dinamically 
	''' mainly used in Inserts and Updates to the database.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class Parameters 
	
		
		Public Shared ReadOnly Property [Empresa_pps]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pps", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		
		Public Shared ReadOnly Property [Obra_pps]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_pps", SqlDbType.VarChar, 5)
			End Get
		End Property
	
		
		Public Shared ReadOnly Property [NumProc_pps]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_pps", SqlDbType.Int, 0)
			End Get
		End Property
	
		
		Public Shared ReadOnly Property [NumParc_pps]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pps", SqlDbType.Int, 0)
			End Get
		End Property
	
		
		Public Shared ReadOnly Property [NumSeqParcela_pps]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSeqParcela_pps", SqlDbType.Int, 0)
			End Get
		End Property
	
	End Class

#End Region		

#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinClause

		''' <summary>
		''' Wraps the JoinParameter stored in the Query. All conditions and result columns added
		''' here are written into that object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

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
		''' Clears the conditions in the JoinParameter and the cached handles. Without the second
		''' step, the cached properties would return conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_pps_J = Nothing
			Me._Obra_pps_J = Nothing
			Me._NumProc_pps_J = Nothing
			Me._NumParc_pps_J = Nothing
			Me._NumSeqParcela_pps_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a condition keyed by column. When two calls use the same key, the
		''' second returns the existing condition instead of adding a duplicate.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnKey As String

			If FromJoinClause Is Nothing Then
				columnKey = ColumnParameter.Name.Replace("@", "")
			Else
				' A column from another joined table is qualified by that table's alias. For
				' example, alias "p" and parameter "@Obra_pps" give the key "[p].[Obra_pps]",
				' while a call without FromJoinClause gives plain "Obra_pps".
				columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
				condition = Me._joinparameter.JoinConditions(columnKey)
			Else
				condition = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup, so
		''' this cache lasts only as long as the caller keeps that wrapper.
		''' </summary>
		Public ReadOnly Property [Empresa_pps]() As JoinCondition
			Get
				If _Empresa_pps_J Is Nothing Then
					_Empresa_pps_J = TearOff.[Empresa_pps]
				End If
				Return _Empresa_pps_J
			End Get
		End Property

		Public ReadOnly Property [Obra_pps]() As JoinCondition
			Get
				If _Obra_pps_J Is Nothing Then
					_Obra_pps_J = TearOff.[Obra_pps]
				End If
				Return _Obra_pps_J
			End Get
		End Property

		Public ReadOnly Property [NumProc_pps]() As JoinCondition
			Get
				If _NumProc_pps_J Is Nothing Then
					_NumProc_pps_J = TearOff.[NumProc_pps]
				End If
				Return _NumProc_pps_J
			End Get
		End Property

		Public ReadOnly Property [NumParc_pps]() As JoinCondition
			Get
				If _NumParc_pps_J Is Nothing Then
					_NumParc_pps_J = TearOff.[NumParc_pps]
				End If
				Return _NumParc_pps_J
			End Get
		End Property

		Public ReadOnly Property [NumSeqParcela_pps]() As JoinCondition
			Get
				If _NumSeqParcela_pps_J Is Nothing Then
					_NumSeqParcela_pps_J = TearOff.[NumSeqParcela_pps]
				End If
				Return _NumSeqParcela_pps_J
			End Get
		End Property

		Private _Empresa_pps_J As JoinCondition = Nothing
		Private _Obra_pps_J As JoinCondition = Nothing
		Private _NumProc_pps_J As JoinCondition = Nothing
		Private _NumParc_pps_J As JoinCondition = Nothing
		Private _NumSeqParcela_pps_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property [Empresa_pps]() As JoinCondition
				Get
					Dim condition As JoinCondition
					' Keyed by the plain column name, so this tear-off and AddJoinCondition
					' without a FromJoinClause share the same entry for a column.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pps) Then
						condition = Me._clause.JoinConditions(ColumnNames.Empresa_pps)
					Else
						' Unlike AddJoinCondition, these conditions carry the table name
						' SequenciaParcelaProcesso as their last argument.
						condition = New JoinCondition(ColumnNames.Empresa_pps, Parameters.Empresa_pps, "", WhereParameter.Operand.Equal, False, Nothing, "SequenciaParcelaProcesso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property [Obra_pps]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_pps) Then
						condition = Me._clause.JoinConditions(ColumnNames.Obra_pps)
					Else
						condition = New JoinCondition(ColumnNames.Obra_pps, Parameters.Obra_pps, "", WhereParameter.Operand.Equal, False, Nothing, "SequenciaParcelaProcesso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property [NumProc_pps]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_pps) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumProc_pps)
					Else
						condition = New JoinCondition(ColumnNames.NumProc_pps, Parameters.NumProc_pps, "", WhereParameter.Operand.Equal, False, Nothing, "SequenciaParcelaProcesso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property [NumParc_pps]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pps) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumParc_pps)
					Else
						condition = New JoinCondition(ColumnNames.NumParc_pps, Parameters.NumParc_pps, "", WhereParameter.Operand.Equal, False, Nothing, "SequenciaParcelaProcesso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property [NumSeqParcela_pps]() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSeqParcela_pps) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumSeqParcela_pps)
					Else
						condition = New JoinCondition(ColumnNames.NumSeqParcela_pps, Parameters.NumSeqParcela_pps, "", WhereParameter.Operand.Equal, False, Nothing, "SequenciaParcelaProcesso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
	#End Region

	End Class

	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				' Returns Nothing for an unknown alias, so callers must check before use. A known
				' alias gets a new JoinClause around the stored JoinParameter on each access.
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
#End Region
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Optional joins.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and registered with the Query together on first read. Later
			' reads return the same instance, so joins added through it stay attached to this
			' entity's Query.
			If _joins Is Nothing Then
				 _joins = New JoinsProxy()
				 MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	

	''' <summary>
	''' Validar inclusao
	''' </summary>
	''' <param name="objSequenciaParcelaProcessoInfo"></param>
	Private Sub ValidaDados(objSequenciaParcelaProcessoInfo As SequenciaParcelaProcessoInfo)
		Try
			
			' The only check run before AddNew, Insert and Alter. Any exception is rethrown
			' unchanged.
			ValidaDadosNotNull(objSequenciaParcelaProcessoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validar Delete
	''' </summary>
	Private Sub ValidaDELETE(Empresa_pps As Int16, NumParc_pps As Int32, NumProc_pps As Int32, Obra_pps As String)
	
				End Sub

	''' <summary>
	''' Validar campos nao nulos
	''' </summary>
	''' <param name="objSequenciaParcelaProcessoInfo"></param>
	Private Sub ValidaDadosNotNull(objSequenciaParcelaProcessoInfo As SequenciaParcelaProcessoInfo)
	Dim camposNull As String = ""

		Try
		
			' Obra_pps is the only field checked for Nothing. A missing name is added to a
			' comma-terminated list.
			If objSequenciaParcelaProcessoInfo.[Obra_pps] Is Nothing Then
				 camposNull += "Obra_pps,"		
			End If
			
			If camposNull <> "" Then
				' The exception carries the list of missing fields. For example, a Nothing
				' Obra_pps gives "Obra_pps,".
				Throw New ExceptionValoresInvalidos("", camposNull)
			End If
				
		Catch ex As Exception
		Throw
		End Try
		
	End Sub

	#Region "Seguinte, Inserir, Alterar, Deletar"
	
	''' <summary>
	''' Save record to database
	''' </summary>
	''' <param name="objSequenciaParcelaProcessoInfo"></param>
	Public Overloads Sub AddNew(objSequenciaParcelaProcessoInfo As SequenciaParcelaProcessoInfo)
		Try						
			ValidaDados(objSequenciaParcelaProcessoInfo)
	
			'verificar se exista, para nao versionar duas vezes o não apagado
			If MyBase.RowCount <> 0 Then 
				MyBase.FindByPrimaryKey(objSequenciaParcelaProcessoInfo)
	
				' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
				' started.
				If Me.DefaultView.EOF Then 
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			
			
			' All five values, NumSeqParcela_pps included, are written to whichever row is current
			' after the lookup above.
			Me.[Empresa_pps] = objSequenciaParcelaProcessoInfo.[Empresa_pps]
			Me.[Obra_pps] = objSequenciaParcelaProcessoInfo.[Obra_pps]
			Me.[NumProc_pps] = objSequenciaParcelaProcessoInfo.[NumProc_pps]
			Me.[NumParc_pps] = objSequenciaParcelaProcessoInfo.[NumParc_pps]
			Me.[NumSeqParcela_pps] = objSequenciaParcelaProcessoInfo.[NumSeqParcela_pps]
			
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Add the record to bank
	''' </summary>
	''' <param name="objSequenciaParcelaProcessoInfo"></param>
	Public Sub Insert(objSequenciaParcelaProcessoInfo As SequenciaParcelaProcessoInfo)
		Try		
			' Validation runs first, so an info whose Obra_pps is Nothing never reaches the base
			' Insert.
			ValidaDados(objSequenciaParcelaProcessoInfo)
			MyBase.Insert(objSequenciaParcelaProcessoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Edit the record
	''' </summary>
	''' <param name="objSequenciaParcelaProcessoInfo"></param>
	Public Sub Alter(objSequenciaParcelaProcessoInfo As SequenciaParcelaProcessoInfo)
		Try
			ValidaDados(objSequenciaParcelaProcessoInfo)
			' Same validation as Insert. The update itself is done by the base Alter.
			MyBase.Alter(objSequenciaParcelaProcessoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Delete the record. Will be versioning as no longer existing.
	''' </summary>
	Public Sub Delete( ByVal Empresa_pps As Int16  ,  ByVal NumParc_pps As Int32  ,  ByVal NumProc_pps As Int32  ,  ByVal Obra_pps As String  )
		Try 
			ValidaDELETE(Empresa_pps ,NumParc_pps ,NumProc_pps ,Obra_pps )
			
			' Only the four key fields are filled, since NumSeqParcela_pps is not used to find the
			' row. The overload taking an Info does the work.
			Dim objSequenciaParcelaProcessoInfo As New SequenciaParcelaProcessoInfo
			
			objSequenciaParcelaProcessoInfo.[Empresa_pps] = Empresa_pps
			objSequenciaParcelaProcessoInfo.[Obra_pps] = Obra_pps
			objSequenciaParcelaProcessoInfo.[NumProc_pps] = NumProc_pps
			objSequenciaParcelaProcessoInfo.[NumParc_pps] = NumParc_pps
			
			Me.Delete(objSequenciaParcelaProcessoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Delete the record. Will be versioning as no longer existing.
	''' </summary>
	''' <param name="objSequenciaParcelaProcessoInfo"></param>
	Public Sub Delete(objSequenciaParcelaProcessoInfo As SequenciaParcelaProcessoInfo)
		Dim objSequenciaParcelaProcesso As New SequenciaParcelaProcesso
		Try
		
			
			ValidaDELETE(objSequenciaParcelaProcessoInfo.[Empresa_pps] , objSequenciaParcelaProcessoInfo.[NumParc_pps] , objSequenciaParcelaProcessoInfo.[NumProc_pps] , objSequenciaParcelaProcessoInfo.[Obra_pps] )	
	
			' The base call performs the delete. The steps below only adjust the rows already
			' loaded in memory.
			MyBase.Delete(objSequenciaParcelaProcessoInfo)
	
			' With no loaded rows there is nothing in memory to match, so the local copy is left
			' alone.
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts both back at the end.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objSequenciaParcelaProcessoInfoBusca As New SequenciaParcelaProcessoInfo
				objSequenciaParcelaProcessoInfoBusca.[Empresa_pps] = objSequenciaParcelaProcessoInfo.[Empresa_pps]
				objSequenciaParcelaProcessoInfoBusca.[Obra_pps] = objSequenciaParcelaProcessoInfo.[Obra_pps]
				objSequenciaParcelaProcessoInfoBusca.[NumProc_pps] = objSequenciaParcelaProcessoInfo.[NumProc_pps]
				objSequenciaParcelaProcessoInfoBusca.[NumParc_pps] = objSequenciaParcelaProcessoInfo.[NumParc_pps]
				MyBase.FindByPrimaryKey(objSequenciaParcelaProcessoInfoBusca)
	
				If Not Me.DefaultView.EOF Then 
	
					' Removes the matching row from the view, so it stops showing in the loaded
					' set.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					
					' Accepts only the current row's change. Other pending edits in the loaded set
					' stay pending.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
	
				End If
	
				' Runs whether or not a match was found, so the caller's cursor and filter are
				' restored in both cases.
				MyBase.RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	#End Region
	
	''' <summary>
	''' Pegar os valores do objeto: SequenciaParcelaProcesso
	''' </summary>
	''' <returns> Objeto SequenciaParcelaProcessoInfo</returns>
	Public Function GetInfoData() As SequenciaParcelaProcessoInfo
	
		Dim objSequenciaParcelaProcessoInfo As New SequenciaParcelaProcessoInfo

		' The fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise the returned object keeps its default values: 0 for the
		' numbers and Nothing for Obra_pps.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objSequenciaParcelaProcessoInfo.[Empresa_pps]= Me.[Empresa_pps] 
			objSequenciaParcelaProcessoInfo.[Obra_pps]= Me.[Obra_pps] 
			objSequenciaParcelaProcessoInfo.[NumProc_pps]= Me.[NumProc_pps] 
			objSequenciaParcelaProcessoInfo.[NumParc_pps]= Me.[NumParc_pps] 
			objSequenciaParcelaProcessoInfo.[NumSeqParcela_pps]= Me.[NumSeqParcela_pps] 
	
		End If

		Return objSequenciaParcelaProcessoInfo

	End Function
	
End Class
