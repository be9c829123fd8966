' Maps one database table, whose name the constructor stores in QuerySource, to a row-by-row
' entity built on SqlClientEntity. Typed properties read and write the current row's columns, and
' the s_ properties give the same columns as strings, where an empty string stands for a null.
' Where, Aggregate and Joins expose per-column helpers that register conditions on the entity's
' shared Query object before a load. Insert, update and delete commands are built from the same
' four Parameters definitions, with CodAmbTr_ambTraGer as the only key column. The info-object
' methods check the required fields with ValidaDados before handing the data to the base class,
' and Delete also drops the matching row from the loaded recordset.
Option Explicit On 

Imports System
Imports System.Text
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


	
''' <summary>
''' Declared MustInherit, so it is used through a derived class; every statement below targets the
''' table named by QuerySource.
''' </summary>
Public MustInherit Class _AmbTrabalhoGeral
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one field slot per column; each property passes its slot together with the column name
	''' to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields

	Public Sub New() 
		' LoadAll, LoadByPrimaryKey, the three command builders and the where, join and aggregate
		' helpers all take the table name from this value.
		Me.QuerySource = "AmbTrabalhoGeral"
	End Sub

		
	
	Public Overrides Sub AddNew()
		MyBase.AddNew
				
	End Sub
	
	
    ''' <summary>
    ''' Reads every row and column of the table with no parameters and returns whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
	     
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
        
    End Function


	''' <summary>
	''' Loads only the rows whose key column equals the given code, passing the code as a named
	''' parameter rather than as text inside the SQL.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodAmbTr_ambTraGer As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary
		Dim _CodigosWhere As string = ""
		parametros.Add(_AmbTrabalhoGeral.Parameters.CodAmbTr_ambTraGer, CodAmbTr_ambTraGer)


		' The SQL starts with the parameter declarations that CriaDeclaracaoParametros produces
		' for the dictionary, so the @CodAmbTr_ambTraGer name used by the key condition is
		' declared before the SELECT.
		Dim _Sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(CType(parametros, System.Collections.IDictionary))
		' _CodigosWhere is still empty at this point, so the text ends with "WHERE " and the
		' condition is supplied only by the concatenation in the return statement.
		_Sql &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _CodigosWhere
		_CodigosWhere = MyBase.GetWherePrimaryKey()


		' The final text is the declarations, then "SELECT * FROM [AmbTrabalhoGeral] WHERE ", then
		' the primary-key condition from GetWherePrimaryKey, run with the same dictionary.
		Return MyBase.LoadFromSql(_Sql + _CodigosWhere, parametros)

	End Function
	
	private ad as AmbTrabalhoGeralColumnNames 
	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance afterwards;
	''' it is marked ComClass, unlike the constant ColumnNames class, which is hidden from COM.
	''' </summary>
	Public Function ColumnNamesCOM() As AmbTrabalhoGeralColumnNames
		If ad Is Nothing Then
			ad = new AmbTrabalhoGeralColumnNames
		End If
		Return ad
	End Function
	
	
	''' <summary>
	''' The typed properties read and write the current row; the s_ variants below also handle
	''' database nulls.
	''' </summary>
	Public Overridable Property CodAmbTr_ambTraGer() As String
		Get
			Return GetString(MyBase.GetField(Me.fields.CodAmbTr_ambTraGer, "CodAmbTr_ambTraGer"))
		End Get
		Set
			SetString(MyBase.GetField(Me.fields.CodAmbTr_ambTraGer, "CodAmbTr_ambTraGer"), value)
		End Set
	End Property

	Public Overridable Property Nome_ambTraGer() As String
		Get
			Return GetString(MyBase.GetField(Me.fields.Nome_ambTraGer, "Nome_ambTraGer"))
		End Get
		Set
			SetString(MyBase.GetField(Me.fields.Nome_ambTraGer, "Nome_ambTraGer"), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_ambTraGer() As String
		Get
			Return GetString(MyBase.GetField(Me.fields.UsrAlt_ambTraGer, "UsrAlt_ambTraGer"))
		End Get
		Set
			SetString(MyBase.GetField(Me.fields.UsrAlt_ambTraGer, "UsrAlt_ambTraGer"), value)
		End Set
	End Property

	Public Overridable Property DataAlt_ambTraGer() As DateTime
		Get
			Return GetDateTime(MyBase.GetField(Me.fields.DataAlt_ambTraGer, "DataAlt_ambTraGer"))
		End Get
		Set
			SetDateTime(MyBase.GetField(Me.fields.DataAlt_ambTraGer, "DataAlt_ambTraGer"), value)
		End Set
	End Property


	''' <summary>
	''' The s_ getters return an empty string for a null column, and the setters turn an empty
	''' string back into a null, so reading and then writing a null column leaves it null.
	''' </summary>
	public overridable property s_CodAmbTr_ambTraGer() As String
		Get
			If Me.IsColumnNull("CodAmbTr_ambTraGer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodAmbTr_ambTraGer, "CodAmbTr_ambTraGer"))
			End If
		End Get
		Set
			' An empty string is never stored as a value: it always becomes a null.
			If String.Empty = Value Then
				Me.SetColumnNull("CodAmbTr_ambTraGer")
			Else
				Me.CodAmbTr_ambTraGer = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	public overridable property s_Nome_ambTraGer() As String
		Get
			If Me.IsColumnNull("Nome_ambTraGer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nome_ambTraGer, "Nome_ambTraGer"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("Nome_ambTraGer")
			Else
				Me.Nome_ambTraGer = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	public overridable property s_UsrAlt_ambTraGer() As String
		Get
			If Me.IsColumnNull("UsrAlt_ambTraGer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ambTraGer, "UsrAlt_ambTraGer"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("UsrAlt_ambTraGer")
			Else
				Me.UsrAlt_ambTraGer = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	public overridable property s_DataAlt_ambTraGer() As String
		Get
			If Me.IsColumnNull("DataAlt_ambTraGer") Then
				Return String.Empty
			Else
				' The date is converted to text by the base class's GetDateTimeAsString, and the
				' setter parses text back with SetDateTimeAsString before assigning the typed
				' property.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_ambTraGer, "DataAlt_ambTraGer"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("DataAlt_ambTraGer")
			Else
				Me.DataAlt_ambTraGer = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	
	Private Class MyFields
		Public Property CodAmbTr_ambTraGer As UAUADODB.Field 
		Public Property Nome_ambTraGer As UAUADODB.Field 
		Public Property UsrAlt_ambTraGer As UAUADODB.Field 
		Public Property DataAlt_ambTraGer As UAUADODB.Field 
	End Class


	''' <summary>
	''' Created on the first read and then kept, so every condition added through it goes to this
	''' entity's single Query object.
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

	''' <summary>
	''' Created lazily in the same way as Where, so aggregate parameters build up on the same Query
	''' until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get							
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)		
			End If

			Return _aggregateClause
		End Get
	End Property	
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Builds a positional INSERT: the column list and the "?" placeholders come from the same loop
	''' over cmd.Parameters, so the placeholders line up with the parameters in append order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 
		Dim cmd As UAUADODB.Command = new UAUADODB.Command
		Dim _fields As StringBuilder = new StringBuilder()
        Dim _values As StringBuilder = new StringBuilder()		
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
			_fields.Append("[")
			_fields.Append(p.Name.Replace("@",""))
			_fields.Append("],")
			_values.Append("?,")
        Next
        ' For the four parameters this yields "INSERT INTO [AmbTrabalhoGeral]
        ' ([CodAmbTr_ambTraGer],[Nome_ambTraGer],[UsrAlt_ambTraGer],[DataAlt_ambTraGer]) VALUES
        ' (?,?,?,?)"; ToString(0, Length - 1) drops the trailing comma of each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _fields.ToString(0, _fields.Length - 1), _values.ToString(0, _values.Length - 1))

		Return cmd
	End Function
		
	''' <summary>
	''' Appends all four parameters, then lets GetSQLUpdate in the base class write the UPDATE text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
		Dim cmd As UAUADODB.Command = new UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)				
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Only the key parameter is appended, so the delete statement can depend on nothing but
	''' CodAmbTr_ambTraGer.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command	
		Dim _where As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.CodAmbTr_ambTraGer)
		' The command text starts with the declaration for the key parameter, and the DELETE with
		' its primary-key condition is appended after it.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		
					
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd	
	End Function


	''' <summary>
	''' Fixes the parameter order used by the insert and update commands; the INSERT column list
	''' follows this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.CodAmbTr_ambTraGer)
		cmd.Parameters.Append(Parameters.Nome_ambTraGer)
		cmd.Parameters.Append(Parameters.UsrAlt_ambTraGer)
		cmd.Parameters.Append(Parameters.DataAlt_ambTraGer)
	End Sub

	''' <summary>
	''' The entity reports a single-column key, CodAmbTr_ambTraGer.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodAmbTr_ambTraGer"}
	End Function
	
	Public Sub Item(ByVal Index As Integer)
	
		' Index is zero-based. An Index at or past RowCount moves RowCount - 1 times from the
		' first row, leaving the cursor on the last row. Zero or negative goes to the first
		' row.
		' Index 2 does two MoveNext calls and lands on the third row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind
			' This loop runs RowCount - 1 times. With an empty set, any Index of zero or more
			' takes this branch, and the loop runs zero times after the Rewind.
			For x As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind
			
		Else
			MyBase.Rewind
			' Runs Index times, so Index 1 does a single MoveNext and stops on the second row.
			For x As Integer = 0 To Index - 1
				MyBase.MoveNext
			Next			
		End If		
	End Sub

	''' <summary>
	''' Compile-time constants for the column names, hidden from COM; the same names are also
	''' offered as properties by the COM-visible class below.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const CodAmbTr_ambTraGer As String = "CodAmbTr_ambTraGer"
		Public Const Nome_ambTraGer As String = "Nome_ambTraGer"
		Public Const UsrAlt_ambTraGer As String = "UsrAlt_ambTraGer"
		Public Const DataAlt_ambTraGer As String = "DataAlt_ambTraGer"

	End Class

	''' <summary>
	''' Each property returns the literal column name, so COM callers get the same strings as the
	''' constants in ColumnNames.
	''' </summary>
	<ComClass()>
	Public Class AmbTrabalhoGeralColumnNames
		Public ReadOnly Property CodAmbTr_ambTraGer() As String
			Get
				Return "CodAmbTr_ambTraGer"
			End Get
		End Property
		Public ReadOnly Property Nome_ambTraGer() As String
			Get
				Return "Nome_ambTraGer"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_ambTraGer() As String
			Get
				Return "UsrAlt_ambTraGer"
			End Get
		End Property
		Public ReadOnly Property DataAlt_ambTraGer() As String
			Get
				Return "DataAlt_ambTraGer"
			End Get
		End Property
	End Class

	''' <summary>
	''' Each property returns whatever CriaADODBAParameter builds on that read; nothing is stored
	''' here, so two reads give two separate calls.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property CodAmbTr_ambTraGer As UAUADODB.Parameter
			Get
				' The sizes passed are 30, 200 and 8 for the three VarChar columns, and 0 for the
				' DateTime column.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodAmbTr_ambTraGer", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property Nome_ambTraGer As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Nome_ambTraGer", SqlDbType.VarChar, 200)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_ambTraGer As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ambTraGer", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_ambTraGer As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_ambTraGer", SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class

	<ComVisible(False)> 
	Public Class WhereClause

	#Region " WhereParameter TearOff's "
    ''' <summary>
    ''' Every read of a tear-off property builds a new WhereParameter with the Equal operand and
    ''' registers it on the entity's Query, so reading the same property twice adds two conditions.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffWhereParameter


        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub


        Public ReadOnly Property CodAmbTr_ambTraGer() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAmbTr_ambTraGer, Parameters.CodAmbTr_ambTraGer, WhereParameter.Operand.Equal)
                ' Conditions are registered under the entity's QuerySource, so they apply to this
                ' table.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Nome_ambTraGer() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_ambTraGer, Parameters.Nome_ambTraGer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ambTraGer() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ambTraGer, Parameters.UsrAlt_ambTraGer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_ambTraGer() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ambTraGer, Parameters.DataAlt_ambTraGer, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Private _clause as WhereClause
    End Class
	#End Region	
	
		''' <summary>
		''' Caches the first tear-off result, so repeated reads of this property return and register
		''' one condition until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property CodAmbTr_ambTraGer() As WhereParameter 
			Get
				If _CodAmbTr_ambTraGer_W Is Nothing Then
					_CodAmbTr_ambTraGer_W = TearOff.CodAmbTr_ambTraGer
				End If
				Return _CodAmbTr_ambTraGer_W
			End Get
		End Property

		Private _CodAmbTr_ambTraGer_W As WhereParameter = Nothing
		Public ReadOnly Property Nome_ambTraGer() As WhereParameter 
			Get
				If _Nome_ambTraGer_W Is Nothing Then
					_Nome_ambTraGer_W = TearOff.Nome_ambTraGer
				End If
				Return _Nome_ambTraGer_W
			End Get
		End Property

		Private _Nome_ambTraGer_W As WhereParameter = Nothing
		Public ReadOnly Property UsrAlt_ambTraGer() As WhereParameter 
			Get
				If _UsrAlt_ambTraGer_W Is Nothing Then
					_UsrAlt_ambTraGer_W = TearOff.UsrAlt_ambTraGer
				End If
				Return _UsrAlt_ambTraGer_W
			End Get
		End Property

		Private _UsrAlt_ambTraGer_W As WhereParameter = Nothing
		Public ReadOnly Property DataAlt_ambTraGer() As WhereParameter 
			Get
				If _DataAlt_ambTraGer_W Is Nothing Then
					_DataAlt_ambTraGer_W = TearOff.DataAlt_ambTraGer
				End If
				Return _DataAlt_ambTraGer_W
			End Get
		End Property

		Private _DataAlt_ambTraGer_W As WhereParameter = Nothing
			

		''' <summary>
		''' Clears the cached conditions and flushes the Query's where parameters; without the
		''' flush, conditions added earlier would still reach the next load.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodAmbTr_ambTraGer_W = Nothing
			_Nome_ambTraGer_W = Nothing
			_UsrAlt_ambTraGer_W = Nothing
			_DataAlt_ambTraGer_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		
		End Sub

		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' One tear-off per clause, created on first use and kept with a link back to this clause.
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

	<ComVisible(false)> 
	Public Class AggregateClause
	#Region " AggregateParameter TearOffs "
    ''' <summary>
    ''' Like the where tear-off, each read creates and registers a fresh AggregateParameter on the
    ''' entity's Query.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub


        Public ReadOnly Property CodAmbTr_ambTraGer() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAmbTr_ambTraGer, Parameters.CodAmbTr_ambTraGer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Nome_ambTraGer() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_ambTraGer, Parameters.Nome_ambTraGer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ambTraGer() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ambTraGer, Parameters.UsrAlt_ambTraGer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_ambTraGer() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ambTraGer, Parameters.DataAlt_ambTraGer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


        Private _clause as AggregateClause
    End Class
	
	#End Region	

		Public ReadOnly Property CodAmbTr_ambTraGer() As AggregateParameter 
			Get
				' Caching here means repeated reads do not add duplicate aggregates until
				' AggregateClauseReset.
				If _CodAmbTr_ambTraGer_W Is Nothing Then
					_CodAmbTr_ambTraGer_W = TearOff.CodAmbTr_ambTraGer
				End If
				Return _CodAmbTr_ambTraGer_W
			End Get
		End Property

		Private _CodAmbTr_ambTraGer_W As AggregateParameter = Nothing
		Public ReadOnly Property Nome_ambTraGer() As AggregateParameter 
			Get
				If _Nome_ambTraGer_W Is Nothing Then
					_Nome_ambTraGer_W = TearOff.Nome_ambTraGer
				End If
				Return _Nome_ambTraGer_W
			End Get
		End Property

		Private _Nome_ambTraGer_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrAlt_ambTraGer() As AggregateParameter 
			Get
				If _UsrAlt_ambTraGer_W Is Nothing Then
					_UsrAlt_ambTraGer_W = TearOff.UsrAlt_ambTraGer
				End If
				Return _UsrAlt_ambTraGer_W
			End Get
		End Property

		Private _UsrAlt_ambTraGer_W As AggregateParameter = Nothing
		Public ReadOnly Property DataAlt_ambTraGer() As AggregateParameter 
			Get
				If _DataAlt_ambTraGer_W Is Nothing Then
					_DataAlt_ambTraGer_W = TearOff.DataAlt_ambTraGer
				End If
				Return _DataAlt_ambTraGer_W
			End Get
		End Property

		Private _DataAlt_ambTraGer_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the four cached aggregates and flushes the Query's aggregate parameters together,
		''' so the cache and the Query stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodAmbTr_ambTraGer_W = Nothing
			_Nome_ambTraGer_W = Nothing
			_UsrAlt_ambTraGer_W = Nothing
			_DataAlt_ambTraGer_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		
		End Sub


		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter			
			Get				
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property
	End Class

	<ComVisible(False)> 
	Public Class JoinClause
	#Region " JoinParameter TearOffs "
    ''' <summary>
    ''' Unlike the where and aggregate tear-offs, this one works directly on a JoinParameter and
    ''' checks for an existing condition before creating one.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub


        Public ReadOnly Property CodAmbTr_ambTraGer() As JoinCondition
            Get
                ' JoinConditions is keyed by the column name, so a second read returns the
                ' condition already stored instead of adding a duplicate.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAmbTr_ambTraGer) Then
                    Return Me._clause.JoinConditions(ColumnNames.CodAmbTr_ambTraGer)
                Else
                    ' The new condition uses the Equal operand and names the "AmbTrabalhoGeral"
                    ' table, and it is added to the JoinParameter before it is returned.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodAmbTr_ambTraGer, Parameters.CodAmbTr_ambTraGer, "", WhereParameter.Operand.Equal, False, Nothing, "AmbTrabalhoGeral")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End If
            End Get
        End Property

        Public ReadOnly Property Nome_ambTraGer() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Nome_ambTraGer) Then
                    Return Me._clause.JoinConditions(ColumnNames.Nome_ambTraGer)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Nome_ambTraGer, Parameters.Nome_ambTraGer, "", WhereParameter.Operand.Equal, False, Nothing, "AmbTrabalhoGeral")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End If
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ambTraGer() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ambTraGer) Then
                    Return Me._clause.JoinConditions(ColumnNames.UsrAlt_ambTraGer)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_ambTraGer, Parameters.UsrAlt_ambTraGer, "", WhereParameter.Operand.Equal, False, Nothing, "AmbTrabalhoGeral")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End If
            End Get
        End Property

        Public ReadOnly Property DataAlt_ambTraGer() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_ambTraGer) Then
                    Return Me._clause.JoinConditions(ColumnNames.DataAlt_ambTraGer)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_ambTraGer, Parameters.DataAlt_ambTraGer, "", WhereParameter.Operand.Equal, False, Nothing, "AmbTrabalhoGeral")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End If
            End Get
        End Property


        Private _clause as JoinParameter
    End Class
	#End Region	

		''' <summary>
		''' Cached per JoinClause object; because JoinsProxy creates a new JoinClause on each
		''' lookup, this cache is not shared between lookups, although the key check in the tear-off
		''' still prevents duplicates.
		''' </summary>
		Public ReadOnly Property CodAmbTr_ambTraGer() As JoinCondition 
			Get
				If _CodAmbTr_ambTraGer_J Is Nothing Then
					_CodAmbTr_ambTraGer_J = TearOff.CodAmbTr_ambTraGer
				End If
				Return _CodAmbTr_ambTraGer_J
			End Get
		End Property

		Private _CodAmbTr_ambTraGer_J As JoinCondition = Nothing
		Public ReadOnly Property Nome_ambTraGer() As JoinCondition 
			Get
				If _Nome_ambTraGer_J Is Nothing Then
					_Nome_ambTraGer_J = TearOff.Nome_ambTraGer
				End If
				Return _Nome_ambTraGer_J
			End Get
		End Property

		Private _Nome_ambTraGer_J As JoinCondition = Nothing
		Public ReadOnly Property UsrAlt_ambTraGer() As JoinCondition 
			Get
				If _UsrAlt_ambTraGer_J Is Nothing Then
					_UsrAlt_ambTraGer_J = TearOff.UsrAlt_ambTraGer
				End If
				Return _UsrAlt_ambTraGer_J
			End Get
		End Property

		Private _UsrAlt_ambTraGer_J As JoinCondition = Nothing
		Public ReadOnly Property DataAlt_ambTraGer() As JoinCondition 
			Get
				If _DataAlt_ambTraGer_J Is Nothing Then
					_DataAlt_ambTraGer_J = TearOff.DataAlt_ambTraGer
				End If
				Return _DataAlt_ambTraGer_J
			End Get
		End Property

		Private _DataAlt_ambTraGer_J As JoinCondition = Nothing

		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)		
		End Sub
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears the stored conditions and the four cached fields together; otherwise a cached
		''' field would keep returning a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodAmbTr_ambTraGer_J = Nothing
			Me._Nome_ambTraGer_J = Nothing
			Me._UsrAlt_ambTraGer_J = Nothing
			Me._DataAlt_ambTraGer_J = Nothing
		End Sub
		''' <summary>
		''' Joins a column given as a parameter, optionally qualified by another join's alias, and
		''' creates the condition only if its key is new.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition


			Dim key As String
			if FromJoinClause is nothing then
				key = ColumnParameter.Name.Replace("@","")
			else
				' For example, a parameter named "@Nome_ambTraGer" and a FromJoinClause with alias
				' T2 give the key "[T2].[Nome_ambTraGer]"; without a FromJoinClause the key is
				' just "Nome_ambTraGer".
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			end if
			
			Dim jc As JoinCondition
			' When the key already exists, the stored condition is returned and the Operand
			' argument is ignored.
			if Me._joinparameter.JoinConditions.ContainsKey(key) then
				jc = Me._joinparameter.JoinConditions(key)
			Else
				jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition( jc)
			end if
			
			Return jc			
		End Function

		Private _joinparameter As JoinParameter
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter			
			Get				
				If _tearOff Is Nothing Then
					' The tear-off is built over the shared JoinParameter, not over this wrapper,
					' so the conditions it adds are visible through any JoinClause for the same
					' alias.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property		

	End Class

	<ComVisible(False)> 
	Public class JoinsProxy 
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not present; otherwise it wraps the stored join in
		''' a new JoinClause on every call.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias)
					Return new JoinClause(MyBase.Item(JoinedAlias))				
				Else
					Return Nothing
				End If
			End Get
		End Property

	End class
	
	
	''' <summary>
	''' Created on first read and handed to Query.SetJoins only once, so the Query and this property
	''' keep using the same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property
	Private _joins as JoinsProxy = Nothing
	
	
#Region "validação assinaturas "


		''' <summary>
		''' Only the required-field check is run; the bare Throw re-raises the original exception
		''' with its stack unchanged.
		''' </summary>
		Private Sub ValidaDados(ByVal objAmbTrabalhoGeralInfo As AmbTrabalhoGeralInfo)

			Try

				ValidaDadosNotNull(objAmbTrabalhoGeralInfo)


			Catch ex As Exception
				Throw

			End Try

		End Sub


		Private Sub ValidaDELETE(ByVal CodAmbTr_ambTraGer As String)

			Try

			Catch ex As Exception
				Throw

			End Try

		End Sub


		''' <summary>
		''' Collects the name of every missing required field into a comma-separated list, so one
		''' exception reports them all.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objAmbTrabalhoGeralInfo As AmbTrabalhoGeralInfo)

			Dim _cam As String = ""
			Try

				if objAmbTrabalhoGeralInfo.CodAmbTr_ambTraGer is nothing then
					_cam &= "CodAmbTr_ambTraGer,"
				End If
				if objAmbTrabalhoGeralInfo.Nome_ambTraGer is nothing then
					_cam &= "Nome_ambTraGer,"
				End If
				if objAmbTrabalhoGeralInfo.UsrAlt_ambTraGer is nothing then
					_cam &= "UsrAlt_ambTraGer,"
				End If
				' DataAlt_ambTraGer is a DateTime, which cannot be tested with "Is Nothing", so it
				' counts as missing when it compares equal to the literal on this line.
				if objAmbTrabalhoGeralInfo.DataAlt_ambTraGer = "#12:00:00 AM#" then
					_cam &= "DataAlt_ambTraGer,"
				End If
				' For example, a null Nome_ambTraGer together with an unset date gives
				' "Nome_ambTraGer,DataAlt_ambTraGer," with the trailing comma, passed as the
				' second argument of ExceptionValoresInvalidos.
				if _cam <> "" then
					Throw new ExceptionValoresInvalidos("", _cam) 
				End If
			Catch ex As Exception
				Throw

			End Try

		End Sub

#End Region

#Region "INSERT"
	''' <summary>
	''' Validates the info object and then fills a row of the loaded set with it, either a new row
	''' or an existing row with the same key.
	''' </summary>
	Public Overloads Sub AddNew(objAmbTrabalhoGeralInfo as AmbTrabalhoGeralInfo)

   		Try
			
			'validação de campos obrigatórios
			ValidaDados(objAmbTrabalhoGeralInfo)

				' When rows are loaded, a new row is added only if the search by key ends at EOF;
				' if the key is found, no row is added and the assignments below overwrite the
				' current row.
				if Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objAmbTrabalhoGeralInfo)
				if Me.DefaultView.EOF then
					MyBase.AddNew                    			
				End if     
			Else
				MyBase.AddNew                    
				End If
				' The four assignments always run, on whichever row is current after the add or
				' the search.
				Me.CodAmbTr_ambTraGer = objAmbTrabalhoGeralInfo.CodAmbTr_ambTraGer		
				Me.Nome_ambTraGer = objAmbTrabalhoGeralInfo.Nome_ambTraGer		
				Me.UsrAlt_ambTraGer = objAmbTrabalhoGeralInfo.UsrAlt_ambTraGer		
				Me.DataAlt_ambTraGer = objAmbTrabalhoGeralInfo.DataAlt_ambTraGer		
            
              
        
        Catch ex as Exception
            Throw
        
        End Try
    End Sub

	
    ''' <summary>
    ''' Validation runs first, so an info object with a missing required field never reaches the
    ''' base Insert.
    ''' </summary>
    Public Sub Insert(objAmbTrabalhoGeralInfo as AmbTrabalhoGeralInfo)
		Try
			'Gerar Chamada de validação
			ValidaDados(objAmbTrabalhoGeralInfo)   				
			MyBase.Insert(objAmbTrabalhoGeralInfo)
		Catch ex as Exception
			Throw
		End Try
    End Sub

#End Region
#Region "UPDATE"
	''' <summary>
	''' Same order as Insert: ValidaDados, then the base Alter with the same info object.
	''' </summary>
	Public Sub Alter(objAmbTrabalhoGeralInfo as AmbTrabalhoGeralInfo)					
		Try
			'Gerar Chamada de validação
			ValidaDados(objAmbTrabalhoGeralInfo)
			MyBase.Alter(objAmbTrabalhoGeralInfo)
		Catch ex as Exception
			Throw
		End Try
    End Sub

#End Region
#Region "DELETE"

    ''' <summary>
    ''' Builds an info object that holds only the key and passes it to the other overload;
    ''' ValidaDados is not called, so the other fields may stay unset.
    ''' </summary>
    Public Sub Delete(ByVal CodAmbTr_ambTraGer as String)        

   		Try
			'tratamento de integridade
            ValidaDELETE(CodAmbTr_ambTraGer)

            Dim objAmbTrabalhoGeralInfo As AmbTrabalhoGeralInfo = New AmbTrabalhoGeralInfo()	
            objAmbTrabalhoGeralInfo.CodAmbTr_ambTraGer = CodAmbTr_ambTraGer	
            Delete (objAmbTrabalhoGeralInfo)

		Catch ex as Exception
			Throw				
		End Try
    End Sub
	
	
  	Public Sub Delete(objAmbTrabalhoGeralInfo as AmbTrabalhoGeralInfo)	
		Dim objDeletado As AmbTrabalhoGeral = new AmbTrabalhoGeral()

		Try
			'tratamento de integridade
			ValidaDELETE(objAmbTrabalhoGeralInfo.CodAmbTr_ambTraGer)	
			                                 
			' The database delete comes first; the steps after it only keep the in-memory
			' recordset in step when rows are loaded.
			MyBase.Delete(objAmbTrabalhoGeralInfo)		
				
			    If Me.RowCount <> 0 Then
   
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' they are restored at the end, so the caller's view is put back.
                Me.ArmazenarPosicaoEFiltro
                Dim objNovoAmbTrabalhoGeralInfo As AmbTrabalhoGeralInfo = new AmbTrabalhoGeralInfo()
                objNovoAmbTrabalhoGeralInfo.CodAmbTr_ambTraGer = objAmbTrabalhoGeralInfo.CodAmbTr_ambTraGer
                Me.FindByPrimaryKey(objNovoAmbTrabalhoGeralInfo)


                If Not Me.DefaultView.EOF Then
                    ' Removes only the found row from the recordset and accepts that single
                    ' change, leaving other pending edits untouched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro
            End If
			
		Catch ex as Exception
			Throw
		End Try
    End Sub
	''' <summary>
	''' Copies the current row through the typed properties into a new info object; the caller gets
	''' a separate object, not the row itself.
	''' </summary>
	Public Function GetInfoData() As AmbTrabalhoGeralInfo
	
		Dim objAmbTrabalhoGeralInfo as AmbTrabalhoGeralInfo = new AmbTrabalhoGeralInfo()
        ' The fields are copied only when the view is at neither BOF nor EOF. Otherwise, as with
        ' an empty set, the returned info keeps its default values.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
		
			
			objAmbTrabalhoGeralInfo.CodAmbTr_ambTraGer = Me.CodAmbTr_ambTraGer
			objAmbTrabalhoGeralInfo.Nome_ambTraGer = Me.Nome_ambTraGer
			objAmbTrabalhoGeralInfo.UsrAlt_ambTraGer = Me.UsrAlt_ambTraGer
			objAmbTrabalhoGeralInfo.DataAlt_ambTraGer = Me.DataAlt_ambTraGer
		
        End If
		
		Return objAmbTrabalhoGeralInfo	
		
	End Function	

#End Region
	
End Class
