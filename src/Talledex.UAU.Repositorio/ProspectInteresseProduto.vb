' Maps the ProspectInteresseProduto table, keyed by three integer columns, onto the
' SqlClientEntity base so rows can be loaded, edited in memory and written back through ADO
' commands. QuerySource, set in the constructor, names the table in the SELECT, INSERT and DELETE
' text built here and in every where condition the clause helpers register. The Where, Aggregate
' and Joins helpers add conditions to the entity's shared Query object. Their per-column
' properties cache what they return, so reading a property again does not add a second condition
' until the matching reset runs. The Info-based AddNew, Insert, Alter and Delete wrappers validate
' first and then hand off to the base class. Delete also removes the matching row from the loaded
' view.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so instances come from a derived class; the Info-based Delete creates one
''' as ProspectInteresseProduto.
''' </summary>
Public MustInherit Class _ProspectInteresseProduto
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes the slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	#Region "Default Constructor"	
	Public Sub New() 
		MyBase.New() 
		' LoadAll, LoadByPrimaryKey, the command builders and the where and join helpers all read
		' this table name, so changing it retargets every statement built here.
		Me.QuerySource = "ProspectInteresseProduto"
	End Sub
	#End Region


#Region "AddNew"
	''' <summary>
	''' 	Adds a new entity to the database. By default only the row instance is created.
	''' 	The record is not created in the database until <see cref="Save"></see> is called
	''' 	or the <b>lazySave</b> parameter is set to false.
	''' </summary>
    Public Overrides Sub AddNew() 
        MyBase.AddNew()
    End Sub
	
#End Region	

#Region "LoadAll Methods"
	''' <summary>
	''' 	Loads all of the records in the database, and sets the currentRowIndex to 0
	''' </summary>

    Public Function LoadAll() As Boolean
   
        ' LoadAll sends no parameters, so Nothing is passed. The text is a bare SELECT * over
        ' QuerySource with no filter, so every row of the table is requested.
        Dim parameters As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
        
    End Function


#End Region

#Region "Load By Primary Key"
	''' <summary>
	''' 	Loads a single row of via the primary key
	''' </summary>

	Public Overridable Function LoadByPrimaryKey(ByVal NumPpi_pip As Int32, ByVal NumPpt_pip As Int32, ByVal NumProd_pip As Int32) As Boolean

		' Parameters are added in the order NumProd_pip, NumPpt_pip, NumPpi_pip, the same order
		' CreateParameters uses for commands.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey as String = ""
				
		parameters.Add(_ProspectInteresseProduto.Parameters.NumProd_pip, NumProd_pip)
		parameters.Add(_ProspectInteresseProduto.Parameters.NumPpt_pip, NumPpt_pip)
		parameters.Add(_ProspectInteresseProduto.Parameters.NumPpi_pip, NumPpi_pip)
		
		' The statement starts with the declaration text built from the parameter dictionary, and
		' the SELECT follows it in the same batch.
		Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(CType(parameters,IDictionary))
		' wherePrimaryKey is still empty here, so sql ends with "WHERE " and the key condition is
		' added only at the return: declarations + "SELECT * FROM [ProspectInteresseProduto] WHERE
		' " + GetWherePrimaryKey(). If the assignment on the next line moved above this one, the
		' condition would be appended twice.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey		
		wherePrimaryKey = GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sql & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function


#End Region	

#Region "ColumnNamesCOM"
	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ProspectInteresseProdutoColumnNames
		If amt Is Nothing Then
			amt = New ProspectInteresseProdutoColumnNames()
		End If
			
		Return amt
	End Function

	Private amt As ProspectInteresseProdutoColumnNames	
#End Region
	
#Region "Properties"
	''' <summary>
	''' Reads and writes the current row through the base GetInteger and SetInteger, locating the
	''' column by the cached field slot and its name.
	''' </summary>
	Public Overridable Property [NumProd_pip] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_pip, ColumnNames.NumProd_pip))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProd_pip, ColumnNames.NumProd_pip), Value)
		End Set
	End Property
	
	Public Overridable Property [NumPpt_pip] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPpt_pip, ColumnNames.NumPpt_pip))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPpt_pip, ColumnNames.NumPpt_pip), Value)
		End Set
	End Property
	
	Public Overridable Property [NumPpi_pip] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPpi_pip, ColumnNames.NumPpi_pip))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPpi_pip, ColumnNames.NumPpi_pip), Value)
		End Set
	End Property
	
	

	''' <summary>
	''' String form of the column. A null column reads as an empty string, and assigning an empty
	''' string stores a null instead of converting it.
	''' </summary>
	Public Overridable Property [s_NumProd_pip] As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProd_pip) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_pip, ColumnNames.NumProd_pip))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
			' also nulls the column. Any other text goes through SetIntegerAsString and then the
			' typed setter.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumProd_pip)
			Else
				Me.[NumProd_pip] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same null-to-empty mapping as s_NumProd_pip, for NumPpt_pip.
	''' </summary>
	Public Overridable Property [s_NumPpt_pip] As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPpt_pip) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpt_pip, ColumnNames.NumPpt_pip))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPpt_pip)
			Else
				Me.[NumPpt_pip] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same null-to-empty mapping as s_NumProd_pip, for NumPpi_pip.
	''' </summary>
	Public Overridable Property [s_NumPpi_pip] As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPpi_pip) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpi_pip, ColumnNames.NumPpi_pip))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPpi_pip)
			Else
				Me.[NumPpi_pip] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on the entity's Query. The column properties further down cache
    ''' one WhereParameter each, so a condition is registered once per reset.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Created once per clause and reused, since it holds nothing but a back
                    ' reference to this clause.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
	
#Region "WhereParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property [NumProd_pip]() As WhereParameter
				Get
					' Every read of a tear-off property builds a new Equal WhereParameter and
					' registers it on the Query under QuerySource. Reading it twice therefore adds
					' two conditions; use the cached clause properties to avoid that.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumProd_pip], Parameters.[NumProd_pip], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [NumPpt_pip]() As WhereParameter
				Get
					' Same as the NumProd_pip tear-off: each read adds another NumPpt_pip
					' condition to the Query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumPpt_pip], Parameters.[NumPpt_pip], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [NumPpi_pip]() As WhereParameter
				Get
					' Same as the NumProd_pip tear-off: each read adds another NumPpi_pip
					' condition to the Query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumPpi_pip], Parameters.[NumPpi_pip], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

#Region "Where Clause Properties"
		
		Public ReadOnly Property [NumProd_pip]() As WhereParameter 
			Get
				' The first read registers the condition through TearOff and keeps it. Later reads
				' return the same object, so callers can set its value without adding duplicates.
				If _NumProd_pip_W Is Nothing Then
					_NumProd_pip_W = TearOff.NumProd_pip
				End If
				Return _NumProd_pip_W
			End Get
		End Property
		
		Public ReadOnly Property [NumPpt_pip]() As WhereParameter 
			Get
				If _NumPpt_pip_W Is Nothing Then
					_NumPpt_pip_W = TearOff.NumPpt_pip
				End If
				Return _NumPpt_pip_W
			End Get
		End Property
		
		Public ReadOnly Property [NumPpi_pip]() As WhereParameter 
			Get
				If _NumPpi_pip_W Is Nothing Then
					_NumPpi_pip_W = TearOff.NumPpi_pip
				End If
				Return _NumPpi_pip_W
			End Get
		End Property
		
		Private _NumProd_pip_W As WhereParameter = Nothing
		Private _NumPpt_pip_W As WhereParameter = Nothing
		Private _NumPpi_pip_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached fields and the Query's where list must be cleared together. If only the list
        ''' were flushed, the cached properties would keep returning conditions that are no longer
        ''' in the query and would never re-register them.
        ''' </summary>
        Public Sub WhereClauseReset()
        
		_NumProd_pip_W = Nothing
		_NumPpt_pip_W = Nothing
		_NumPpi_pip_W = Nothing
			Me._entity.Query.FlushWhereParameters()

        End Sub
	
		Private _entity As BusinessEntity
#End Region	
    	
    End Class	
    
    
    ''' <summary>
    '''	Returns the strongly typed <see cref="_ProspectInteresseProduto.WhereClause"></see> class which is used to simplify creating where clauses.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Created once per entity with Me as owner, so all conditions land on this
                ' entity's Query.
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
    
	Private _whereClause as WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters, with a cached property per column and a reset
    ''' that flushes the Query's aggregate list.
    ''' </summary>
    <ComVisible(False)>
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

#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property [NumProd_pip]() As AggregateParameter
			Get
				' Each read creates another AggregateParameter and adds it to the Query with no
				' table argument, so repeated reads add duplicates; the cached properties below
				' avoid this.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumProd_pip], Parameters.[NumProd_pip])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumPpt_pip]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumPpt_pip], Parameters.[NumPpt_pip])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumPpi_pip]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumPpi_pip], Parameters.[NumPpi_pip])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property [NumProd_pip]() As AggregateParameter 
			Get
				' Registers the aggregate on the first read only, then returns the stored
				' parameter.
				If _NumProd_pip_W Is Nothing Then
					_NumProd_pip_W = TearOff.NumProd_pip
				End If
				Return _NumProd_pip_W
			End Get
		End Property

		Public ReadOnly Property [NumPpt_pip]() As AggregateParameter 
			Get
				If _NumPpt_pip_W Is Nothing Then
					_NumPpt_pip_W = TearOff.NumPpt_pip
				End If
				Return _NumPpt_pip_W
			End Get
		End Property

		Public ReadOnly Property [NumPpi_pip]() As AggregateParameter 
			Get
				If _NumPpi_pip_W Is Nothing Then
					_NumPpi_pip_W = TearOff.NumPpi_pip
				End If
				Return _NumPpi_pip_W
			End Get
		End Property

		Private _NumProd_pip_W As AggregateParameter = Nothing
		Private _NumPpt_pip_W As AggregateParameter = Nothing
		Private _NumPpi_pip_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache together with the Query's aggregate list, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_NumProd_pip_W = Nothing
		_NumPpt_pip_W = Nothing
		_NumPpi_pip_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
	
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	'''	Returns the strongly typed <see cref="_ProspectInteresseProduto.AggregateClause"></see> class which is used to simplify creating aggregate clauses.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' One aggregate clause per entity, created on first use.
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing	
#End Region		


#Region "Parameters"
<ComVisible(False)>    
Public Class Parameters
	
	''' <summary>
	''' Nothing is cached here. Every read calls the factory again with the name, the SQL Int type
	''' and a size of 0, and the result feeds commands, where clauses, aggregates and joins.
	''' </summary>
	Public Shared ReadOnly Property [NumProd_pip] As UAUADODB.Parameter
		Get
			return 	UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProd_pip", SqlDbType.Int, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property [NumPpt_pip] As UAUADODB.Parameter
		Get
			return 	UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPpt_pip", SqlDbType.Int, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property [NumPpi_pip] As UAUADODB.Parameter
		Get
			return 	UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPpi_pip", SqlDbType.Int, 0)			
		End Get
	End Property
	
End Class
#End Region	

#Region "ColumnNamesCOM Class"
''' <exclude />
<ComClass()>
Public Class ProspectInteresseProdutoColumnNames

	''' <summary>
	''' Same strings as ColumnNames, exposed as instance properties on a ComClass type. ColumnNames
	''' itself is marked as not visible to COM.
	''' </summary>
	Public ReadOnly Property [NumProd_pip] As String
		Get
			return "NumProd_pip"
		End Get
	End Property
	
	Public ReadOnly Property [NumPpt_pip] As String
		Get
			return "NumPpt_pip"
		End Get
	End Property
	
	Public ReadOnly Property [NumPpi_pip] As String
		Get
			return "NumPpi_pip"
		End Get
	End Property
	
End Class
#End Region	

#Region "ColumnNames"
''' <exclude />
<ComVisible(False)>    
Public Class ColumnNames
	
	''' <summary>
	''' These constants key null checks, where and aggregate parameters and join-condition lookups,
	''' so they must match the real column names exactly.
	''' </summary>
	Public Const [NumProd_pip] As String = "NumProd_pip" 
	Public Const [NumPpt_pip] As String = "NumPpt_pip" 
	Public Const [NumPpi_pip] As String = "NumPpi_pip" 
	
End Class
#End Region	

#Region "MyFields"
''' <summary>
''' Stores only the three Field references, which start as Nothing. The properties just get and set
''' them.
''' </summary>
Private Class MyFields

	Private _NumProd_pip As UAUADODB.Field
	Private _NumPpt_pip As UAUADODB.Field
	Private _NumPpi_pip As UAUADODB.Field

	Public Property NumProd_pip As UAUADODB.Field
		Get
			Return _NumProd_pip
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_NumProd_pip = Value
		End Set
	End Property

	Public Property NumPpt_pip As UAUADODB.Field
		Get
			Return _NumPpt_pip
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_NumPpt_pip = Value
		End Set
	End Property

	Public Property NumPpi_pip As UAUADODB.Field
		Get
			Return _NumPpi_pip
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_NumPpi_pip = Value
		End Set
	End Property

End Class
#End Region

#Region "Commands"
	
    ''' <summary>
    ''' Builds a parameterized INSERT from whatever parameters CreateParameters appends, so the
    ''' column list and placeholders follow that method.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim stringBuilder_ As StringBuilder = New System.Text.StringBuilder()
        Dim stringBuilder_Parameters As StringBuilder = New System.Text.StringBuilder()
        
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText		
        
		Me.CreateParameters(cmd)
		
		' For each parameter the "@" is stripped to get the bracketed column name, and one "?" is
		' added, so both lists always have the same number of items.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			stringBuilder_.Append("[")
			stringBuilder_.Append(p.Name.Replace("@", ""))
			stringBuilder_.Append("],")
            
			stringBuilder_Parameters.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma of each list. With the three parameters
		' this gives INSERT INTO [ProspectInteresseProduto]
		' ([NumProd_pip],[NumPpt_pip],[NumPpi_pip]) VALUES (?,?,?). At least one parameter is
		' required, or the length argument would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, stringBuilder_.ToString(0, stringBuilder_.Length - 1), stringBuilder_Parameters.ToString(0, stringBuilder_Parameters.Length - 1))
                
		Return cmd
	
    End Function


	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		' Uses the same three parameters as the insert. The base GetSQLUpdate builds the text from
		' that parameter collection.
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sqlString As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText		
		
		' Appends the key parameters in the CreateParameters order, puts the declaration text
		' first and takes the WHERE from GetWherePrimaryKey, the same way LoadByPrimaryKey does.
		cmd.Parameters.Append(_ProspectInteresseProduto.Parameters.NumProd_pip)
		cmd.Parameters.Append(_ProspectInteresseProduto.Parameters.NumPpt_pip)
		cmd.Parameters.Append(_ProspectInteresseProduto.Parameters.NumPpi_pip)
		
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
		
		Return cmd

    End Function

	''' <summary>
	''' The one place that fixes column order for insert and update. GetInsertCommand derives its
	''' column list from here, so a new column must be appended here to be written.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
			cmd.Parameters.Append(_ProspectInteresseProduto.Parameters.NumProd_pip)
			cmd.Parameters.Append(_ProspectInteresseProduto.Parameters.NumPpt_pip)
			cmd.Parameters.Append(_ProspectInteresseProduto.Parameters.NumPpi_pip)
		
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
			
		' Lists the keys as NumPpi_pip, NumPpt_pip, NumProd_pip, matching the argument order of
		' LoadByPrimaryKey and Delete rather than the order parameters are appended.
		return New String(){"NumPpi_pip","NumPpt_pip","NumProd_pip"}

	End Function
	
#End Region	
	
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. For example, Index 2
    ''' with 5 rows passes both checks, makes two MoveNext calls and lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' This check comes first. An index at or beyond RowCount makes one move fewer than there
        ' are rows, which ends on the last row. With RowCount 0 the loop runs no times.
        If Index >= Me.RowCount Then
        
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
            
            Return
        
        End If
    
        ' Reached only when Index is below RowCount, so a zero or negative index lands on the
        ' first row.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If
        
        Me.Rewind()
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next i
        
    End Sub

	''' <summary>
	''' Created on the first read and handed to Query.SetJoins only then. Later reads return the
	''' same proxy, so joins added through it stay registered with the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins as JoinsProxy = Nothing

	#Region "JoinsProxy"
	<ComVisible(False)>	
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		''' <summary>
		''' Pesquisa na coleção por um determinado Join
		''' </summary>
		''' <param name="JoinedAlias">Alias da tabela do join ou o nome da tabela caso não tenha sido definido um alias para o join</param>
		''' <returns>Retorna o joinClause da Coleção de Joins. Caso não seja foeito, retorna nulo</returns>
		''' <remarks></remarks>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Each lookup wraps the stored JoinParameter in a new JoinClause, so the cached _J
				' fields of an earlier wrapper are not carried over. The tear-offs still find
				' existing conditions because they search JoinConditions first.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get			
		End Property
				
	End Class
#End Region	

#Region "JoinClause"
    ''' <summary>
    ''' Classe que representa a instrução JOIN de uma consulta SQL
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter
        End Sub
		
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works directly on the JoinParameter, not on this wrapper, so
                    ' conditions it adds belong to the join itself.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
		
        ''' <summary>
        ''' Classe que representa as Condições de Pesquisa de uma cláusula JOIN de uma consulta SQL
        ''' </summary>        
		<ComVisible(False)>
		Public class TearOffJoinParameter 


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

	
			Public ReadOnly Property [NumProd_pip]() As JoinCondition
				Get
					' Looks up the bare column name in the join's conditions. If the name is
					' missing, a new Equal condition tagged with the table name
					' "ProspectInteresseProduto" is created and added.
					If _clause.JoinConditions.ContainsKey(ColumnNames.[NumProd_pip]) Then
						Return _clause.JoinConditions.Item(ColumnNames.[NumProd_pip])
					Else
						Dim joincond as JoinCondition = New JoinCondition(ColumnNames.[NumProd_pip], Parameters.[NumProd_pip], "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseProduto")
						_clause.AddJoinCondition(joincond)
						Return joincond
					End If
				End Get
			End Property
	
			Public ReadOnly Property [NumPpt_pip]() As JoinCondition
				Get
					' Same lookup-or-add as NumProd_pip, keyed by NumPpt_pip.
					If _clause.JoinConditions.ContainsKey(ColumnNames.[NumPpt_pip]) Then
						Return _clause.JoinConditions.Item(ColumnNames.[NumPpt_pip])
					Else
						Dim joincond as JoinCondition = New JoinCondition(ColumnNames.[NumPpt_pip], Parameters.[NumPpt_pip], "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseProduto")
						_clause.AddJoinCondition(joincond)
						Return joincond
					End If
				End Get
			End Property
	
			Public ReadOnly Property [NumPpi_pip]() As JoinCondition
				Get
					' Same lookup-or-add as NumProd_pip, keyed by NumPpi_pip.
					If _clause.JoinConditions.ContainsKey(ColumnNames.[NumPpi_pip]) Then
						Return _clause.JoinConditions.Item(ColumnNames.[NumPpi_pip])
					Else
						Dim joincond as JoinCondition = New JoinCondition(ColumnNames.[NumPpi_pip], Parameters.[NumPpi_pip], "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseProduto")
						_clause.AddJoinCondition(joincond)
						Return joincond
					End If
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

        ''' <summary>
        ''' Adiciona uma novo campo a ser retornado pelo SELECT de uma consulta SQL
        ''' </summary>
        ''' <param name="ColumnName"></param>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column from the joined table to the SELECT output through the JoinParameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Limpa a coleção de ResultColumns
        ''' </summary>
        ''' <remarks>Usar <b>ClearJoinConditions()</b> caso esta <b>JoinClause</b> seja usada para um <b>FROM N:N</b> na <b>MasterClass</b></remarks>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Limpa a coleção de condições do join/on
        ''' </summary>
        ''' <remarks>Necessário usar esta propriedade para criar um relacionamento/cláusula <b>FROM N:N</b> na <b>MasterClass</b></remarks>
        Protected Sub ClearJoinConditions()
            ' Clears the collection and the cached _J fields together, so no cached property keeps
            ' returning a condition that was removed.
            _joinparameter.JoinConditions.Clear()
            _NumProd_pip_J = Nothing
            _NumPpt_pip_J = Nothing
            _NumPpi_pip_J = Nothing
        End Sub


        ''' <summary>
        ''' Adiciona uma comparação de campos para serem usados no JOIN/ON de duas tabelas em uma consulta SQL
        ''' </summary>
        ''' <param name="FromJoinClause">Especifica a tabela para a comparação. Se o parâmetro for nulo, então será usado a tabela definida no método New()</param>
        ''' <param name="ColumnParameter">Parâmetro do Campo da Tabela no qual será comparado com a tabela passada no método New()</param>
        ''' <param name="Operand">Operador utilizado na comparação do JOIN</param>
        ''' <returns>Retorna a Condição criada para este JOIN/ON</returns>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jcond As JoinCondition

            Dim sColumn As String
            ' The lookup key depends on FromJoinClause. With Nothing and parameter "@NumProd_pip"
            ' the key is NumProd_pip; with a clause aliased P it is [P].[NumProd_pip].
            If (FromJoinClause Is Nothing) Then
                sColumn = ColumnParameter.Name.Replace("@", "")
            Else
                sColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            'tenta achar este JoinCondition na collection para torna-lo estático 
            If (_joinparameter.JoinConditions.ContainsKey(sColumn) = True) Then
                ' When a condition with this key is found it is returned as it is, so a different
                ' Operand passed on a later call is ignored.
                jcond = _joinparameter.JoinConditions(sColumn)
                Return jcond
            End If

            ' Conditions made here get Nothing as the table argument, unlike the tear-off
            ' conditions, which pass "ProspectInteresseProduto".
            jcond = New JoinCondition(sColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(jcond)

            Return jcond

        End Function

		''' <exclude />
		Public ReadOnly Property [NumProd_pip]() As JoinCondition
			Get
				' Caches the tear-off result for this wrapper; ClearJoinConditions resets it.
				If _NumProd_pip_J Is Nothing Then
					_NumProd_pip_J = TearOff.NumProd_pip
				End If
				Return _NumProd_pip_J
			End Get
		End Property
	
		''' <exclude />
		Public ReadOnly Property [NumPpt_pip]() As JoinCondition
			Get
				If _NumPpt_pip_J Is Nothing Then
					_NumPpt_pip_J = TearOff.NumPpt_pip
				End If
				Return _NumPpt_pip_J
			End Get
		End Property
	
		''' <exclude />
		Public ReadOnly Property [NumPpi_pip]() As JoinCondition
			Get
				If _NumPpi_pip_J Is Nothing Then
					_NumPpi_pip_J = TearOff.NumPpi_pip
				End If
				Return _NumPpi_pip_J
			End Get
		End Property
	
		''' <exclude />
		Private _NumProd_pip_J As JoinCondition = Nothing
		''' <exclude />
		Private _NumPpt_pip_J As JoinCondition = Nothing
		''' <exclude />
		Private _NumPpi_pip_J As JoinCondition = Nothing

		''' <exclude />
		Private _joinparameter As JoinParameter
    End Class	
#End Region		

#Region "Custom Methods"

#Region "Validação"
	Private Sub ValidaDados(ByVal objProspectInteresseProdutoInfo As ProspectInteresseProdutoInfo)
		
		' A bare Throw rethrows the original exception with its stack trace kept, so callers see
		' the validator's own error.
		Try
			ValidaDadosNotNull(objProspectInteresseProdutoInfo)	
		Catch ex As Exception
			Throw 
		End Try	
		
	End Sub
	
	Private Sub ValidaDELETE(ByVal NumPpi_pip As Int32, ByVal NumPpt_pip As Int32, ByVal NumProd_pip As Int32)
	   
	End Sub
	
	Private Sub ValidaDadosNotNull(ByVal objProspectInteresseProdutoInfo As ProspectInteresseProdutoInfo)
	
		Dim Msg As String = ""	

		Try
			If Msg <> "" Then
				Throw New ExceptionValoresInvalidos("", Msg)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region
	
#Region "AddNew Info"
    Public Overloads Sub AddNew(ByVal objProspectInteresseProdutoInfo As ProspectInteresseProdutoInfo)
		Try
			
			Me.ValidaDados(objProspectInteresseProdutoInfo)
		
			' With no rows loaded there is nothing to search, so a new row is added straight away.
			If Me.RowCount = 0 Then
				MyBase.AddNew()
				
			Else
				' Otherwise the key is searched first, and a row is added only when the view ends
				' at EOF. If it does not end at EOF, no row is added and the assignments below
				' overwrite the key columns of the current row.
				Me.FindByPrimaryKey(objProspectInteresseProdutoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If
			
            ' Written to whichever row is current after the branch above, through the typed
            ' properties.
            Me.NumProd_pip = objProspectInteresseProdutoInfo.NumProd_pip			
            Me.NumPpt_pip = objProspectInteresseProdutoInfo.NumPpt_pip			
            Me.NumPpi_pip = objProspectInteresseProdutoInfo.NumPpi_pip			
		Catch ex As Exception
			Throw 
	   End Try
	End Sub	
#End Region
	
#Region "Insert"
    Public Overloads Sub Insert(ByVal objProspectInteresseProdutoInfo As ProspectInteresseProdutoInfo)
		Try
			
			Me.ValidaDados(objProspectInteresseProdutoInfo)
		
			' Validation runs before the base Insert, so a validation exception stops the insert.
			MyBase.Insert(objProspectInteresseProdutoInfo)
			
		Catch ex As Exception
			Throw 
	   End Try
	End Sub	
#End Region

#Region "Alter"
	Public Overloads Sub Alter(ByVal objProspectInteresseProdutoInfo As ProspectInteresseProdutoInfo)
		Try
			
			Me.ValidaDados(objProspectInteresseProdutoInfo)
			
			' Same order as Insert: validate, then hand the Info to the base Alter.
			MyBase.Alter(objProspectInteresseProdutoInfo)
		
		Catch ex As Exception
			Throw 
	   End Try
	End Sub	
#End Region

#Region "Delete"
    Public Overloads Sub Delete(ByVal NumPpi_pip As Int32, ByVal NumPpt_pip As Int32, ByVal NumProd_pip As Int32)
		Try
			
			Me.ValidaDELETE(NumPpi_pip, NumPpt_pip, NumProd_pip)
			
			' Wraps the three keys in an Info object and calls the Info overload, so both Delete
			' paths share the cleanup of the loaded view.
			Dim obj As ProspectInteresseProdutoInfo = New ProspectInteresseProdutoInfo
            
            obj.NumProd_pip = NumProd_pip            
            obj.NumPpt_pip = NumPpt_pip            
            obj.NumPpi_pip = NumPpi_pip
            Me.Delete(obj)
		Catch ex As Exception
			Throw 
	   End Try
	End Sub
	   	
    Public Overloads Sub Delete(ByVal objProspectInteresseProdutoInfo As ProspectInteresseProdutoInfo)
        Dim tabela As ProspectInteresseProduto
        tabela = New ProspectInteresseProduto()

        Try
            Me.ValidaDELETE(objProspectInteresseProdutoInfo.NumPpi_pip, objProspectInteresseProdutoInfo.NumPpt_pip, objProspectInteresseProdutoInfo.NumProd_pip)
					
            ' The base Delete runs first. The steps below only keep the rows already loaded in
            ' step with it.
            MyBase.Delete(objProspectInteresseProdutoInfo)
			
            If Me.RowCount <> 0 Then
				
                ' Position and filter are saved before the search moves the cursor and restored
                ' afterwards, so the caller keeps its place in the view.
                Me.ArmazenarPosicaoEFiltro()
				
                ' The search object carries only the three key values copied from the argument.
                Dim objProspectInteresseProdutoInfoLocalizar As ProspectInteresseProdutoInfo = New ProspectInteresseProdutoInfo			
                objProspectInteresseProdutoInfoLocalizar.NumProd_pip = objProspectInteresseProdutoInfo.NumProd_pip			
                objProspectInteresseProdutoInfoLocalizar.NumPpt_pip = objProspectInteresseProdutoInfo.NumPpt_pip			
                objProspectInteresseProdutoInfoLocalizar.NumPpi_pip = objProspectInteresseProdutoInfo.NumPpi_pip			
                Me.FindByPrimaryKey(objProspectInteresseProdutoInfoLocalizar)
                If Me.DefaultView.EOF = False Then
                    ' Removes the current row from the view and accepts the change for that row
                    ' only, leaving other pending edits untouched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw 
	   End Try
    End Sub
#End Region

#Region "LoadDataInfo"
	''' <summary>
	''' Copies the current row's keys into a new Info object through the typed properties.
	''' </summary>
	Public Function GetInfoData() As ProspectInteresseProdutoInfo
		Dim objProspectInteresseProdutoReturn As ProspectInteresseProdutoInfo					
		objProspectInteresseProdutoReturn = New ProspectInteresseProdutoInfo()				
		' Fields are copied unless the view is at BOF or EOF, which for an ADO recordset means
		' there is no current row. In that case the returned object keeps its default values.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objProspectInteresseProdutoReturn.NumProd_pip = Me.NumProd_pip			
			objProspectInteresseProdutoReturn.NumPpt_pip = Me.NumPpt_pip			
			objProspectInteresseProdutoReturn.NumPpi_pip = Me.NumPpi_pip			
		End If				
				
		Return objProspectInteresseProdutoReturn			
	End Function
#End Region

#End Region	

End Class
