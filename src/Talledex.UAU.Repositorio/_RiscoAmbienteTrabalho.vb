' Maps rows of the RiscoAmbienteTrabalho table onto a data entity built on SqlClientEntity. The
' entity has typed column properties, plus string variants that turn an empty string into a
' database null. Nested builder classes add WHERE, aggregate and join conditions to the base Query
' object, and ADO commands are built for insert, update and delete. The constructor sets
' QuerySource, and every SQL text built here uses that table name. The Where, Aggregate and Joins
' objects are created lazily and then reused, so conditions persist until their reset method runs.
' AddNew, Insert, Alter and Delete validate a RiscoAmbienteTrabalhoInfo before they touch the base
' class.
#Region "using"
Imports System
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL.Exceptions
#End Region


''' <summary>
''' Classe base para reuznular a criação do RiscoAmbienteTrabalho
''' </summary>
Public MustInherit Class _RiscoAmbienteTrabalho
    Inherits UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each column property passes its slot and its column name to
    ''' GetField when it reads or writes the current row.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause "

    ''' <summary>
    ''' Builds equality WHERE conditions on this entity's Query. The cached properties below add
    ''' each column's condition at most once until WhereClauseReset runs.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "WhereParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffWhereParameter


            ''' <summary>
            ''' The tear-off keeps its owning clause so that it can reach the clause's entity, and
            ''' through it the Query and QuerySource that new conditions are registered against.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read of this property builds a new Equal WhereParameter and adds it to the
            ''' Query. Reading it twice adds two conditions on CodAmbTr_rat. Callers that want a
            ''' single condition use the cached property on WhereClause instead.
            ''' </summary>
            Public ReadOnly Property CodAmbTr_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The column name is the plain table column, and the bound value comes from a
                    ' fresh parameter from Parameters, which here is VarChar(30).
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodAmbTr_rat, Parameters.CodAmbTr_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' The condition is attached to QuerySource, the table name set in the entity
                    ' constructor, so it applies to this table's columns.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTes_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodTes_rat, Parameters.CodTes_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabTes_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoTabTes_rat, Parameters.TipoTabTes_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizEPC_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UtilizEPC_rat, Parameters.UtilizEPC_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_rat, Parameters.UsrAlt_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_rat, Parameters.DataAlt_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodObr_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodObr_rat, Parameters.CodObr_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpObr_rat() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpObr_rat, Parameters.EmpObr_rat, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This is the WhereClause that created the tear-off. All of the tear-off's properties
            ''' go through it to reach the entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region  'WhereParameter TearOff's

        ''' <summary>
        ''' On first read this property takes the condition from the tear-off, which registers it in
        ''' the Query, and caches it. Later reads return the same object, so a value set on it is
        ''' the one used in the query.
        ''' </summary>
        Public ReadOnly Property CodAmbTr_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _CodAmbTr_rat_W Is Nothing Then
                    _CodAmbTr_rat_W = TearOff.CodAmbTr_rat
                End If
                Return _CodAmbTr_rat_W
            End Get
        End Property

        Public ReadOnly Property CodTes_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _CodTes_rat_W Is Nothing Then
                    _CodTes_rat_W = TearOff.CodTes_rat
                End If
                Return _CodTes_rat_W
            End Get
        End Property

        Public ReadOnly Property TipoTabTes_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _TipoTabTes_rat_W Is Nothing Then
                    _TipoTabTes_rat_W = TearOff.TipoTabTes_rat
                End If
                Return _TipoTabTes_rat_W
            End Get
        End Property

        Public ReadOnly Property UtilizEPC_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _UtilizEPC_rat_W Is Nothing Then
                    _UtilizEPC_rat_W = TearOff.UtilizEPC_rat
                End If
                Return _UtilizEPC_rat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _UsrAlt_rat_W Is Nothing Then
                    _UsrAlt_rat_W = TearOff.UsrAlt_rat
                End If
                Return _UsrAlt_rat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _DataAlt_rat_W Is Nothing Then
                    _DataAlt_rat_W = TearOff.DataAlt_rat
                End If
                Return _DataAlt_rat_W
            End Get
        End Property

        Public ReadOnly Property CodObr_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _CodObr_rat_W Is Nothing Then
                    _CodObr_rat_W = TearOff.CodObr_rat
                End If
                Return _CodObr_rat_W
            End Get
        End Property

        Public ReadOnly Property EmpObr_rat() As Talledex.UAU.DAL.WhereParameter 
            Get 
                If _EmpObr_rat_W Is Nothing Then
                    _EmpObr_rat_W = TearOff.EmpObr_rat
                End If
                Return _EmpObr_rat_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached conditions and the Query's list. Clearing only the Query would
        ''' leave cached objects that are no longer registered, and the properties would return them
        ''' without adding them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodAmbTr_rat_W = Nothing
            _CodTes_rat_W = Nothing
            _TipoTabTes_rat_W = Nothing
            _UtilizEPC_rat_W = Nothing
            _UsrAlt_rat_W = Nothing
            _DataAlt_rat_W = Nothing
            _CodObr_rat_W = Nothing
            _EmpObr_rat_W = Nothing
            ' Flushes every WHERE parameter of the entity's Query, including any that were added
            ' through the tear-off directly and never cached here.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' These are the per-column caches. Nothing means that the next property read will create
        ''' and register a new condition.
        ''' </summary>
        Private _CodAmbTr_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodTes_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoTabTes_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UtilizEPC_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodObr_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _EmpObr_rat_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity supplies the Query that conditions are added to. The Where property on the
        ''' outer class passes itself here.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off is created lazily, and only once for each WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This is the owning entity. Both the tear-off and WhereClauseReset reach the Query
        ''' through this field.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class

#End Region  

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. The cached properties add an AggregateParameter
    ''' for a column to the Query once, until AggregateClauseReset runs.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodAmbTr_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike the WHERE tear-off, this takes no operand and no QuerySource. It goes
                    ' to AddAggregateParameter with only the column name and its parameter. Each
                    ' read adds a new aggregate entry.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodAmbTr_rat, Parameters.CodAmbTr_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTes_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodTes_rat, Parameters.CodTes_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabTes_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoTabTes_rat, Parameters.TipoTabTes_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizEPC_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UtilizEPC_rat, Parameters.UtilizEPC_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_rat, Parameters.UsrAlt_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_rat, Parameters.DataAlt_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodObr_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodObr_rat, Parameters.CodObr_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpObr_rat() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpObr_rat, Parameters.EmpObr_rat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This is the AggregateClause that owns the tear-off. It gives the tear-off access to
            ''' the entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' On first read the aggregate entry is created through the tear-off and cached. Later
        ''' reads return that same entry without adding another.
        ''' </summary>
        Public ReadOnly Property CodAmbTr_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CodAmbTr_rat_W Is Nothing Then
                    _CodAmbTr_rat_W = TearOff.CodAmbTr_rat
                End If
                Return _CodAmbTr_rat_W
            End Get
        End Property

        Public ReadOnly Property CodTes_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CodTes_rat_W Is Nothing Then
                    _CodTes_rat_W = TearOff.CodTes_rat
                End If
                Return _CodTes_rat_W
            End Get
        End Property

        Public ReadOnly Property TipoTabTes_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _TipoTabTes_rat_W Is Nothing Then
                    _TipoTabTes_rat_W = TearOff.TipoTabTes_rat
                End If
                Return _TipoTabTes_rat_W
            End Get
        End Property

        Public ReadOnly Property UtilizEPC_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UtilizEPC_rat_W Is Nothing Then
                    _UtilizEPC_rat_W = TearOff.UtilizEPC_rat
                End If
                Return _UtilizEPC_rat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UsrAlt_rat_W Is Nothing Then
                    _UsrAlt_rat_W = TearOff.UsrAlt_rat
                End If
                Return _UsrAlt_rat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataAlt_rat_W Is Nothing Then
                    _DataAlt_rat_W = TearOff.DataAlt_rat
                End If
                Return _DataAlt_rat_W
            End Get
        End Property

        Public ReadOnly Property CodObr_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CodObr_rat_W Is Nothing Then
                    _CodObr_rat_W = TearOff.CodObr_rat
                End If
                Return _CodObr_rat_W
            End Get
        End Property

        Public ReadOnly Property EmpObr_rat() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _EmpObr_rat_W Is Nothing Then
                    _EmpObr_rat_W = TearOff.EmpObr_rat
                End If
                Return _EmpObr_rat_W
            End Get
        End Property
        ''' <summary>
        ''' Resets the cached entries and flushes the Query's aggregate list together, for the same
        ''' reason as WhereClauseReset: a cache left behind would point at entries the Query no
        ''' longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodAmbTr_rat_W = Nothing
            _CodTes_rat_W = Nothing
            _TipoTabTes_rat_W = Nothing
            _UtilizEPC_rat_W = Nothing
            _UsrAlt_rat_W = Nothing
            _DataAlt_rat_W = Nothing
            _CodObr_rat_W = Nothing
            _EmpObr_rat_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _CodAmbTr_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                
        Private _CodTes_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                
        Private _TipoTabTes_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                
        Private _UtilizEPC_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                
        Private _UsrAlt_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                
        Private _DataAlt_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                
        Private _CodObr_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                
        Private _EmpObr_rat_W As Talledex.UAU.DAL.AggregateParameter = Nothing                

        ''' <summary>
        ''' The Aggregate property on the outer class passes the entity here, and one
        ''' AggregateClause is kept per entity.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class

#End Region  'AggregateParameter TearOff's

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, that is, one joined table in the Query. Through it, callers add ON
    ''' conditions on this table's columns and choose which joined columns appear in the result.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "JoinParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' This constructor takes the JoinParameter itself rather than the JoinClause, so
            ''' conditions are stored directly in that parameter's JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodAmbTr_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' JoinConditions is keyed by column name. A column that is already present
                    ' returns its existing condition, so repeated reads never add a second
                    ' condition for the same column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAmbTr_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.CodAmbTr_rat)
                    Else
                        ' A new condition uses the plain column name, the column's parameter and
                        ' the Equal operand, and passes "RiscoAmbienteTrabalho" as its last
                        ' argument before it is added to the join.
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodAmbTr_rat, Parameters.CodAmbTr_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property CodTes_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTes_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.CodTes_rat)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodTes_rat, Parameters.CodTes_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property TipoTabTes_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTabTes_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoTabTes_rat)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoTabTes_rat, Parameters.TipoTabTes_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property UtilizEPC_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UtilizEPC_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.UtilizEPC_rat)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UtilizEPC_rat, Parameters.UtilizEPC_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property UsrAlt_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_rat)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_rat, Parameters.UsrAlt_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property DataAlt_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_rat)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_rat, Parameters.DataAlt_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property CodObr_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodObr_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.CodObr_rat)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodObr_rat, Parameters.CodObr_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property

            Public ReadOnly Property EmpObr_rat() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpObr_rat) = True Then
                        where = Me._clause.JoinConditions(ColumnNames.EmpObr_rat)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpObr_rat, Parameters.EmpObr_rat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbienteTrabalho")
                        Me._clause.AddJoinCondition( where )
                    End If
                    Return where

                End Get
            End Property


            ''' <summary>
            ''' This is the join parameter that the tear-off reads and writes conditions on.
            ''' </summary>
            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Passes the column name through to the JoinParameter unchanged, so the caller supplies it
        ''' in whatever form the join expects.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result-column list. The join conditions stay in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears every condition of this join, including those made through the properties
        ''' below. The _J fields are set back to Nothing here too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            ' Without these resets, the cached properties would go on returning conditions that
            ' were just removed from JoinConditions, and the properties would never add them
            ' again.
            Me._CodAmbTr_rat_J = Nothing
            Me._CodTes_rat_J = Nothing
            Me._TipoTabTes_rat_J = Nothing
            Me._UtilizEPC_rat_J = Nothing
            Me._UsrAlt_rat_J = Nothing
            Me._DataAlt_rat_J = Nothing
            Me._CodObr_rat_J = Nothing
            Me._EmpObr_rat_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition between a column of this join and a parameter, with an optional operand
        ''' that defaults to Equal. When FromJoinClause is given, the column is qualified with that
        ''' join's alias. An existing condition under the same key is returned instead of adding a
        ''' duplicate.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim where As Talledex.UAU.DAL.JoinCondition

            Dim columnName As String

            If FromJoinClause Is Nothing Then
                ' With no source join, the key is the parameter name without its "@". For example,
                ' "@CodObr_rat" becomes "CodObr_rat", which is the same key the tear-off uses for
                ' that column.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join whose alias is R, "@CodObr_rat" becomes "[R].[CodObr_rat]".
                ' That key differs from the unqualified one, so both conditions can exist side by
                ' side.
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If


            ' The lookup uses the computed key. Because of that, a second call with the same
            ' column and alias returns the first condition, and the new Operand is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey( columnName ) = True Then
                where = Me._joinparameter.JoinConditions( columnName )
            Else
                ' Unlike the tear-off, this passes the caller's operand and Nothing as the last
                ' argument.
                where = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If

            Return where
        End Function                            

        ''' <summary>
        ''' Caches the tear-off result per JoinClause instance. JoinsProxy builds a new JoinClause
        ''' on every lookup, so this cache does not carry over between lookups. JoinConditions
        ''' itself still prevents duplicates.
        ''' </summary>
        Public ReadOnly Property CodAmbTr_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodAmbTr_rat_J Is Nothing Then
                    _CodAmbTr_rat_J = TearOff.CodAmbTr_rat
                End If
                Return _CodAmbTr_rat_J
            End Get
        End Property

        Public ReadOnly Property CodTes_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodTes_rat_J Is Nothing Then
                    _CodTes_rat_J = TearOff.CodTes_rat
                End If
                Return _CodTes_rat_J
            End Get
        End Property

        Public ReadOnly Property TipoTabTes_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _TipoTabTes_rat_J Is Nothing Then
                    _TipoTabTes_rat_J = TearOff.TipoTabTes_rat
                End If
                Return _TipoTabTes_rat_J
            End Get
        End Property

        Public ReadOnly Property UtilizEPC_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _UtilizEPC_rat_J Is Nothing Then
                    _UtilizEPC_rat_J = TearOff.UtilizEPC_rat
                End If
                Return _UtilizEPC_rat_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _UsrAlt_rat_J Is Nothing Then
                    _UsrAlt_rat_J = TearOff.UsrAlt_rat
                End If
                Return _UsrAlt_rat_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DataAlt_rat_J Is Nothing Then
                    _DataAlt_rat_J = TearOff.DataAlt_rat
                End If
                Return _DataAlt_rat_J
            End Get
        End Property

        Public ReadOnly Property CodObr_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodObr_rat_J Is Nothing Then
                    _CodObr_rat_J = TearOff.CodObr_rat
                End If
                Return _CodObr_rat_J
            End Get
        End Property

        Public ReadOnly Property EmpObr_rat() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _EmpObr_rat_J Is Nothing Then
                    _EmpObr_rat_J = TearOff.EmpObr_rat
                End If
                Return _EmpObr_rat_J
            End Get
        End Property

        ''' <summary>
        ''' This is the JoinParameter that every method of this clause and its tear-off works on.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        Private _CodAmbTr_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodTes_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoTabTes_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UtilizEPC_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAlt_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodObr_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EmpObr_rat_J As Talledex.UAU.DAL.JoinCondition = Nothing
        

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

            Private _tearOff As TearOffJoinParameter
            ''' <summary>
            ''' The tear-off is built lazily from the same JoinParameter, so both views share one
            ''' JoinConditions dictionary.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff is Nothing Then
                        _tearOff = new TearOffJoinParameter(Me._joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property

    End Class
#End Region


    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the command builders and
    ''' the WHERE conditions. Everything here depends on it being set before any of those run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "RiscoAmbienteTrabalho"

    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. The parameter list is Nothing because the statement has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim [paramArray] As System.Collections.Specialized.ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray])
    End Function

    ''' <summary>
    ''' Loads the row matching the four-part key. Parameter values are declared first and the SELECT
    ''' is appended after them, so the whole text runs as one batch through LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodAmbTr_rat As String, ByVal CodObr_rat As String, ByVal CodTes_rat As String, ByVal EmpObr_rat As Short) As Boolean

        Dim [paramArray] As System.Collections.Specialized.ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' Values are added in this order: CodAmbTr_rat, CodTes_rat, CodObr_rat, then EmpObr_rat.
        ' The declarations are generated from this list.
        [paramArray].Add(Parameters.CodAmbTr_rat, CodAmbTr_rat)
        [paramArray].Add(Parameters.CodTes_rat, CodTes_rat)
        [paramArray].Add(Parameters.CodObr_rat, CodObr_rat)
        [paramArray].Add(Parameters.EmpObr_rat, EmpObr_rat)
        
        ' Builds the parameter declaration text from the list. The SELECT has to come after it in
        ' the same string.
        Dim sqlDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])
        
        
            
        ' At this point wherePrimaryKey is still empty, so the text ends with "WHERE ". The key
        ' condition is appended when LoadFromSql is called below.
        sqlDeclaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The key predicate comes from the base class. It is only assigned here, after the SELECT
        ' text has been built.
        wherePrimaryKey = MyBase.GetWherePrimaryKey        
                      
        ' The declarations, the SELECT ending in "WHERE ", and the key predicate are joined into
        ' one statement. The result reports whether the load succeeded, as decided by the base
        ' LoadFromSql.
        Return MyBase.LoadFromSql(sqlDeclaracao + wherePrimaryKey, [paramArray])
    End Function

    ''' <summary>
    ''' Creates the COM-facing column name object on first use and returns the same instance after
    ''' that.
    ''' </summary>
    Public Function ColumnNamesCOM() As RiscoAmbienteTrabalhoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New RiscoAmbienteTrabalhoColumnNames
        End If

        Return _columnNames
    End Function

    Private _columnNames As RiscoAmbienteTrabalhoColumnNames

    ''' <summary>
    ''' Exposes the column names to COM through read-only properties, because ColumnNames is hidden
    ''' from COM and its members are constants.
    ''' </summary>
    <ComClass()> _
    Public class RiscoAmbienteTrabalhoColumnNames

        Public ReadOnly Property CodAmbTr_rat() As String
            Get
            Return ColumnNames.CodAmbTr_rat 
            End Get
        End Property
 
        Public ReadOnly Property CodTes_rat() As String
            Get
            Return ColumnNames.CodTes_rat 
            End Get
        End Property
 
        Public ReadOnly Property TipoTabTes_rat() As String
            Get
            Return ColumnNames.TipoTabTes_rat 
            End Get
        End Property
 
        Public ReadOnly Property UtilizEPC_rat() As String
            Get
            Return ColumnNames.UtilizEPC_rat 
            End Get
        End Property
 
        Public ReadOnly Property UsrAlt_rat() As String
            Get
            Return ColumnNames.UsrAlt_rat 
            End Get
        End Property
 
        Public ReadOnly Property DataAlt_rat() As String
            Get
            Return ColumnNames.DataAlt_rat 
            End Get
        End Property
 
        Public ReadOnly Property CodObr_rat() As String
            Get
            Return ColumnNames.CodObr_rat 
            End Get
        End Property
 
        Public ReadOnly Property EmpObr_rat() As String
            Get
            Return ColumnNames.EmpObr_rat 
            End Get
        End Property
        
    End class


    ''' <summary>
    ''' These constants are the column names used as keys for fields, WHERE and join conditions, and
    ''' null checks. Each value matches its member name.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        Public Const CodAmbTr_rat As String = "CodAmbTr_rat"
        Public Const CodTes_rat As String = "CodTes_rat"
        Public Const TipoTabTes_rat As String = "TipoTabTes_rat"
        Public Const UtilizEPC_rat As String = "UtilizEPC_rat"
        Public Const UsrAlt_rat As String = "UsrAlt_rat"
        Public Const DataAlt_rat As String = "DataAlt_rat"
        Public Const CodObr_rat As String = "CodObr_rat"
        Public Const EmpObr_rat As String = "EmpObr_rat"
     
    End Class
    
               
    ''' <summary>
    ''' Builds ADODB parameters named "@" plus the column name. Each property calls
    ''' CriaADODBAParameter on every read, so this class does not cache them.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        
        Public Shared ReadOnly Property CodAmbTr_rat As UAUADODB.Parameter 
            Get
                ' The sizes are given for the VarChar columns: 30 for CodAmbTr_rat, 20 for
                ' CodTes_rat, 8 for UsrAlt_rat and 5 for CodObr_rat.
                Return UAUADODBUtil.CriaADODBAParameter("@CodAmbTr_rat", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CodTes_rat As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTes_rat", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property TipoTabTes_rat As UAUADODB.Parameter 
            Get
                ' Fixed-size types such as SmallInt, TinyInt and DateTime are passed with a size
                ' of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoTabTes_rat", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UtilizEPC_rat As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UtilizEPC_rat", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_rat As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_rat", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_rat As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_rat", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodObr_rat As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodObr_rat", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property EmpObr_rat As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpObr_rat", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class
    
    ''' <summary>
    ''' The typed column properties read and write the current row through GetField, using the
    ''' MyFields slot and the column name. The Get and Set helpers of the base class convert the
    ''' value to and from String, Short, Byte or DateTime.
    ''' </summary>
    Public Overridable Property CodAmbTr_rat() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodAmbTr_rat, ColumnNames.CodAmbTr_rat))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodAmbTr_rat, ColumnNames.CodAmbTr_rat), Value)
        End Set
    End Property
    Public Overridable Property CodTes_rat() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodTes_rat, ColumnNames.CodTes_rat))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodTes_rat, ColumnNames.CodTes_rat), Value)
        End Set
    End Property
    Public Overridable Property TipoTabTes_rat() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.TipoTabTes_rat, ColumnNames.TipoTabTes_rat))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(Me.fields.TipoTabTes_rat, ColumnNames.TipoTabTes_rat), Value)
        End Set
    End Property
    Public Overridable Property UtilizEPC_rat() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.UtilizEPC_rat, ColumnNames.UtilizEPC_rat))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.UtilizEPC_rat, ColumnNames.UtilizEPC_rat), Value)
        End Set
    End Property
    Public Overridable Property UsrAlt_rat() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.UsrAlt_rat, ColumnNames.UsrAlt_rat))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.UsrAlt_rat, ColumnNames.UsrAlt_rat), Value)
        End Set
    End Property
    Public Overridable Property DataAlt_rat() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataAlt_rat, ColumnNames.DataAlt_rat))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataAlt_rat, ColumnNames.DataAlt_rat), Value)
        End Set
    End Property
    Public Overridable Property CodObr_rat() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodObr_rat, ColumnNames.CodObr_rat))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodObr_rat, ColumnNames.CodObr_rat), Value)
        End Set
    End Property
    Public Overridable Property EmpObr_rat() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.EmpObr_rat, ColumnNames.EmpObr_rat))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(Me.fields.EmpObr_rat, ColumnNames.EmpObr_rat), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string variants map database null to String.Empty on read. On write, they turn
    ''' String.Empty back into null, and any other text is converted and passed to the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_CodAmbTr_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodAmbTr_rat) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodAmbTr_rat, ColumnNames.CodAmbTr_rat))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, the = operator treats Nothing as equal to String.Empty for strings,
            ' so assigning Nothing also sets the column to null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodAmbTr_rat)
            Else            
                Me.CodAmbTr_rat = Me.SetStringAsString(value)
            End If
        End Set
    End Property                                  
    Public Overridable Property s_CodTes_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodTes_rat) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodTes_rat, ColumnNames.CodTes_rat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodTes_rat)
            Else            
                Me.CodTes_rat = Me.SetStringAsString(value)
            End If
        End Set
    End Property                                  
    Public Overridable Property s_TipoTabTes_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoTabTes_rat) Then
                Return String.Empty
            Else
                ' The Short column is formatted as text by GetShortAsString. A null value never
                ' reaches this call, because of the check above.
                Return Me.GetShortAsString(Me.GetField(Me.fields.TipoTabTes_rat, ColumnNames.TipoTabTes_rat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoTabTes_rat)
            Else            
                ' SetShortAsString turns the text into a Short before the typed setter stores it.
                ' Any parsing failure comes from that helper.
                Me.TipoTabTes_rat = Me.SetShortAsString(value)
            End If
        End Set
    End Property                                  
    Public Overridable Property s_UtilizEPC_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.UtilizEPC_rat) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.UtilizEPC_rat, ColumnNames.UtilizEPC_rat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UtilizEPC_rat)
            Else            
                Me.UtilizEPC_rat = Me.SetByteAsString(value)
            End If
        End Set
    End Property                                  
    Public Overridable Property s_UsrAlt_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_rat) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_rat, ColumnNames.UsrAlt_rat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_rat)
            Else            
                Me.UsrAlt_rat = Me.SetStringAsString(value)
            End If
        End Set
    End Property                                  
    Public Overridable Property s_DataAlt_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_rat) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_rat, ColumnNames.DataAlt_rat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_rat)
            Else            
                ' The date text goes through SetDateTimeAsString and is then stored through the
                ' typed DataAlt_rat setter.
                Me.DataAlt_rat = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property                                  
    Public Overridable Property s_CodObr_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodObr_rat) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodObr_rat, ColumnNames.CodObr_rat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodObr_rat)
            Else            
                Me.CodObr_rat = Me.SetStringAsString(value)
            End If
        End Set
    End Property                                  
    Public Overridable Property s_EmpObr_rat() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpObr_rat) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.EmpObr_rat, ColumnNames.EmpObr_rat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpObr_rat)
            Else            
                Me.EmpObr_rat = Me.SetShortAsString(value)
            End If
        End Set
    End Property                                  

#Region "Where Clause"
    ''' <summary>
    ''' The WhereClause is created once per entity and reused. Its cached conditions stay in force
    ''' across calls until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing 
#End Region

#Region "Aggregate Clause"            
    ''' <summary>
    ''' The AggregateClause is created once per entity and reused, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT. The column list and the "?" markers both come from the same
    ''' parameter collection, so the n-th column always pairs with the n-th value.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command

        Dim camposInsert As StringBuilder = New StringBuilder
        Dim camposParam As StringBuilder = New StringBuilder
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' All eight columns are appended, in the order set by CreateParameters. That order decides
        ' both the column list and the order in which values are bound.
        Me.CreateParameters(cmd)
        
        Dim p As Parameter
        ' Each parameter adds "[name]," to the column list and "?," to the value list. For
        ' example, "@CodTes_rat" adds "[CodTes_rat],".
        For Each p In cmd.Parameters
            camposInsert.Append("[")
            camposInsert.Append(p.Name.Replace("@", ""))
            camposInsert.Append("],")
            camposParam.Append("?,")
        Next
            

        ' The ToString(0, Length - 1) calls drop the trailing comma, so eight parameters give
        ' eight bracketed columns and "?,?,?,?,?,?,?,?". The parameter list is never empty here,
        ' because CreateParameters always adds eight.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, camposInsert.ToString(0, camposInsert.Length - 1), camposParam.ToString(0, camposParam.Length - 1))
        
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate, built from the same eight parameters that
    ''' INSERT uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd


    End Function
    
    ''' <summary>
    ''' The DELETE binds only the four key columns. Their declarations are emitted first, and the
    ''' base key predicate then selects the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim where As StringBuilder = New StringBuilder
        
        Dim cmd As Command = New Command
        
            
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        
        cmd.Parameters.Append(Parameters.CodAmbTr_rat)
        cmd.Parameters.Append(Parameters.CodTes_rat)
        cmd.Parameters.Append(Parameters.CodObr_rat)
        cmd.Parameters.Append(Parameters.EmpObr_rat)
        
        ' CommandText starts with the parameter declarations. The DELETE statement is then
        ' appended to it with &=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
       
        
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey() 
        Return cmd
    End Function


    ''' <summary>
    ''' This is the single source of the column order for INSERT and UPDATE. Reordering these lines
    ''' changes which value binds to which "?" in GetInsertCommand.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
    
        cmd.Parameters.Append(Parameters.CodAmbTr_rat)
        cmd.Parameters.Append(Parameters.CodTes_rat)
        cmd.Parameters.Append(Parameters.TipoTabTes_rat)
        cmd.Parameters.Append(Parameters.UtilizEPC_rat)
        cmd.Parameters.Append(Parameters.UsrAlt_rat)
        cmd.Parameters.Append(Parameters.DataAlt_rat)
        cmd.Parameters.Append(Parameters.CodObr_rat)
        cmd.Parameters.Append(Parameters.EmpObr_rat)

    End Sub
            ''' <summary>
            ''' Lists the four key columns that the base class uses to build key predicates and
            ''' lookups.
            ''' </summary>
            Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"CodAmbTr_rat","CodObr_rat","CodTes_rat","EmpObr_rat"}
    End Function

            
    ''' <summary>
    ''' Positions the cursor by index counted from the first row. An index of 0 or below stays on
    ''' the first row. An index from 1 to RowCount - 1 moves forward that many times from Rewind.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)
        Dim I As Int32

        ' An index at or beyond RowCount moves RowCount - 1 times from the first row, which
        ' leaves the cursor on the last row. With three rows, Index 5 makes two moves.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For I = 0 To MyBase.RowCount()-2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' For example, Index 2 runs the loop for I = 0 and 1, which makes two moves and leaves
            ' the cursor on the third row.
            For I = 0 To Index-1
                MyBase.MoveNext()
            Next
        End If
    End Sub
    

    ''' <summary>
    ''' The JoinsProxy is created on first access and registered with the Query through SetJoins, so
    ''' joins added to it take part in the query. Later accesses return the same proxy without
    ''' registering it again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = new JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' This list of join parameters is indexed by alias. Lookups wrap the stored JoinParameter in a
    ''' JoinClause, so the caller can add conditions on this table's columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) = True Then
                    ' Every lookup returns a new JoinClause around the same JoinParameter. An
                    ' alias that is not present returns Nothing, not an error.
                    Return New JoinClause(MyBase.Item(JoinedAlias))                
                Else
                    Return Nothing
                End If
            End Get        
        End Property
    End Class

    ''' <summary>
    ''' Holds the per-column Field slots that GetField receives together with each column name.
    ''' There is one property for each of the eight columns.
    ''' </summary>
    Private Class MyFields
         Public Property CodAmbTr_rat as Field
         Public Property CodTes_rat as Field
         Public Property TipoTabTes_rat as Field
         Public Property UtilizEPC_rat as Field
         Public Property UsrAlt_rat as Field
         Public Property DataAlt_rat as Field
         Public Property CodObr_rat as Field
         Public Property EmpObr_rat as Field
    End Class

#Region " Validação de Dados "
    'Validação Geral
    Private Sub ValidaDados(objRiscoAmbienteTrabalhoInfo As RiscoAmbienteTrabalhoInfo)
        
        Try
            ' Runs the null checks. Any exception they raise is rethrown with Throw, which keeps
            ' the original stack trace.
            ValidaDadosNotNull(objRiscoAmbienteTrabalhoInfo)
            
        Catch ex As Exception
            Throw
        End Try
        
    End Sub
    
    'Validação Geral(Exclusão)
    Private Sub ValidaDELETE(ByVal CodAmbTr_rat As String ,ByVal CodObr_rat As String ,ByVal CodTes_rat As String ,ByVal EmpObr_rat As Int16 )
        
        Try
            
        Catch ex As Exception
            Throw
        End Try
        
    End Sub
    ''' <summary>
    ''' Collects the name of every required field that is missing into one comma-separated list,
    ''' then raises a single exception for all of them. TipoTabTes_rat, UtilizEPC_rat and EmpObr_rat
    ''' are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRiscoAmbienteTrabalhoInfo As RiscoAmbienteTrabalhoInfo)

    Dim strMsgValores As String = ""

        Try              
        
            If objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat Is Nothing Then
                ' Names are appended with a trailing comma. If CodTes_rat and CodObr_rat are both
                ' Nothing, the list becomes "CodTes_rat,CodObr_rat,".
                strMsgValores += "CodAmbTr_rat,"
            End If
        
            If objRiscoAmbienteTrabalhoInfo.CodTes_rat Is Nothing Then
                strMsgValores += "CodTes_rat,"
            End If
        
            If objRiscoAmbienteTrabalhoInfo.UsrAlt_rat Is Nothing Then
                strMsgValores += "UsrAlt_rat,"
            End If
        
            If objRiscoAmbienteTrabalhoInfo.DataAlt_rat = "#12:00:00 AM#" Then
                strMsgValores += "DataAlt_rat,"
            End If
        
            If objRiscoAmbienteTrabalhoInfo.CodObr_rat Is Nothing Then
                strMsgValores += "CodObr_rat,"
            End If
        
        
            ' The exception is raised only when at least one name was collected. It carries the
            ' list of missing fields and an empty first argument.
            If strMsgValores <> "" Then
                throw New ExceptionValoresInvalidos("",strMsgValores)
            end if
        
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " Métodos Públicos da Classe "
                    
    ''' <summary>
    ''' Realiza um AddNew(), caso os dados ainda não existam
    '''</summary>
    ''' <param name="objRiscoAmbienteTrabalhoInfo">RiscoAmbienteTrabalhoInfo</param>
    ''' <remarks></remarks>
    ''' <example>
    ''' <code>
    '''Dim objRiscoAmbienteTrabalho As New RiscoAmbienteTrabalho()
    '''Dim objRiscoAmbienteTrabalhoinfo as RiscoAmbienteTrabalhoInfo
    '''
    ''' objRiscoAmbienteTrabalhoInfo = objRiscoAmbienteTrabalho.NewRiscoAmbienteTrabalhoInfo()
    '''
    ''' objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.TipoTabTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UtilizEPC_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UsrAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.DataAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodObr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.EmpObr_rat = 
    ''' 
    ''' objRiscoAmbienteTrabalho.AddNew(objRiscoAmbienteTrabalhoInfo)
    '''
    ''' </code>
    ''' </example>
    Public Overloads Sub AddNew(ByVal objRiscoAmbienteTrabalhoInfo As RiscoAmbienteTrabalhoInfo)

        ' Validation runs before anything changes, so invalid info leaves the rows untouched.
        ' After that, the method either reuses the row that has the same key or adds a new one,
        ' and then copies all eight fields onto it.
        Try
            
            ValidaDados(objRiscoAmbienteTrabalhoInfo)
            
            ' When no rows are loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 then
            
                ' FindByPrimaryKey uses the key fields of the info to position DefaultView.
                MyBase.FindByPrimaryKey(objRiscoAmbienteTrabalhoInfo)
            
                ' EOF means no loaded row has this key, so a new row is added. Otherwise the found
                ' row stays current and is overwritten below instead of being duplicated.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            
            Else
               
            
                MyBase.AddNew()
                
            End If
        
            ' These assignments write to whichever row is current, either the one just added or
            ' the one found by key.
            Me.CodAmbTr_rat = objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat
            Me.CodTes_rat = objRiscoAmbienteTrabalhoInfo.CodTes_rat
            Me.TipoTabTes_rat = objRiscoAmbienteTrabalhoInfo.TipoTabTes_rat
            Me.UtilizEPC_rat = objRiscoAmbienteTrabalhoInfo.UtilizEPC_rat
            Me.UsrAlt_rat = objRiscoAmbienteTrabalhoInfo.UsrAlt_rat
            Me.DataAlt_rat = objRiscoAmbienteTrabalhoInfo.DataAlt_rat
            Me.CodObr_rat = objRiscoAmbienteTrabalhoInfo.CodObr_rat
            Me.EmpObr_rat = objRiscoAmbienteTrabalhoInfo.EmpObr_rat
        
        Catch ex As Exception
            Throw
        End Try
     
    End Sub
    
    
    ''' <summary>
    ''' Insere RiscoAmbienteTrabalho
    '''</summary>
    ''' <param name="objRiscoAmbienteTrabalhoInfo">RiscoAmbienteTrabalhoInfo</param>
    ''' <remarks></remarks>
    ''' <example>
    ''' <code>
    '''Dim objRiscoAmbienteTrabalho As New RiscoAmbienteTrabalho()
    '''Dim objRiscoAmbienteTrabalhoinfo as RiscoAmbienteTrabalhoInfo
    '''
    ''' objRiscoAmbienteTrabalhoInfo = objRiscoAmbienteTrabalho.NewRiscoAmbienteTrabalhoInfo()
    '''
    ''' objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.TipoTabTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UtilizEPC_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UsrAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.DataAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodObr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.EmpObr_rat = 
    ''' 
    ''' objRiscoAmbienteTrabalho.Insert(objRiscoAmbienteTrabalhoInfo)
    '''
    ''' </code>
    ''' </example>
    Public Sub Insert(ByVal objRiscoAmbienteTrabalhoInfo As RiscoAmbienteTrabalhoInfo)
        
        Try
            ' The info is validated before the base Insert runs, so an info with missing required
            ' fields never reaches the database layer.
            ValidaDados(objRiscoAmbienteTrabalhoInfo)
            MyBase.Insert(objRiscoAmbienteTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
        
    End Sub


    ''' <summary>
    ''' Grava RiscoAmbienteTrabalho
    '''</summary>
    ''' <param name="objRiscoAmbienteTrabalhoInfo">RiscoAmbienteTrabalhoInfo</param>
    ''' <remarks></remarks>
    ''' <example>
    ''' <code>
    '''Dim objRiscoAmbienteTrabalho As New RiscoAmbienteTrabalho()
    '''Dim objRiscoAmbienteTrabalhoinfo as RiscoAmbienteTrabalhoInfo
    '''
    ''' objRiscoAmbienteTrabalhoInfo = objRiscoAmbienteTrabalho.NewRiscoAmbienteTrabalhoInfo()
    '''
    ''' objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.TipoTabTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UtilizEPC_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UsrAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.DataAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodObr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.EmpObr_rat = 
    ''' 
    ''' objRiscoAmbienteTrabalho.Alter(objRiscoAmbienteTrabalhoInfo)
    '''
    ''' </code>
    ''' </example>
    Public Sub Alter(ByVal objRiscoAmbienteTrabalhoInfo As RiscoAmbienteTrabalhoInfo)

        Try
            ' The same validation as Insert runs before the base Alter gets the info.
            ValidaDados(objRiscoAmbienteTrabalhoInfo)
            MyBase.Alter(objRiscoAmbienteTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
     
    End Sub
    
    ''' <summary>
    ''' Exclui RiscoAmbienteTrabalho
    '''</summary>
    ''' <param name="CodAmbTr_rat">CodAmbTr_rat</param>
    ''' <param name="CodObr_rat">CodObr_rat</param>
    ''' <param name="CodTes_rat">CodTes_rat</param>
    ''' <param name="EmpObr_rat">EmpObr_rat</param>
    ''' <remarks></remarks>
    ''' <example>
    ''' <code>
    ''' Dim objRiscoAmbienteTrabalho As New RiscoAmbienteTrabalho()
    '''
    '''objRiscoAmbienteTrabalho.Delete(
    ''' </code>
    ''' </example>
    Public Sub Delete(ByVal CodAmbTr_rat As String , ByVal CodObr_rat As String , ByVal CodTes_rat As String , ByVal EmpObr_rat As Int16 )
        
        ' Builds an info that carries only the four key values and passes it to the info-based
        ' Delete. The other fields keep their defaults, which that overload does not read.
        Try
            ValidaDELETE(CodAmbTr_rat,CodObr_rat,CodTes_rat,EmpObr_rat)

            Dim objRiscoAmbienteTrabalhoInfo As RiscoAmbienteTrabalhoInfo	 = new RiscoAmbienteTrabalhoInfo()

            objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat = CodAmbTr_rat
            objRiscoAmbienteTrabalhoInfo.CodTes_rat = CodTes_rat
                      
            objRiscoAmbienteTrabalhoInfo.CodObr_rat = CodObr_rat
            objRiscoAmbienteTrabalhoInfo.EmpObr_rat = EmpObr_rat
                      
            Me.Delete(objRiscoAmbienteTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
      
    End Sub
    
    
    ''' <summary>
    ''' Exclui RiscoAmbienteTrabalho
    '''</summary>
    ''' <param name="objRiscoAmbienteTrabalhoInfo">RiscoAmbienteTrabalhoInfo</param>
    ''' <remarks></remarks>
    ''' <example>
    ''' <code>
    '''Dim objRiscoAmbienteTrabalho As New RiscoAmbienteTrabalho()
    '''Dim objRiscoAmbienteTrabalhoinfo as RiscoAmbienteTrabalhoInfo
    '''
    ''' objRiscoAmbienteTrabalhoInfo = objRiscoAmbienteTrabalho.NewRiscoAmbienteTrabalhoInfo()
    '''
    ''' objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.TipoTabTes_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UtilizEPC_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.UsrAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.DataAlt_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.CodObr_rat = 
    ''' objRiscoAmbienteTrabalhoInfo.EmpObr_rat = 
    ''' 
    ''' objRiscoAmbienteTrabalho.Delete(objRiscoAmbienteTrabalhoInfo)
    '''
    ''' </code>
    ''' </example>
    Public Sub Delete(ByVal objRiscoAmbienteTrabalhoInfo As RiscoAmbienteTrabalhoInfo)
        
        Dim objRiscoAmbienteTrabalho As  RiscoAmbienteTrabalho = New RiscoAmbienteTrabalho

        Try    
            ValidaDELETE(objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat ,objRiscoAmbienteTrabalhoInfo.CodObr_rat ,objRiscoAmbienteTrabalhoInfo.CodTes_rat ,objRiscoAmbienteTrabalhoInfo.EmpObr_rat )                
             
            ' The base Delete removes the row by key. What follows only keeps the rows already
            ' loaded in this entity in step with that change.
            MyBase.Delete(objRiscoAmbienteTrabalhoInfo)
        
            'Restaura primeira posição do Recordset
           
            If  Me.RowCount <> 0 Then
            
                ' The current position and filter are saved before the search below moves the
                ' cursor, and they are restored once the local row has been removed.
                Me.ArmazenarPosicaoEFiltro()
            
                ' The local info holds only the four key fields, which are all that
                ' FindByPrimaryKey needs to locate the row.
                Dim objRiscoAmbienteTrabalhoInfoLocal As  RiscoAmbienteTrabalhoInfo = New RiscoAmbienteTrabalhoInfo
            
                objRiscoAmbienteTrabalhoInfoLocal.CodAmbTr_rat = objRiscoAmbienteTrabalhoInfo.CodAmbTr_rat		
                objRiscoAmbienteTrabalhoInfoLocal.CodTes_rat = objRiscoAmbienteTrabalhoInfo.CodTes_rat		
                objRiscoAmbienteTrabalhoInfoLocal.CodObr_rat = objRiscoAmbienteTrabalhoInfo.CodObr_rat		
                objRiscoAmbienteTrabalhoInfoLocal.EmpObr_rat = objRiscoAmbienteTrabalhoInfo.EmpObr_rat		
            
                MyBase.FindByPrimaryKey(objRiscoAmbienteTrabalhoInfoLocal)
                           
                ' If the deleted row is among the loaded rows, it is removed from the view.
                ' AcceptChanges follows so that the removal is committed locally rather than kept
                ' as a pending change.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
            
                ' Returns to the saved position and filter, so callers keep their place after the
                ' deletion.
                Me.RestaurarPosicaoFiltro()
                
            End If
            
        Catch ex As Exception
            Throw
        End Try
       
    End Sub

        
    ''' <summary>
    ''' Copies the current row's eight columns into a new info object. The result reflects the row
    ''' the cursor is on, so it is usually called after a load or after positioning with Item or
    ''' FindByPrimaryKey.
    ''' </summary>
    Public Function GetInfoData() As RiscoAmbienteTrabalhoInfo

        Dim objRiscoAmbienteTrabalhoInfo As  RiscoAmbienteTrabalhoInfo = New RiscoAmbienteTrabalhoInfo
        ' Values are copied only when the cursor is at neither BOF nor EOF, that is, on a
        ' current row. Otherwise the returned info keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF  Then
            With objRiscoAmbienteTrabalhoInfo
                .CodAmbTr_rat = Me.CodAmbTr_rat			
                .CodTes_rat = Me.CodTes_rat			
                .TipoTabTes_rat = Me.TipoTabTes_rat			
                .UtilizEPC_rat = Me.UtilizEPC_rat			
                .UsrAlt_rat = Me.UsrAlt_rat			
                .DataAlt_rat = Me.DataAlt_rat			
                .CodObr_rat = Me.CodObr_rat			
                .EmpObr_rat = Me.EmpObr_rat			
            End With
        End If
        Return objRiscoAmbienteTrabalhoInfo
    End Function

#End Region

End Class
