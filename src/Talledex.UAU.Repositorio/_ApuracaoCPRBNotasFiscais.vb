' Maps the ApuracaoCPRBNotasFiscais table onto the DAL.SqlClientEntity base so that its rows can
' be loaded, edited, inserted, updated and deleted. The table has five columns, and its integer
' key Num_ApCprbNF is an identity column. Callers build filtered queries through Where, Aggregate
' and Joins. The nested builder classes behind these register parameters on the entity's Query,
' and the typed and string properties then read the current row of what was loaded. Parameters
' supplies the ADO parameter for each column and ColumnNames the column text, while
' CreateParameters fixes the parameter order that the insert command depends on. The Info-based
' methods at the end validate the data, write to the database and, on delete, keep the loaded rows
' in step.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices


Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAUADODB.Constants

''' <summary>
''' MustInherit, so instances come from a derived class; the Overridable members here are the points
''' it can replace.
''' </summary>
Public MustInherit Class _ApuracaoCPRBNotasFiscais
    Inherits DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column for the owning entity. The first read of a column
    ''' property creates the parameter through TearOff and registers it on the entity's Query. Later
    ''' reads return that same object without registering it again.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here builds a new
        ''' equality WhereParameter and adds it to the query. Reading Num_ApCprbNF twice therefore
        ''' yields two conditions on that column, which is how a second condition on one column is
        ''' added.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ApCprbNF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApCprbNF, Parameters.Num_ApCprbNF, WhereParameter.Operand.Equal)
                    ' The parameter is registered against QuerySource, the table name set in the
                    ' entity constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApCprbD_ApCprbNF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApCprbD_ApCprbNF, Parameters.NumApCprbD_ApCprbNF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaNF_ApCprbNF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_ApCprbNF, Parameters.EmpresaNF_ApCprbNF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_ApCprbNF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_ApCprbNF, Parameters.NumNF_ApCprbNF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTotNota_ApCprbNF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTotNota_ApCprbNF, Parameters.ValorTotNota_ApCprbNF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning WhereClause, used only to reach its _entity and that
            ''' entity's Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then shared by all five cached column properties of this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Where.Num_ApCprbNF twice registers one parameter and returns it both
        ''' times; after WhereClauseReset, the next read registers a new one.
        ''' </summary>
        Public ReadOnly Property Num_ApCprbNF() As WhereParameter 
            Get
                If Me._Num_ApCprbNF_W Is Nothing Then
                    Me._Num_ApCprbNF_W = TearOff.Num_ApCprbNF
                End If
                Return Me._Num_ApCprbNF_W
            End Get
        End Property

        Public ReadOnly Property NumApCprbD_ApCprbNF() As WhereParameter 
            Get
                If Me._NumApCprbD_ApCprbNF_W Is Nothing Then
                    Me._NumApCprbD_ApCprbNF_W = TearOff.NumApCprbD_ApCprbNF
                End If
                Return Me._NumApCprbD_ApCprbNF_W
            End Get
        End Property

        Public ReadOnly Property EmpresaNF_ApCprbNF() As WhereParameter 
            Get
                If Me._EmpresaNF_ApCprbNF_W Is Nothing Then
                    Me._EmpresaNF_ApCprbNF_W = TearOff.EmpresaNF_ApCprbNF
                End If
                Return Me._EmpresaNF_ApCprbNF_W
            End Get
        End Property

        Public ReadOnly Property NumNF_ApCprbNF() As WhereParameter 
            Get
                If Me._NumNF_ApCprbNF_W Is Nothing Then
                    Me._NumNF_ApCprbNF_W = TearOff.NumNF_ApCprbNF
                End If
                Return Me._NumNF_ApCprbNF_W
            End Get
        End Property

        Public ReadOnly Property ValorTotNota_ApCprbNF() As WhereParameter 
            Get
                If Me._ValorTotNota_ApCprbNF_W Is Nothing Then
                    Me._ValorTotNota_ApCprbNF_W = TearOff.ValorTotNota_ApCprbNF
                End If
                Return Me._ValorTotNota_ApCprbNF_W
            End Get
        End Property

        Private _Num_ApCprbNF_W As WhereParameter = Nothing
        Private _NumApCprbD_ApCprbNF_W As WhereParameter = Nothing
        Private _EmpresaNF_ApCprbNF_W As WhereParameter = Nothing
        Private _NumNF_ApCprbNF_W As WhereParameter = Nothing
        Private _ValorTotNota_ApCprbNF_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Flushing the query alone would leave cached parameters that later
        ''' reads return without registering them again. Clearing the cache alone would leave the
        ''' old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_ApCprbNF_W = Nothing
        _NumApCprbD_ApCprbNF_W = Nothing
        _EmpresaNF_ApCprbNF_W = Nothing
        _NumNF_ApCprbNF_W = Nothing
        _ValorTotNota_ApCprbNF_W = Nothing
Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives every parameter built through this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Built on first read with this entity as owner and reused afterwards, so conditions added
    ''' through it accumulate on this entity's Query until WhereClauseReset.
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
    ''' Mirrors WhereClause for aggregates. Each cached column property builds an AggregateParameter
    ''' through TearOff on first read and adds it to the query's aggregate list. The parameter
    ''' carries the column name and the ADO parameter but no operand.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Each read adds another AggregateParameter for the column, so the same column can take part
    ''' in more than one aggregate.
    ''' </summary>
    <ComVisible(False)>
    Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
    

Public ReadOnly Property Num_ApCprbNF() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApCprbNF, Parameters.Num_ApCprbNF)
	' Aggregate parameters are added without QuerySource, unlike where parameters.
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property NumApCprbD_ApCprbNF() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApCprbD_ApCprbNF, Parameters.NumApCprbD_ApCprbNF)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property EmpresaNF_ApCprbNF() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_ApCprbNF, Parameters.EmpresaNF_ApCprbNF)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property NumNF_ApCprbNF() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_ApCprbNF, Parameters.NumNF_ApCprbNF)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property ValorTotNota_ApCprbNF() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTotNota_ApCprbNF, Parameters.ValorTotNota_ApCprbNF)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property


        Private _clause as AggregateClause
    End Class
#End Region	

Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

Public ReadOnly Property TearOff() As TearOffAggregateParameter
Get
' Created once per AggregateClause and shared by its five cached properties.
If _tearOff Is Nothing Then
	_tearOff = New TearOffAggregateParameter(Me)
End If
Return _tearOff
End Get
End Property

Public ReadOnly Property Num_ApCprbNF() As AggregateParameter 
Get
If Me._Num_ApCprbNF_W Is Nothing Then
	Me._Num_ApCprbNF_W = TearOff.Num_ApCprbNF
End If
Return Me._Num_ApCprbNF_W
End Get
End Property

Public ReadOnly Property NumApCprbD_ApCprbNF() As AggregateParameter 
Get
If Me._NumApCprbD_ApCprbNF_W Is Nothing Then
	Me._NumApCprbD_ApCprbNF_W = TearOff.NumApCprbD_ApCprbNF
End If
Return Me._NumApCprbD_ApCprbNF_W
End Get
End Property

Public ReadOnly Property EmpresaNF_ApCprbNF() As AggregateParameter 
Get
If Me._EmpresaNF_ApCprbNF_W Is Nothing Then
	Me._EmpresaNF_ApCprbNF_W = TearOff.EmpresaNF_ApCprbNF
End If
Return Me._EmpresaNF_ApCprbNF_W
End Get
End Property

Public ReadOnly Property NumNF_ApCprbNF() As AggregateParameter 
Get
If Me._NumNF_ApCprbNF_W Is Nothing Then
	Me._NumNF_ApCprbNF_W = TearOff.NumNF_ApCprbNF
End If
Return Me._NumNF_ApCprbNF_W
End Get
End Property

Public ReadOnly Property ValorTotNota_ApCprbNF() As AggregateParameter 
Get
If Me._ValorTotNota_ApCprbNF_W Is Nothing Then
	Me._ValorTotNota_ApCprbNF_W = TearOff.ValorTotNota_ApCprbNF
End If
Return Me._ValorTotNota_ApCprbNF_W
End Get
End Property

Private _Num_ApCprbNF_W As AggregateParameter = Nothing
Private _NumApCprbD_ApCprbNF_W As AggregateParameter = Nothing
Private _EmpresaNF_ApCprbNF_W As AggregateParameter = Nothing
Private _NumNF_ApCprbNF_W As AggregateParameter = Nothing
Private _ValorTotNota_ApCprbNF_W As AggregateParameter = Nothing

''' <summary>
''' Clears the cached parameters and flushes the query's aggregate list together, for the same
''' reason as WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

_Num_ApCprbNF_W = Nothing
_NumApCprbD_ApCprbNF_W = Nothing
_EmpresaNF_ApCprbNF_W = Nothing
_NumNF_ApCprbNF_W = Nothing
_ValorTotNota_ApCprbNF_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

    Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter
End Class		

''' <summary>
''' Created lazily once per entity and reused, so aggregates accumulate until AggregateClauseReset.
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

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, a joined table known by its alias. Its column properties return
    ''' join conditions from that parameter's JoinConditions dictionary, which is keyed by column
    ''' name, so at most one condition exists per key.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "JoinClause TearOff's"


    ''' <summary>
    ''' Unlike the where and aggregate tear-offs, a read first looks the column up in JoinConditions
    ''' and returns the condition already stored there. Only when the column is absent does it
    ''' create an equality condition tagged with this table's name and add it.
    ''' </summary>
    <ComVisible(False)>
    Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
    

Public ReadOnly Property Num_ApCprbNF() As JoinCondition
Get
     		Dim where As JoinCondition
     		' The bare column name is the key. If a parameter's Name is @Num_ApCprbNF,
     		' AddJoinCondition(Nothing, that parameter) strips the @ and resolves to this same
     		' entry.
     		If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ApCprbNF) Then
		where = _clause.JoinConditions.Item(ColumnNames.Num_ApCprbNF)
	Else			
    			where = new JoinCondition(ColumnNames.Num_ApCprbNF, Parameters.Num_ApCprbNF, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBNotasFiscais")
    			_clause.AddJoinCondition(where)				
	End If
		
return where
End Get
End Property

Public ReadOnly Property NumApCprbD_ApCprbNF() As JoinCondition
Get
     		Dim where As JoinCondition
     		If _clause.JoinConditions.ContainsKey(ColumnNames.NumApCprbD_ApCprbNF) Then
		where = _clause.JoinConditions.Item(ColumnNames.NumApCprbD_ApCprbNF)
	Else			
    			where = new JoinCondition(ColumnNames.NumApCprbD_ApCprbNF, Parameters.NumApCprbD_ApCprbNF, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBNotasFiscais")
    			_clause.AddJoinCondition(where)				
	End If
		
return where
End Get
End Property

Public ReadOnly Property EmpresaNF_ApCprbNF() As JoinCondition
Get
     		Dim where As JoinCondition
     		If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNF_ApCprbNF) Then
		where = _clause.JoinConditions.Item(ColumnNames.EmpresaNF_ApCprbNF)
	Else			
    			where = new JoinCondition(ColumnNames.EmpresaNF_ApCprbNF, Parameters.EmpresaNF_ApCprbNF, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBNotasFiscais")
    			_clause.AddJoinCondition(where)				
	End If
		
return where
End Get
End Property

Public ReadOnly Property NumNF_ApCprbNF() As JoinCondition
Get
     		Dim where As JoinCondition
     		If _clause.JoinConditions.ContainsKey(ColumnNames.NumNF_ApCprbNF) Then
		where = _clause.JoinConditions.Item(ColumnNames.NumNF_ApCprbNF)
	Else			
    			where = new JoinCondition(ColumnNames.NumNF_ApCprbNF, Parameters.NumNF_ApCprbNF, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBNotasFiscais")
    			_clause.AddJoinCondition(where)				
	End If
		
return where
End Get
End Property

Public ReadOnly Property ValorTotNota_ApCprbNF() As JoinCondition
Get
     		Dim where As JoinCondition
     		If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTotNota_ApCprbNF) Then
		where = _clause.JoinConditions.Item(ColumnNames.ValorTotNota_ApCprbNF)
	Else			
    			where = new JoinCondition(ColumnNames.ValorTotNota_ApCprbNF, Parameters.ValorTotNota_ApCprbNF, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBNotasFiscais")
    			_clause.AddJoinCondition(where)				
	End If
		
return where
End Get
End Property


        Private _clause as JoinParameter
    End Class
#End Region	


''' <summary>
''' Adds a column of the joined table to the result set through the wrapped JoinParameter;
''' ClearResultColumn removes all such columns.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Empties the dictionary and the cached conditions together. Clearing only the dictionary would
''' let the properties below keep returning conditions that are no longer part of the join.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._Num_ApCprbNF_J = Nothing
Me._NumApCprbD_ApCprbNF_J = Nothing
Me._EmpresaNF_ApCprbNF_J = Nothing
Me._NumNF_ApCprbNF_J = Nothing
Me._ValorTotNota_ApCprbNF_J = Nothing
End Sub

Public Function AddJoinCondition(ByVal FromJoinClause as _ApuracaoCPRBNotasFiscais.JoinClause, ByVal ColumnParameter as uauadodb.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

Dim Result as JoinCondition
Dim ColumnName As String

If FromJoinClause Is Nothing then
ColumnName = ColumnParameter.Name.Replace("@","")
Else
ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
End If

If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
Result = Me._joinparameter.JoinConditions.Item(ColumnName)			
		Else
Result = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
 		Me._joinparameter.AddJoinCondition(Result)
End If
 	
Return Result

End Function

''' <summary>
''' Cached per JoinClause instance. JoinsProxy.Item returns a new JoinClause on each call, so this
''' cache lasts only while the caller keeps one instance; the dictionary lookup in TearOff still
''' prevents duplicate conditions.
''' </summary>
Public ReadOnly Property Num_ApCprbNF() As JoinCondition 
Get
If Me._Num_ApCprbNF_J Is Nothing Then
	Me._Num_ApCprbNF_J = TearOff.Num_ApCprbNF
End If
Return Me._Num_ApCprbNF_J
End Get
End Property

Public ReadOnly Property NumApCprbD_ApCprbNF() As JoinCondition 
Get
If Me._NumApCprbD_ApCprbNF_J Is Nothing Then
	Me._NumApCprbD_ApCprbNF_J = TearOff.NumApCprbD_ApCprbNF
End If
Return Me._NumApCprbD_ApCprbNF_J
End Get
End Property

Public ReadOnly Property EmpresaNF_ApCprbNF() As JoinCondition 
Get
If Me._EmpresaNF_ApCprbNF_J Is Nothing Then
	Me._EmpresaNF_ApCprbNF_J = TearOff.EmpresaNF_ApCprbNF
End If
Return Me._EmpresaNF_ApCprbNF_J
End Get
End Property

Public ReadOnly Property NumNF_ApCprbNF() As JoinCondition 
Get
If Me._NumNF_ApCprbNF_J Is Nothing Then
	Me._NumNF_ApCprbNF_J = TearOff.NumNF_ApCprbNF
End If
Return Me._NumNF_ApCprbNF_J
End Get
End Property

Public ReadOnly Property ValorTotNota_ApCprbNF() As JoinCondition 
Get
If Me._ValorTotNota_ApCprbNF_J Is Nothing Then
	Me._ValorTotNota_ApCprbNF_J = TearOff.ValorTotNota_ApCprbNF
End If
Return Me._ValorTotNota_ApCprbNF_J
End Get
End Property

Private _Num_ApCprbNF_J As JoinCondition = Nothing
Private _NumApCprbD_ApCprbNF_J As JoinCondition = Nothing
Private _EmpresaNF_ApCprbNF_J As JoinCondition = Nothing
Private _NumNF_ApCprbNF_J As JoinCondition = Nothing
Private _ValorTotNota_ApCprbNF_J As JoinCondition = Nothing

	''' <summary>
	''' JoinsProxy.Item builds clauses this way, passing the stored JoinParameter for the alias.
	''' </summary>
	Public Sub New(JParameter As JoinParameter)
_joinparameter = JParameter
End Sub  

Private _joinparameter as JoinParameter

Private _tearOff As TearOffJoinParameter
    
''' <summary>
''' Built lazily over the same JoinParameter that this clause wraps.
''' </summary>
Public ReadOnly Property TearOff As TearOffJoinParameter
	Get 
		If _tearOff Is Nothing Then
    		_tearOff = new TearOffJoinParameter(_joinparameter)
    	End If
    	
    	return _tearOff
    End Get
End Property

End Class

	''' <summary>
	''' The first read creates the proxy and hands it to Query.SetJoins, so joins later added to the
	''' proxy are the ones the query holds; later reads return the same proxy.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
Get
If _joins Is Nothing Then
_joins = new JoinsProxy()
Query.SetJoins(_joins)
End If
Return _joins
End Get
End Property

''' <summary>
''' A list of join parameters whose alias indexer returns a JoinClause typed for this table's
''' columns.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter
     
	''' <summary>
	''' Returns Nothing for an unknown alias, so callers must check the result before using it. Each
	''' call wraps the stored JoinParameter in a new JoinClause.
	''' </summary>
	Public Default ReadOnly Property Item(JoinedAlias As String) as JoinClause
     Get
If Contains(JoinedAlias) Then
         	Return new JoinClause(MyBase.Item(JoinedAlias))
     	Else
	Return Nothing
End If
    	End Get
End Property
End Class

Private _joins As JoinsProxy = Nothing
#End Region	

#Region "QuerySource"
''' <summary>
''' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert, update and delete
''' commands, and every where parameter.
''' </summary>
Public Sub New() 
    Me.QuerySource = "ApuracaoCPRBNotasFiscais"       
End Sub
#End Region	

#Region "AddNew"
''' <summary>
''' Only calls the base; the typed setters used afterwards write to the row it adds.
''' </summary>
Public Overrides Sub AddNew()
    MyBase.AddNew()
    
End Sub
#End Region	

#Region "LoadAll"

''' <summary>
''' Loads every row of the table with no filter and returns whatever LoadFromSql returns.
''' </summary>
Public Function LoadAll() As Boolean
  Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource)        
End Function
#End Region	


#Region "LoadBy"
''' <summary>
''' The SQL starts with the parameter declaration built from the key value, followed by SELECT ...
''' WHERE. wherePrimaryKey is still empty when the select text is built. The key condition from
''' GetWherePrimaryKey is appended only in the LoadFromSql call, so the executed text is the
''' declaration, the select and the key condition, in that order.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Num_ApCprbNF As Integer) As Boolean
    Dim parametros As ListDictionary = New ListDictionary
    Dim wherePrimaryKey As String = ""

    parametros.Add(_ApuracaoCPRBNotasFiscais.Parameters.Num_ApCprbNF, Num_ApCprbNF)

Dim SQL as String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)

    SQL = SQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

    wherePrimaryKey = MyBase.GetWherePrimaryKey()

    Return MyBase.LoadFromSql(SQL & wherePrimaryKey, parametros)
End Function
#End Region	

#Region "Properties" 

''' <summary>
''' Created on first call and reused. It gives COM clients the column names that ColumnNames, which
''' is hidden from COM, holds as constants.
''' </summary>
Public Function ColumnNamesCOM() As ApuracaoCPRBNotasFiscaisColumnNames
     If cm Is Nothing Then
       	 cm = New ApuracaoCPRBNotasFiscaisColumnNames
    	End If
    
    Return cm
End Function

Private cm As ApuracaoCPRBNotasFiscaisColumnNames


''' <summary>
''' The typed accessors read and write the current row through the base GetX and SetX helpers,
''' passing both this column's slot in fields and its column name to GetField. Integer matches the
''' column's SqlDbType.Int parameter.
''' </summary>
Public Overridable Property Num_ApCprbNF() As Integer
Get
    Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ApCprbNF, ColumnNames.Num_ApCprbNF))
End Get
Set(value as integer)
  		MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ApCprbNF, ColumnNames.Num_ApCprbNF), value)
	End Set
End Property

Public Overridable Property NumApCprbD_ApCprbNF() As Integer
Get
    Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumApCprbD_ApCprbNF, ColumnNames.NumApCprbD_ApCprbNF))
End Get
Set(value as integer)
  		MyBase.SetInteger(MyBase.GetField(Me.fields.NumApCprbD_ApCprbNF, ColumnNames.NumApCprbD_ApCprbNF), value)
	End Set
End Property

''' <summary>
''' Short matches the SmallInt parameter for this column.
''' </summary>
Public Overridable Property EmpresaNF_ApCprbNF() As Short
Get
    Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaNF_ApCprbNF, ColumnNames.EmpresaNF_ApCprbNF))
End Get
Set(value as Short)
  		MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaNF_ApCprbNF, ColumnNames.EmpresaNF_ApCprbNF), value)
	End Set
End Property

Public Overridable Property NumNF_ApCprbNF() As Integer
Get
    Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNF_ApCprbNF, ColumnNames.NumNF_ApCprbNF))
End Get
Set(value as integer)
  		MyBase.SetInteger(MyBase.GetField(Me.fields.NumNF_ApCprbNF, ColumnNames.NumNF_ApCprbNF), value)
	End Set
End Property

''' <summary>
''' Double matches the adDouble parameter created with 18 and 6 for this column.
''' </summary>
Public Overridable Property ValorTotNota_ApCprbNF() As Double
Get
    Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTotNota_ApCprbNF, ColumnNames.ValorTotNota_ApCprbNF))
End Get
Set(value as double)
  		MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTotNota_ApCprbNF, ColumnNames.ValorTotNota_ApCprbNF), value)
	End Set
End Property


#End Region	

#Region "StringProperty" 

	''' <summary>
	''' The string forms map the empty string to a database null in both directions. Reading a null
	''' column gives "", and assigning "" sets the column null. Any other text, such as "42", is
	''' converted by SetIntegerAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_ApCprbNF() As String
     Get
         If Me.IsColumnNull(ColumnNames.Num_ApCprbNF) Then
             Return String.Empty
         Else
             Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ApCprbNF, ColumnNames.Num_ApCprbNF))
         End If
     End Get
     Set(value As String)
     If (String.Empty = value) Then
     	Me.SetColumnNull(ColumnNames.Num_ApCprbNF)
     Else	            
     	Me.Num_ApCprbNF = MyBase.SetIntegerAsString(value)
     End If
     End Set
	End Property


	Public Overridable Property s_NumApCprbD_ApCprbNF() As String
     Get
         If Me.IsColumnNull(ColumnNames.NumApCprbD_ApCprbNF) Then
             Return String.Empty
         Else
             Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumApCprbD_ApCprbNF, ColumnNames.NumApCprbD_ApCprbNF))
         End If
     End Get
     Set(value As String)
     If (String.Empty = value) Then
     	Me.SetColumnNull(ColumnNames.NumApCprbD_ApCprbNF)
     Else	            
     	Me.NumApCprbD_ApCprbNF = MyBase.SetIntegerAsString(value)
     End If
     End Set
	End Property


	''' <summary>
	''' Uses the Short conversions; as in the other string forms, only the empty string means null.
	''' </summary>
	Public Overridable Property s_EmpresaNF_ApCprbNF() As String
     Get
         If Me.IsColumnNull(ColumnNames.EmpresaNF_ApCprbNF) Then
             Return String.Empty
         Else
             Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaNF_ApCprbNF, ColumnNames.EmpresaNF_ApCprbNF))
         End If
     End Get
     Set(value As String)
     If (String.Empty = value) Then
     	Me.SetColumnNull(ColumnNames.EmpresaNF_ApCprbNF)
     Else	            
     	Me.EmpresaNF_ApCprbNF = MyBase.SetShortAsString(value)
     End If
     End Set
	End Property


	Public Overridable Property s_NumNF_ApCprbNF() As String
     Get
         If Me.IsColumnNull(ColumnNames.NumNF_ApCprbNF) Then
             Return String.Empty
         Else
             Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNF_ApCprbNF, ColumnNames.NumNF_ApCprbNF))
         End If
     End Get
     Set(value As String)
     If (String.Empty = value) Then
     	Me.SetColumnNull(ColumnNames.NumNF_ApCprbNF)
     Else	            
     	Me.NumNF_ApCprbNF = MyBase.SetIntegerAsString(value)
     End If
     End Set
	End Property


	''' <summary>
	''' Uses the Double conversions, with the same empty-string-to-null rule.
	''' </summary>
	Public Overridable Property s_ValorTotNota_ApCprbNF() As String
     Get
         If Me.IsColumnNull(ColumnNames.ValorTotNota_ApCprbNF) Then
             Return String.Empty
         Else
             Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorTotNota_ApCprbNF, ColumnNames.ValorTotNota_ApCprbNF))
         End If
     End Get
     Set(value As String)
     If (String.Empty = value) Then
     	Me.SetColumnNull(ColumnNames.ValorTotNota_ApCprbNF)
     Else	            
     	Me.ValorTotNota_ApCprbNF = MyBase.SetDoubleAsString(value)
     End If
     End Set
	End Property


#End Region	

#Region "Parameters"
''' <summary>
''' Each property calls the factory again on every read, passing the column name prefixed with "@",
''' its type and its size. With the "@" removed, these names are the column names that
''' GetInsertCommand writes into the INSERT list.
''' </summary>
<ComVisible(False)> 
Public Class Parameters
    Shared ReadOnly Property Num_ApCprbNF() As Uauadodb.Parameter
        Get
            Return Uauadodbutil.CriaADODBAParameter("@Num_ApCprbNF", SqlDbType.Int, 0)
        End Get        
    End Property

    Shared ReadOnly Property NumApCprbD_ApCprbNF() As Uauadodb.Parameter
        Get
            Return Uauadodbutil.CriaADODBAParameter("@NumApCprbD_ApCprbNF", SqlDbType.Int, 0)
        End Get        
    End Property

    Shared ReadOnly Property EmpresaNF_ApCprbNF() As Uauadodb.Parameter
        Get
            Return Uauadodbutil.CriaADODBAParameter("@EmpresaNF_ApCprbNF", SqlDbType.SmallInt, 0)
        End Get        
    End Property

    Shared ReadOnly Property NumNF_ApCprbNF() As Uauadodb.Parameter
        Get
            Return Uauadodbutil.CriaADODBAParameter("@NumNF_ApCprbNF", SqlDbType.Int, 0)
        End Get        
    End Property

    Shared ReadOnly Property ValorTotNota_ApCprbNF() As Uauadodb.Parameter
        Get
            ' Only this column is created from an ADO DataTypeEnum with two size arguments, 18 and
            ' 6, rather than from a SqlDbType with 0.
            Return Uauadodbutil.CriaADODBAParameter("@ValorTotNota_ApCprbNF", DataTypeEnum.adDouble, 18, 6)
        End Get        
    End Property
End Class
#End Region

#Region "ColumnNames"
''' <summary>
''' The constants must match the database column names; GetPrimaryKeyFields and GetIdentityField
''' repeat Num_ApCprbNF as literal text.
''' </summary>
<ComVisible(False)> 
Public class ColumnNames
    
    Public Const Num_ApCprbNF As String = "Num_ApCprbNF"
    Public Const NumApCprbD_ApCprbNF As String = "NumApCprbD_ApCprbNF"
    Public Const EmpresaNF_ApCprbNF As String = "EmpresaNF_ApCprbNF"
    Public Const NumNF_ApCprbNF As String = "NumNF_ApCprbNF"
    Public Const ValorTotNota_ApCprbNF As String = "ValorTotNota_ApCprbNF"
End Class
#End Region	

#Region "ColumnNamesCOM"		
''' <summary>
''' ComClass exposes this class to COM; each read-only property returns the matching ColumnNames
''' constant.
''' </summary>
<Global.Microsoft.VisualBasic.ComClass> _
Public Class ApuracaoCPRBNotasFiscaisColumnNames

    Public ReadOnly Property Num_ApCprbNF() As String
        Get
            Return ColumnNames.Num_ApCprbNF
        End Get
    End Property

    Public ReadOnly Property NumApCprbD_ApCprbNF() As String
        Get
            Return ColumnNames.NumApCprbD_ApCprbNF
        End Get
    End Property

    Public ReadOnly Property EmpresaNF_ApCprbNF() As String
        Get
            Return ColumnNames.EmpresaNF_ApCprbNF
        End Get
    End Property

    Public ReadOnly Property NumNF_ApCprbNF() As String
        Get
            Return ColumnNames.NumNF_ApCprbNF
        End Get
    End Property

    Public ReadOnly Property ValorTotNota_ApCprbNF() As String
        Get
            Return ColumnNames.ValorTotNota_ApCprbNF
        End Get
    End Property

End Class
#End Region		

#Region "Private Members"
''' <summary>
''' Holds one Uauadodb.Field slot per column; every typed and string accessor passes the slot,
''' together with the column name, to GetField.
''' </summary>
Private class MyFields
Private _Num_ApCprbNF As Uauadodb.Field

	Public Property Num_ApCprbNF() As Uauadodb.Field
    Get
        Return Me._Num_ApCprbNF
    End Get
    Set(value As Uauadodb.Field)
        Me._Num_ApCprbNF = value
    End Set
	End Property

 Private _NumApCprbD_ApCprbNF As Uauadodb.Field

	Public Property NumApCprbD_ApCprbNF() As Uauadodb.Field
    Get
        Return Me._NumApCprbD_ApCprbNF
    End Get
    Set(value As Uauadodb.Field)
        Me._NumApCprbD_ApCprbNF = value
    End Set
	End Property

 Private _EmpresaNF_ApCprbNF As Uauadodb.Field

	Public Property EmpresaNF_ApCprbNF() As Uauadodb.Field
    Get
        Return Me._EmpresaNF_ApCprbNF
    End Get
    Set(value As Uauadodb.Field)
        Me._EmpresaNF_ApCprbNF = value
    End Set
	End Property

 Private _NumNF_ApCprbNF As Uauadodb.Field

	Public Property NumNF_ApCprbNF() As Uauadodb.Field
    Get
        Return Me._NumNF_ApCprbNF
    End Get
    Set(value As Uauadodb.Field)
        Me._NumNF_ApCprbNF = value
    End Set
	End Property

 Private _ValorTotNota_ApCprbNF As Uauadodb.Field

	Public Property ValorTotNota_ApCprbNF() As Uauadodb.Field
    Get
        Return Me._ValorTotNota_ApCprbNF
    End Get
    Set(value As Uauadodb.Field)
        Me._ValorTotNota_ApCprbNF = value
    End Set
	End Property

End Class
#End Region

#Region "Data Properties"
''' <summary>
''' One MyFields per entity instance, not shared between entities.
''' </summary>
Private fields As New MyFields()
#End Region

#Region "Data Functions"

''' <summary>
''' Every parameter except the identity key becomes a bracketed column name and a "?" placeholder,
''' and ToString(0, Length - 1) cuts the trailing comma from each list. With the four other columns
''' this gives four column names and "?,?,?,?". The key parameter, marked as output, receives
''' SCOPE_IDENTITY through the final "?".
''' </summary>
Protected Overrides Function GetInsertCommand() As Uauadodb.Command
    Dim cmd As Command = New CommandClass()
    Dim strInsert As StringBuilder = New StringBuilder()
    Dim strValues As StringBuilder = New StringBuilder()

    cmd.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmd)

    Dim param As Parameter
    for each param in cmd.Parameters
        ' Identity values come from the database, so the key is left out of the column list.
        If param.Name <> Parameters.Num_ApCprbNF.Name Then
            strInsert.Append("[")
            strInsert.Append(param.Name.Replace("@", ""))
            strInsert.Append("],")
            strValues.Append("?,")
        End If
    Next

    Dim p As New ParameterClass()

    ' CreateParameters appends the key last, so it lines up with the final "?" after the four
    ' values; moving it would shift every placeholder.
    cmd.Parameters(Parameters.Num_ApCprbNF.Name).Direction = ParameterDirectionEnum.adParamOutput

    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})

    Return cmd
End Function

''' <summary>
''' Uses the same five parameters in the same order and lets the base GetSQLUpdate produce the
''' command text from them.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Uauadodb.Command
    Dim cmd As Command = New CommandClass()

    cmd.CommandType = CommandTypeEnum.adCmdText 
    CreateParameters(cmd)

    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

    Return cmd
End Function

''' <summary>
''' Only the key parameter is appended. The text begins with the parameter declaration from
''' CriaDeclaracaoParametros and ends with the base primary-key condition.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Uauadodb.Command
    Dim strParam As New StringBuilder()
    Dim cmd As Command = New CommandClass()

    cmd.CommandType = CommandTypeEnum.adCmdText
    cmd.Parameters.Append(Parameters.Num_ApCprbNF)

    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

    Return cmd
End Function

''' <summary>
''' GetInsertCommand depends on this order: the four value parameters first and the key last,
''' matching its placeholders.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Uauadodb.Command)
    cmd.Parameters.Append(Parameters.NumApCprbD_ApCprbNF)
    
    cmd.Parameters.Append(Parameters.EmpresaNF_ApCprbNF)
    
    cmd.Parameters.Append(Parameters.NumNF_ApCprbNF)
    
    cmd.Parameters.Append(Parameters.ValorTotNota_ApCprbNF)
    
    cmd.Parameters.Append(Parameters.Num_ApCprbNF)

End Sub

''' <summary>
''' Must name the same column as ColumnNames.Num_ApCprbNF.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()        
    Return New String(){"Num_ApCprbNF"}
End Function

''' <summary>
''' The identity column, which GetInsertCommand leaves out of the column list and reads back as
''' output.
''' </summary>
Protected Overrides Function GetIdentityField() As String
	Return "Num_ApCprbNF"
End Function
''' <summary>
''' Moves the cursor to the zero-based row Index. Index 2 means Rewind plus two MoveNext calls,
''' landing on the third row. An index at or past RowCount moves to the last row.
''' Zero or a negative index leaves the cursor on the first row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
    If Index >= MyBase.RowCount Then
        MyBase.Rewind()

        ' The loop runs RowCount - 1 times. With RowCount 3 it runs for i = 0 and 1, so two
        ' MoveNext calls land on the third row; with RowCount 0 the bound is -2 and no move
        ' happens.
        For i As Integer = 0 To MyBase.RowCount - 2
            MyBase.MoveNext()
        Next

        Return
    End If

    If Index <= 0 Then
        MyBase.Rewind()
        Return
    End If

    MyBase.Rewind()
    For i As Integer = 0 To Index - 1
        MyBase.MoveNext()
    Next

End Sub		

#End Region

#Region "Validações"

''' <summary>
''' AddNew, Insert and Alter call this first. The Catch rethrows with Throw, which keeps the
''' original stack trace.
''' </summary>
Private Sub ValidaDados(objApuracaoCPRBNotasFiscaisInfo As ApuracaoCPRBNotasFiscaisInfo)
  Try
     ValidaDadosNotNull(objApuracaoCPRBNotasFiscaisInfo)
  Catch ex As Exception
     Throw
  End Try
End Sub

''' <summary>
''' Both Delete overloads call this before anything is removed, so a check that must block a delete
''' belongs here.
''' </summary>
Private Sub ValidaDELETE(ByVal Num_ApCprbNF As Integer)
End Sub

Private Sub ValidaDadosNotNull(objApuracaoCPRBNotasFiscaisInfo As ApuracaoCPRBNotasFiscaisInfo)
  Dim sMsgErro As String = ""
  Try         
    ' Any text added to sMsgErro before this test makes it raise ExceptionValoresInvalidos
    ' carrying that text.
    If sMsgErro <> "" Then
       Throw New ExceptionValoresInvalidos("", sMsgErro)
    End If
  Catch ex As Exception
    Throw
  End Try
End Sub    
#End Region	

#Region "Métodos de Uso Comum"
''' <summary>
''' When rows are loaded, FindByPrimaryKey looks for the info's key. A match, meaning the view is
''' not at EOF, leaves that row current so it is overwritten; otherwise a new row is added. With no
''' rows loaded, a new row is always added. The key itself is not copied, since it is the identity.
''' </summary>
Public Overloads Sub AddNew(objApuracaoCPRBNotasFiscaisInfo As ApuracaoCPRBNotasFiscaisInfo)
    Try
        ValidaDados(objApuracaoCPRBNotasFiscaisInfo)

        If Me.RowCount <> 0 Then
            Me.FindByPrimaryKey(objApuracaoCPRBNotasFiscaisInfo)
            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If
    
        NumApCprbD_ApCprbNF = objApuracaoCPRBNotasFiscaisInfo.NumApCprbD_ApCprbNF
        EmpresaNF_ApCprbNF = objApuracaoCPRBNotasFiscaisInfo.EmpresaNF_ApCprbNF
        NumNF_ApCprbNF = objApuracaoCPRBNotasFiscaisInfo.NumNF_ApCprbNF
        ValorTotNota_ApCprbNF = objApuracaoCPRBNotasFiscaisInfo.ValorTotNota_ApCprbNF
        
    Catch ex As Exception
        Throw
    End Try
End Sub    

''' <summary>
''' Validates, inserts through the base, and then returns the Num_ApCprbNF that the info object
''' holds after that call.
''' </summary>
Public Function Insert(objApuracaoCPRBNotasFiscaisInfo As ApuracaoCPRBNotasFiscaisInfo) As Integer
	Dim retorno As Integer
    Try
        ValidaDados(objApuracaoCPRBNotasFiscaisInfo)
        MyBase.Insert(objApuracaoCPRBNotasFiscaisInfo)
        retorno = objApuracaoCPRBNotasFiscaisInfo.Num_ApCprbNF             
        Return retorno
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Validates the info and then passes it to the base Alter.
''' </summary>
Public Sub Alter(objApuracaoCPRBNotasFiscaisInfo As ApuracaoCPRBNotasFiscaisInfo)
    Try
        ValidaDados(objApuracaoCPRBNotasFiscaisInfo)
        MyBase.Alter(objApuracaoCPRBNotasFiscaisInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Builds an info object carrying only the key and goes through Delete(info), so both overloads
''' share the same validation and in-memory cleanup.
''' </summary>
Public Sub Delete(Num_ApCprbNF As integer)
    Try
        ValidaDELETE(Num_ApCprbNF)
        Dim objInfo As New ApuracaoCPRBNotasFiscaisInfo()
         objInfo.Num_ApCprbNF = Num_ApCprbNF
         Me.Delete(objInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

Public Sub Delete(objApuracaoCPRBNotasFiscaisInfo As ApuracaoCPRBNotasFiscaisInfo)
    Dim obj As New ApuracaoCPRBNotasFiscais()

    Try
        ValidaDELETE(objApuracaoCPRBNotasFiscaisInfo.Num_ApCprbNF)
        ' After the database delete, any loaded copy of the row is also removed. The position and
        ' filter are saved first because FindByPrimaryKey moves the cursor, and they are restored
        ' afterwards. A matching row is deleted from DefaultView, and AcceptChanges is applied to
        ' the current row only.
        MyBase.Delete(objApuracaoCPRBNotasFiscaisInfo)

        If Me.RowCount <> 0 Then
            Me.ArmazenarPosicaoEFiltro()        
            Dim objInfo As New ApuracaoCPRBNotasFiscaisInfo()
            objInfo.Num_ApCprbNF = objApuracaoCPRBNotasFiscaisInfo.Num_ApCprbNF
            Me.FindByPrimaryKey(objInfo)
            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            Me.RestaurarPosicaoFiltro()          
        End If    
    Catch ex As Exception
        Throw
    End Try
End Sub	
    
Public Function GetInfoData() As ApuracaoCPRBNotasFiscaisInfo
    Dim objInfo As New ApuracaoCPRBNotasFiscaisInfo()

    ' The fields are copied unless the view is at BOF or EOF, meaning it has no current
    ' row; in that case an empty info object is returned.
    If Not Me.DefaultView.EOF And Not Me.DefaultView.BOF Then	
        objInfo.Num_ApCprbNF = Num_ApCprbNF
        objInfo.NumApCprbD_ApCprbNF = NumApCprbD_ApCprbNF
        objInfo.EmpresaNF_ApCprbNF = EmpresaNF_ApCprbNF
        objInfo.NumNF_ApCprbNF = NumNF_ApCprbNF
        objInfo.ValorTotNota_ApCprbNF = ValorTotNota_ApCprbNF
    End If

    Return objInfo
End Function    
#End Region
End Class
