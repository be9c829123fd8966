' Maps the UsrProg table to an entity built on SqlClientEntity. Typed and string-form column
' properties read and write the current row, LoadAll and LoadByPrimaryKey fill the rows, and the
' Get*Command overrides build the INSERT, UPDATE and DELETE text from the Parameters factory.
' Queries are composed through three helpers, each created once per entity: Where and Aggregate
' add parameters to the base Query object, and Joins registers a JoinsProxy with it. Row
' operations take a UsrProgInfo. AddNew, Insert and Alter first run the not-null checks, and
' AddNew and Delete also keep the loaded rows in step by finding the row by its Prog_up and
' User_up key.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB


Public MustInherit Class [_UsrProg]
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is set here, before any other member runs, because all SQL text built below
        ' and every where parameter take the table name from it.
        Me.QuerySource = "UsrProg"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Reading a TearOff property adds a fresh
    ''' WhereParameter every time. The same-named properties of this class keep the first one, so
    ''' repeated reads of Where.User_up refer to, and register, a single parameter until
    ''' WhereClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so all the cached properties go through one
        ''' tear-off object bound to this clause.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property creates a WhereParameter for one column, with the Equal operand and that
        ''' column's ADO parameter. It adds the parameter to the query under the entity's
        ''' QuerySource and returns it so the caller can set its value. Two reads of the same
        ''' property add two parameters.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
            Public ReadOnly Property [User_up]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.[User_up], Parameters.[User_up], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [Prog_up]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.[Prog_up], Parameters.[Prog_up], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [Atrib_up]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.[Atrib_up], Parameters.[Atrib_up], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [Quem_up]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.[Quem_up], Parameters.[Quem_up], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [DataCad_Up]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.[DataCad_Up], Parameters.[DataCad_Up], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        Public ReadOnly Property [User_up]() As WhereParameter 
            Get
                If _User_up_W Is Nothing Then
                    _User_up_W = TearOff.[User_up]
                End If
                Return _User_up_W
            End Get
        End Property

        Public ReadOnly Property [Prog_up]() As WhereParameter 
            Get
                If _Prog_up_W Is Nothing Then
                    _Prog_up_W = TearOff.[Prog_up]
                End If
                Return _Prog_up_W
            End Get
        End Property

        Public ReadOnly Property [Atrib_up]() As WhereParameter 
            Get
                If _Atrib_up_W Is Nothing Then
                    _Atrib_up_W = TearOff.[Atrib_up]
                End If
                Return _Atrib_up_W
            End Get
        End Property

        Public ReadOnly Property [Quem_up]() As WhereParameter 
            Get
                If _Quem_up_W Is Nothing Then
                    _Quem_up_W = TearOff.[Quem_up]
                End If
                Return _Quem_up_W
            End Get
        End Property

        Public ReadOnly Property [DataCad_Up]() As WhereParameter 
            Get
                If _DataCad_Up_W Is Nothing Then
                    _DataCad_Up_W = TearOff.[DataCad_Up]
                End If
                Return _DataCad_Up_W
            End Get
        End Property

        Private _User_up_W As WhereParameter = Nothing
        Private _Prog_up_W As WhereParameter = Nothing
        Private _Atrib_up_W As WhereParameter = Nothing
        Private _Quem_up_W As WhereParameter = Nothing
        Private _DataCad_Up_W As WhereParameter = Nothing


        ''' <summary>
        ''' Both steps are needed. Flushing alone would leave the cached properties returning
        ''' parameters that are no longer in the query. Clearing the caches alone would leave the
        ''' old filters in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _User_up_W = Nothing
        _Prog_up_W = Nothing
        _Atrib_up_W = Nothing
        _Quem_up_W = Nothing
        _DataCad_Up_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
    ''' <summary>
    ''' The entity whose Query and QuerySource the tear-off properties use; it is set once by the
    ''' constructor.
    ''' </summary>
    Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter
End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same caching pattern as WhereClause, but for aggregate parameters, which are added
    ''' to the query without the QuerySource argument.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Each read creates and registers another AggregateParameter for its column; the caching
    ''' properties of AggregateClause are the way to get a single one.
    ''' </summary>
    <ComVisible(False)>
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
        Public ReadOnly Property [User_up]() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.[User_up], Parameters.[User_up])
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property [Prog_up]() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.[Prog_up], Parameters.[Prog_up])
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property [Atrib_up]() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.[Atrib_up], Parameters.[Atrib_up])
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property [Quem_up]() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.[Quem_up], Parameters.[Quem_up])
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property [DataCad_Up]() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.[DataCad_Up], Parameters.[DataCad_Up])
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property


        Private _clause as AggregateClause
    End Class
#End Region	

        ''' <summary>
        ''' Caches the first tear-off result, so later reads neither create nor register another
        ''' aggregate for User_up.
        ''' </summary>
        Public ReadOnly Property [User_up]() As AggregateParameter 
            Get
                If _User_up_W Is Nothing Then
                    _User_up_W = TearOff.[User_up]
                End If
                Return _User_up_W
            End Get
        End Property

        Public ReadOnly Property [Prog_up]() As AggregateParameter 
            Get
                If _Prog_up_W Is Nothing Then
                    _Prog_up_W = TearOff.[Prog_up]
                End If
                Return _Prog_up_W
            End Get
        End Property

        Public ReadOnly Property [Atrib_up]() As AggregateParameter 
            Get
                If _Atrib_up_W Is Nothing Then
                    _Atrib_up_W = TearOff.[Atrib_up]
                End If
                Return _Atrib_up_W
            End Get
        End Property

        Public ReadOnly Property [Quem_up]() As AggregateParameter 
            Get
                If _Quem_up_W Is Nothing Then
                    _Quem_up_W = TearOff.[Quem_up]
                End If
                Return _Quem_up_W
            End Get
        End Property

        Public ReadOnly Property [DataCad_Up]() As AggregateParameter 
            Get
                If _DataCad_Up_W Is Nothing Then
                    _DataCad_Up_W = TearOff.[DataCad_Up]
                End If
                Return _DataCad_Up_W
            End Get
        End Property

        Private _User_up_W As AggregateParameter = Nothing
        Private _Prog_up_W As AggregateParameter = Nothing
        Private _Atrib_up_W As AggregateParameter = Nothing
        Private _Quem_up_W As AggregateParameter = Nothing
        Private _DataCad_Up_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the five cached aggregate parameters and flushes them from the query, so the next
        ''' property read starts a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _User_up_W = Nothing
        _Prog_up_W = Nothing
        _Atrib_up_W = Nothing
        _Quem_up_W = Nothing
        _DataCad_Up_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity as BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class		

#End Region	

#Region "JoinClause"
''' <summary>
''' Wraps one JoinParameter from the Joins collection. JoinsProxy creates a new JoinClause on every
''' indexer read, so the cached conditions here live only as long as that wrapper. The conditions
''' themselves stay in the shared JoinParameter.
''' </summary>
<ComVisible(False)>
Public Class JoinClause
	
    Public Sub New(ByVal JParameter As JoinParameter)
        Me._joinparameter = JParameter
    End Sub
	
    ''' <summary>
    ''' Built on first use; it works on the JoinParameter directly, not on this wrapper.
    ''' </summary>
    Public ReadOnly Property [TearOff]() As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffJoinParameter(Me._joinparameter)
            End If

            Return _tearOff
        End Get
    End Property
	
    ''' <summary>
    ''' Delegates to the JoinParameter as a result column from the joined table; ClearResultColumn
    ''' removes all such columns again.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)

        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

    End Sub

    Public Sub ClearResultColumn()

        Me._joinparameter.ClearResultColumnFromJoinedTable()

    End Sub
    ''' <summary>
    ''' Empties the JoinParameter's conditions and the cached properties together. A later read of
    ''' User_up and the others then recreates a condition instead of returning one that is no longer
    ''' in the dictionary.
    ''' </summary>
    Protected Sub ClearJoinConditions() 
        Me._joinparameter.JoinConditions.Clear() 
        Me._User_up_J = Nothing
        Me._Prog_up_J = Nothing
        Me._Atrib_up_J = Nothing
        Me._Quem_up_J = Nothing
        Me._DataCad_Up_J = Nothing
    End Sub

    ''' <summary>
    ''' Returns the condition for a column, creating it only if its key is new. The key is the
    ''' parameter name without its at sign, or, when FromJoinClause is given, that name qualified
    ''' with the other join's alias. With Parameters.User_up and a clause aliased P the key is
    ''' [P].[User_up]; with Nothing it is User_up. A found condition is returned as it stands, so
    ''' Operand applies only when the condition is created.
    ''' </summary>
    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 

        Dim JCondition As JoinCondition
        Dim KeyCondition As String

        ' Unqualified keys have the same form as the column-name keys used by
        ' TearOffJoinParameter, so both lookups search for the same string.
        If FromJoinClause Is Nothing Then 
            KeyCondition = ColumnParameter.Name.Replace("@", "")
        Else 
            KeyCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]" 
        End If 

        If (Me._joinparameter.JoinConditions.ContainsKey(KeyCondition)) Then 
            JCondition = Me._joinparameter.JoinConditions.Item(KeyCondition) 
        Else 
            JCondition = New JoinCondition(KeyCondition, ColumnParameter, "", Operand, False, Nothing, Nothing) 
            Me._joinparameter.AddJoinCondition(JCondition) 
        End If 

        Return JCondition 

    End Function 
	
    ''' <summary>
    ''' Cached per wrapper; the first read finds or creates the condition in the JoinParameter.
    ''' </summary>
    Public ReadOnly Property [User_up]() As JoinCondition
        Get
            If _User_up_J Is Nothing Then
                _User_up_J = TearOff.[User_up]
            End If
            Return _User_up_J
        End Get
    End Property

    Public ReadOnly Property [Prog_up]() As JoinCondition
        Get
            If _Prog_up_J Is Nothing Then
                _Prog_up_J = TearOff.[Prog_up]
            End If
            Return _Prog_up_J
        End Get
    End Property

    Public ReadOnly Property [Atrib_up]() As JoinCondition
        Get
            If _Atrib_up_J Is Nothing Then
                _Atrib_up_J = TearOff.[Atrib_up]
            End If
            Return _Atrib_up_J
        End Get
    End Property

    Public ReadOnly Property [Quem_up]() As JoinCondition
        Get
            If _Quem_up_J Is Nothing Then
                _Quem_up_J = TearOff.[Quem_up]
            End If
            Return _Quem_up_J
        End Get
    End Property

    Public ReadOnly Property [DataCad_Up]() As JoinCondition
        Get
            If _DataCad_Up_J Is Nothing Then
                _DataCad_Up_J = TearOff.[DataCad_Up]
            End If
            Return _DataCad_Up_J
        End Get
    End Property


    Private _User_up_J As JoinCondition = Nothing
    Private _Prog_up_J As JoinCondition = Nothing
    Private _Atrib_up_J As JoinCondition = Nothing
    Private _Quem_up_J As JoinCondition = Nothing
    Private _DataCad_Up_J As JoinCondition = Nothing

#Region "JoinCondition TearOff's"
    ''' <summary>
    ''' Each property looks up the join condition by its column name. On a miss it creates an Equal
    ''' condition bound to the column's parameter and tagged with UsrProg, then adds it. Repeated
    ''' reads therefore return the existing entry rather than adding a duplicate.
    ''' </summary>
    <ComVisible(False)>
    Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter) 
            Me._clause = clause 
        End Sub 
	
        Public ReadOnly Property [User_up]() As JoinCondition 
            Get 
                Dim condition As JoinCondition = Nothing 
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.[User_up]) Then 
                    condition = Me._clause.JoinConditions(ColumnNames.[User_up]) 
                Else 
                    condition = New JoinCondition(ColumnNames.[User_up], _UsrProg.Parameters.[User_up], "", WhereParameter.Operand.Equal, false, Nothing, "UsrProg")
					Me._clause.AddJoinCondition(condition)
				End If 
                Return condition 
        
            End Get 
        End Property

        Public ReadOnly Property [Prog_up]() As JoinCondition 
            Get 
                Dim condition As JoinCondition = Nothing 
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.[Prog_up]) Then 
                    condition = Me._clause.JoinConditions(ColumnNames.[Prog_up]) 
                Else 
                    condition = New JoinCondition(ColumnNames.[Prog_up], _UsrProg.Parameters.[Prog_up], "", WhereParameter.Operand.Equal, false, Nothing, "UsrProg")
					Me._clause.AddJoinCondition(condition)
				End If 
                Return condition 
        
            End Get 
        End Property

        Public ReadOnly Property [Atrib_up]() As JoinCondition 
            Get 
                Dim condition As JoinCondition = Nothing 
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.[Atrib_up]) Then 
                    condition = Me._clause.JoinConditions(ColumnNames.[Atrib_up]) 
                Else 
                    condition = New JoinCondition(ColumnNames.[Atrib_up], _UsrProg.Parameters.[Atrib_up], "", WhereParameter.Operand.Equal, false, Nothing, "UsrProg")
					Me._clause.AddJoinCondition(condition)
				End If 
                Return condition 
        
            End Get 
        End Property

        Public ReadOnly Property [Quem_up]() As JoinCondition 
            Get 
                Dim condition As JoinCondition = Nothing 
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.[Quem_up]) Then 
                    condition = Me._clause.JoinConditions(ColumnNames.[Quem_up]) 
                Else 
                    condition = New JoinCondition(ColumnNames.[Quem_up], _UsrProg.Parameters.[Quem_up], "", WhereParameter.Operand.Equal, false, Nothing, "UsrProg")
					Me._clause.AddJoinCondition(condition)
				End If 
                Return condition 
        
            End Get 
        End Property

        Public ReadOnly Property [DataCad_Up]() As JoinCondition 
            Get 
                Dim condition As JoinCondition = Nothing 
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.[DataCad_Up]) Then 
                    condition = Me._clause.JoinConditions(ColumnNames.[DataCad_Up]) 
                Else 
                    condition = New JoinCondition(ColumnNames.[DataCad_Up], _UsrProg.Parameters.[DataCad_Up], "", WhereParameter.Operand.Equal, false, Nothing, "UsrProg")
					Me._clause.AddJoinCondition(condition)
				End If 
                Return condition 
        
            End Get 
        End Property


        Private _clause as JoinParameter
    End Class
#End Region	
		
	
    Private _joinparameter As JoinParameter
	
    Private _tearOff As TearOffJoinParameter
End Class

''' <summary>
''' Indexed by joined alias. An unknown alias gives Nothing; a known one gives a new JoinClause
''' around the stored JoinParameter on each read.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
    Inherits ListJoinsParameter

    default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            If Contains(JoinedAlias) Then
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get
    End Property

End Class

#End Region	

    ''' <summary>
    ''' Holds one Field per column; each column property passes its Field together with the column
    ''' name to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property [User_up]() As Field
            Get
                Return _User_up
            End Get
            Set(ByVal value As Field)
                _User_up = value
            End Set
        End Property
        Private _User_up As Field

        Public Property [Prog_up]() As Field
            Get
                Return _Prog_up
            End Get
            Set(ByVal value As Field)
                _Prog_up = value
            End Set
        End Property
        Private _Prog_up As Field

        Public Property [Atrib_up]() As Field
            Get
                Return _Atrib_up
            End Get
            Set(ByVal value As Field)
                _Atrib_up = value
            End Set
        End Property
        Private _Atrib_up As Field

        Public Property [Quem_up]() As Field
            Get
                Return _Quem_up
            End Get
            Set(ByVal value As Field)
                _Quem_up = value
            End Set
        End Property
        Private _Quem_up As Field

        Public Property [DataCad_Up]() As Field
            Get
                Return _DataCad_Up
            End Get
            Set(ByVal value As Field)
                _DataCad_Up = value
            End Set
        End Property
        Private _DataCad_Up As Field

    End Class

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
     
	''' <summary>
	''' Loads every row of the table with a text command and no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
    
    Dim parametros As ListDictionary = Nothing
 
    Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    
    End Function
 
	''' <summary>
	''' Parameters are added User_up first, then Prog_up, although the arguments arrive in the other
	''' order. CriaDeclaracaoParametros turns them into the text placed before the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Prog_up as String, ByVal User_up as String) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim Where_return As String = ""
		
        parametros.Add(_UsrProg.Parameters.[User_up], User_up)
        parametros.Add(_UsrProg.Parameters.[Prog_up], Prog_up)

        Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' Where_return is still empty here, so this text ends with WHERE. The primary-key
        ' predicate from GetWherePrimaryKey is appended in the LoadFromSql call.
        strsql = strsql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & Where_return
		
		Where_return =  MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(strsql & Where_return, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	
    End Function

	
    ''' <summary>
    ''' Created lazily and then reused, giving COM callers the column names as properties of one
    ''' object.
    ''' </summary>
    Public Function ColumnNamesCOM() as UsrProgColumnNames
        If _augusCom Is Nothing then
            _augusCom = New UsrProgColumnNames()
        End If
        Return _augusCom
    End Function


#Region "Columns Struct"
        
    ''' <summary>
    ''' Column name constants; these strings key the where, aggregate and join parameters and the
    ''' field lookups.
    ''' </summary>
    <ComVisible(False)>
	Public Class ColumnNames
		
		Public Const [User_up] As String = "User_up"
        Public Const [Prog_up] As String = "Prog_up"
        Public Const [Atrib_up] As String = "Atrib_up"
        Public Const [Quem_up] As String = "Quem_up"
        Public Const [DataCad_Up] As String = "DataCad_Up"

    End Class
	
	''' <summary>
	''' COM-visible mirror of ColumnNames; each property returns the matching constant.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class UsrProgColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

		Public ReadOnly Property [User_up]() As String

            Get
                Return ColumnNames.[User_up] 
            End Get
        End Property


		Public ReadOnly Property [Prog_up]() As String

            Get
                Return ColumnNames.[Prog_up] 
            End Get
        End Property


		Public ReadOnly Property [Atrib_up]() As String

            Get
                Return ColumnNames.[Atrib_up] 
            End Get
        End Property


		Public ReadOnly Property [Quem_up]() As String

            Get
                Return ColumnNames.[Quem_up] 
            End Get
        End Property


		Public ReadOnly Property [DataCad_Up]() As String

            Get
                Return ColumnNames.[DataCad_Up] 
            End Get
        End Property

	End Class
#End Region	
    
    ''' <summary>
    ''' Each read calls CriaADODBAParameter anew with the column's SQL name, type and size. The
    ''' VarChar columns pass their lengths of 8 or 30; the TinyInt and DateTime columns pass 0.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
		
        Public Shared ReadOnly Property [User_up]() As UAUADODB.Parameter
            Get
                 Return UAUADODBUtil.CriaADODBAParameter("@User_up", System.Data.SqlDbType.VarChar, 8 )
			End Get
        End Property    

        Public Shared ReadOnly Property [Prog_up]() As UAUADODB.Parameter
            Get
                 Return UAUADODBUtil.CriaADODBAParameter("@Prog_up", System.Data.SqlDbType.VarChar, 30 )
			End Get
        End Property    

        Public Shared ReadOnly Property [Atrib_up]() As UAUADODB.Parameter
            Get
                 Return UAUADODBUtil.CriaADODBAParameter("@Atrib_up", System.Data.SqlDbType.TinyInt, 0 )
			End Get
        End Property    

        Public Shared ReadOnly Property [Quem_up]() As UAUADODB.Parameter
            Get
                 Return UAUADODBUtil.CriaADODBAParameter("@Quem_up", System.Data.SqlDbType.VarChar, 8 )
			End Get
        End Property    

        Public Shared ReadOnly Property [DataCad_Up]() As UAUADODB.Parameter
            Get
                 Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Up", System.Data.SqlDbType.DateTime, 0 )
			End Get
        End Property    

    End Class


    ''' <summary>
    ''' Per-entity Field holder used by all the column properties.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Backing fields for the lazily created Where and Aggregate properties.
    ''' </summary>
    Private _whereClause  as WhereClause = nothing
    Private _aggregateClause as AggregateClause = nothing
    ''' <summary>
    ''' Where clause for join between tables
    ''' </summary>
    Private _joins As JoinsProxy = nothing

    ''' <summary>
    ''' Typed accessor for the current row. GetField resolves the column through its Field and name
    ''' before GetString or SetString reads or writes it.
    ''' </summary>
    Public Overridable Property [User_up]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.[User_up], ColumnNames.[User_up]))
        End Get
        Set(ByVal Value as System.String)
            MyBase.SetString(MyBase.GetField(fields.[User_up], ColumnNames.[User_up]), Value)
        End Set
    End Property

    Public Overridable Property [Prog_up]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.[Prog_up], ColumnNames.[Prog_up]))
        End Get
        Set(ByVal Value as System.String)
            MyBase.SetString(MyBase.GetField(fields.[Prog_up], ColumnNames.[Prog_up]), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column exposed as Byte, so values range from 0 to 255.
    ''' </summary>
    Public Overridable Property [Atrib_up]() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.[Atrib_up], ColumnNames.[Atrib_up]))
        End Get
        Set(ByVal Value as System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.[Atrib_up], ColumnNames.[Atrib_up]), Value)
        End Set
    End Property

    Public Overridable Property [Quem_up]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.[Quem_up], ColumnNames.[Quem_up]))
        End Get
        Set(ByVal Value as System.String)
            MyBase.SetString(MyBase.GetField(fields.[Quem_up], ColumnNames.[Quem_up]), Value)
        End Set
    End Property

    Public Overridable Property [DataCad_Up]() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.[DataCad_Up], ColumnNames.[DataCad_Up]))
        End Get
        Set(ByVal Value as System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.[DataCad_Up], ColumnNames.[DataCad_Up]), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of User_up; a null column reads as an empty string. VB string comparison treats
    ''' Nothing as equal to String.Empty, so the setter turns both Nothing and an empty string into
    ''' a null column. Any other value is converted and stored through the typed property.
    ''' </summary>
    Public Overridable Property [s_User_up]() As String
        Get
            If MyBase.IsColumnNull(_UsrProg.ColumnNames.[User_up]) Then
                Return string.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.[User_up], ColumnNames.[User_up]))
			End If
        End Get
        Set(ByVal Value as String)
			If string.Empty = Value Then
                MyBase.SetColumnNull([ColumnNames].[User_up])
                    Return
            End If
            Me.[User_up] = MyBase.SetStringAsString(Value)
            
        End Set
    End Property

    Public Overridable Property [s_Prog_up]() As String
        Get
            If MyBase.IsColumnNull(_UsrProg.ColumnNames.[Prog_up]) Then
                Return string.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.[Prog_up], ColumnNames.[Prog_up]))
			End If
        End Get
        Set(ByVal Value as String)
			If string.Empty = Value Then
                MyBase.SetColumnNull([ColumnNames].[Prog_up])
                    Return
            End If
            Me.[Prog_up] = MyBase.SetStringAsString(Value)
            
        End Set
    End Property

    ''' <summary>
    ''' Setting an empty string or Nothing makes the column null. Any other text is converted by
    ''' SetByteAsString and stored as a Byte.
    ''' </summary>
    Public Overridable Property [s_Atrib_up]() As String
        Get
            If MyBase.IsColumnNull(_UsrProg.ColumnNames.[Atrib_up]) Then
                Return string.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.[Atrib_up], ColumnNames.[Atrib_up]))
			End If
        End Get
        Set(ByVal Value as String)
			If string.Empty = Value Then
                MyBase.SetColumnNull([ColumnNames].[Atrib_up])
                    Return
            End If
            Me.[Atrib_up] = MyBase.SetByteAsString(Value)
            
        End Set
    End Property

    Public Overridable Property [s_Quem_up]() As String
        Get
            If MyBase.IsColumnNull(_UsrProg.ColumnNames.[Quem_up]) Then
                Return string.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.[Quem_up], ColumnNames.[Quem_up]))
			End If
        End Get
        Set(ByVal Value as String)
			If string.Empty = Value Then
                MyBase.SetColumnNull([ColumnNames].[Quem_up])
                    Return
            End If
            Me.[Quem_up] = MyBase.SetStringAsString(Value)
            
        End Set
    End Property

    ''' <summary>
    ''' Empty text and a null date map to each other in both directions. Other text goes through
    ''' SetDateTimeAsString into the typed DataCad_Up.
    ''' </summary>
    Public Overridable Property [s_DataCad_Up]() As String
        Get
            If MyBase.IsColumnNull(_UsrProg.ColumnNames.[DataCad_Up]) Then
                Return string.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.[DataCad_Up], ColumnNames.[DataCad_Up]))
			End If
        End Get
        Set(ByVal Value as String)
			If string.Empty = Value Then
                MyBase.SetColumnNull([ColumnNames].[DataCad_Up])
                    Return
            End If
            Me.[DataCad_Up] = MyBase.SetDateTimeAsString(Value)
            
        End Set
    End Property

    ''' <summary>
    ''' One WhereClause per entity, so the parameters it caches stay tied to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, created on first read.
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
    ''' Builds the column list from the parameters CreateParameters appended, stripping the at sign,
    ''' with one question mark per column. CreateParameters always adds five, so trimming the
    ''' trailing comma never runs on an empty builder. The result is INSERT INTO [UsrProg]
    ''' ([User_up],[Prog_up],[Atrib_up],[Quem_up],[DataCad_Up]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim strsql As Text.StringBuilder  = New Text.StringBuilder()
        Dim paramscampo As Text.StringBuilder  = New Text.StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        for each param as UAUADODB.Parameter in cmd.Parameters
            strsql.Append("[")
            strsql.Append(param.Name.Replace("@",""))
            strsql.Append("],")
            paramscampo.Append("?,")
        Next

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strsql.ToString(0, strsql.Length - 1), paramscampo.ToString(0, paramscampo.Length - 1))

        return cmd
    End Function	

    ''' <summary>
    ''' Appends all five parameters and leaves the SQL text to GetSQLUpdate, which receives them in
    ''' CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd as UAUADODB.Command = new CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function	

    ''' <summary>
    ''' Only the two key parameters are appended. Their declaration text comes first, followed by
    ''' the DELETE with the primary-key predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strsql as Text.StringBuilder = new Text.StringBuilder()
        Dim cmd as UAUADODB.Command = new CommandClass()
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        
        cmd.Parameters.Append(_UsrProg.Parameters.[User_up])
        cmd.Parameters.Append(_UsrProg.Parameters.[Prog_up])

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order sets the column and placeholder order of the INSERT text, so the positional
    ''' values line up with it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_UsrProg.Parameters.[User_up])
        cmd.Parameters.Append(_UsrProg.Parameters.[Prog_up])
        cmd.Parameters.Append(_UsrProg.Parameters.[Atrib_up])
        cmd.Parameters.Append(_UsrProg.Parameters.[Quem_up])
        cmd.Parameters.Append(_UsrProg.Parameters.[DataCad_Up])

    End Sub
	
    ''' <summary>
    ''' Key columns in the order Prog_up, User_up, matching the argument order of LoadByPrimaryKey
    ''' and Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()

        Return new String() { "Prog_up", "User_up" }
    
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Item(2)
    ''' calls MoveNext twice and ends on the third row; a zero or negative Index stays on the first
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)

    ' An index at or past RowCount steps through every row and leaves the cursor on the last row.
    ' With 3 rows, Item(5) ends on the last row.
    If Index >= MyBase.RowCount then
        MyBase.Rewind()    

        Dim i as Integer
        ' Runs RowCount - 1 times, for example twice with 3 rows. With no rows, any Index of zero
        ' or more lands here, the loop does not run, and only Rewind happens.
        For i = 0 To MyBase.RowCount - 2
            MyBase.MoveNext()
        Next i
        Return
    End If

    If Index <= 0 Then
        MyBase.Rewind()  
        Return
    End If
    
    MyBase.Rewind()

    Dim j as Integer
    For j = 0 to Index - 1
        MyBase.MoveNext()
    Next j
    End Sub

    ''' <summary>
    ''' Collections of UsrProg details
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            ' The proxy is created once and registered once with the query through SetJoins, so
            ' later alias lookups use that same instance.
            if _joins is nothing
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get 
    End Property
	
''' <summary>
''' Runs the not-null checks; any exception is rethrown unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objUsrProgInfo as UsrProgInfo)
    Try

        ValidaDadosNotNull(objUsrProgInfo)

    Catch ex As Exception
        Throw
    End Try
End Sub

Private Sub ValidaDELETE(ByVal Prog_up As String, ByVal User_up As String)

End Sub


''' <summary>
''' Collects the names of null required fields into one comma-terminated list and throws once. Only
''' Nothing fails, so an empty string passes, and Atrib_up and DataCad_Up are not checked. If
''' User_up and Quem_up are both Nothing, the message is User_up,Quem_up, with its trailing comma.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objUsrProgInfo as UsrProgInfo)
    Dim strMsg As String = ""
    Try
            
	    If objUsrProgInfo.User_up Is Nothing Then   
		    strMsg = strMsg & "User_up,"
	    End If    

   
	    If objUsrProgInfo.Prog_up Is Nothing Then   
		    strMsg = strMsg & "Prog_up,"
	    End If    

   
	    If objUsrProgInfo.Quem_up Is Nothing Then   
		    strMsg = strMsg & "Quem_up,"
	    End If    

             
        If strMsg <> "" Then
            Throw New ExceptionValoresInvalidos ("", strMsg)
        End If

    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Adds a row or, when a row with the same key is already loaded, overwrites that row in place. A
''' row is added only when FindByPrimaryKey leaves the view at EOF. On an empty set the search is
''' skipped and a row is always added.
''' </summary>
Public Overloads Sub AddNew(ByVal objUsrProgInfo as UsrProgInfo)
    
    
    Try

        ValidaDados(objUsrProgInfo)

        If MyBase.RowCount <> 0 Then

            MyBase.FindByPrimaryKey(objUsrProgInfo)

            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If

         Else
            MyBase.AddNew()
        End If		

		Me.[User_up] = objUsrProgInfo.[User_up]
        Me.[Prog_up] = objUsrProgInfo.[Prog_up]
        Me.[Atrib_up] = objUsrProgInfo.[Atrib_up]
        Me.[Quem_up] = objUsrProgInfo.[Quem_up]
		        ' A null DataCad_Up in the info is carried over as a null column instead of a date
		        ' value.
		        If objUsrProgInfo.IsColumnNull(objUsrProgInfo.ColumnNames().DataCad_Up) Then
            MyBase.SetColumnNull(objUsrProgInfo.ColumnNames().DataCad_Up)
        Else
            Me.[DataCad_Up] = objUsrProgInfo.[DataCad_Up]
        End If

    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Validation runs first, so an info with a null User_up, Prog_up or Quem_up throws before
''' MyBase.Insert is called.
''' </summary>
Public Sub Insert(ByVal objUsrProgInfo as UsrProgInfo)
    Try
        ValidaDados(objUsrProgInfo)
        MyBase.Insert(objUsrProgInfo)

    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Uses the same validation as Insert before handing the info to MyBase.Alter.
''' </summary>
Public Sub Alter(ByVal objUsrProgInfo as UsrProgInfo)
    Try
        ValidaDados(objUsrProgInfo)        
        MyBase.Alter(objUsrProgInfo)

    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Builds an info holding only the two key values and passes it to the other overload.
''' </summary>
Public Sub Delete(ByVal Prog_up as String, ByVal User_up as String)
    Try

        ValidaDELETE(Prog_up, User_up)

        Dim objUsrProgInfo as UsrProgInfo = new UsrProgInfo()

	objUsrProgInfo.[User_up] = User_up
    objUsrProgInfo.[Prog_up] = Prog_up
	Delete(objUsrProgInfo)

    Catch ex As Exception

        Throw
    End Try
End Sub

''' <summary>
''' Deletes through the base class, then removes the same key from the loaded rows so they match.
''' The position and filter are saved before FindByPrimaryKey moves the cursor and restored
''' afterwards. The current row is deleted and accepted only if the search found it.
''' </summary>
Public Sub Delete(ByVal objUsrProgInfo as UsrProgInfo)
    Dim entityTemp As New UsrProg()
    Try

        ValidaDELETE(objUsrProgInfo.Prog_up, objUsrProgInfo.User_up)

        MyBase.Delete(objUsrProgInfo)
        ' Only a loaded set needs updating; with no rows in memory nothing further happens.
        If (MyBase.RowCount <> 0) Then
            MyBase.ArmazenarPosicaoEFiltro()
            Dim objUsrProgInfoTemp as UsrProgInfo = new UsrProgInfo()

	objUsrProgInfoTemp.[User_up] = objUsrProgInfo.[User_up]
    objUsrProgInfoTemp.[Prog_up] = objUsrProgInfo.[Prog_up]

            MyBase.FindByPrimaryKey(objUsrProgInfoTemp)
            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            MyBase.RestaurarPosicaoFiltro()
        End If

    Catch ex As Exception
        Throw
    End Try

End Sub
   
    Public Function GetInfoData() As UsrProgInfo
        Dim objUsrProgInfo As UsrProgInfo = new UsrProgInfo()

        ' EOF or BOF means no row is current. A blank info object is returned instead of reading
        ' from a missing row.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objUsrProgInfo
        End If

		objUsrProgInfo.[User_up] = Me.[User_up]
        objUsrProgInfo.[Prog_up] = Me.[Prog_up]
        objUsrProgInfo.[Atrib_up] = Me.[Atrib_up]
        objUsrProgInfo.[Quem_up] = Me.[Quem_up]
		        ' When DataCad_Up is null, the info's DataCad_Up is left unassigned instead of a
		        ' null date being read.
		        If Not MyBase.IsColumnNull(_UsrProg.ColumnNames.[DataCad_Up]) Then
            objUsrProgInfo.[DataCad_Up] = Me.[DataCad_Up]
        End If
				
		Return objUsrProgInfo
End Function

  
    ''' <summary>
    ''' Cache behind ColumnNamesCOM.
    ''' </summary>
    Private _augusCom as UsrProgColumnNames

End Class
