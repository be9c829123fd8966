' Maps the ComposicoesSGQ table, named by QuerySource, onto an entity that builds ADO command
' objects for insert, update and delete, and loads rows either all at once or by the single key
' CodComp_comp. Nested Where, Aggregate and Join clause classes are created lazily per entity and
' register per-column parameters with the base Query object, caching them until reset. Typed and
' string-form properties read and write columns of the current row through cached Field
' references. The info-object methods validate first, then copy values between an info object and
' the current row and keep the local rows in step after a delete. GetInfoData copies only when a
' current row exists, so a load, a lookup or Item positioning should come first.
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized

''' <summary>
''' Abstract entity over SqlClientEntity. Every column appears in the same fixed order in
''' ColumnNames, Parameters, MyFields and the properties, and CreateParameters relies on that order
''' for the INSERT column list.
''' </summary>
Public MustInherit Class _ComposicoesSGQ
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each property getter and setter passes its slot together
    ''' with the column name to MyBase.GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' The table name set here is used by the INSERT, DELETE and SELECT text built below and is
        ' passed as the source for every where parameter, so it must be set before any of them
        ' run.
        Me.QuerySource = "ComposicoesSGQ"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Wraps the owning entity. Each column property hands back one cached WhereParameter, created
    ''' through TearOff on its first read, so repeated reads of Where.Tipo_comp reuse one condition
    ''' instead of adding duplicates to the query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused for the life of this WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read here builds a new WhereParameter
        ''' with the Equal operand and adds it to the entity's Query. Two reads of
        ''' TearOff.Crite_comp therefore register two separate conditions on the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    

            Public ReadOnly Property CodComp_comp() As WhereParameter
                Get
                    ' Pairs the column-name constant with a parameter obtained from Parameters,
                    ' for example "@CodComp_comp" as VarChar of size 10. It is registered under
                    ' the entity's QuerySource before it is returned, so the caller can still set
                    ' its value afterwards.
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.CodComp_comp, Parameters.CodComp_comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Crite_comp() As WhereParameter
                Get
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.Crite_comp, Parameters.Crite_comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Tipo_comp() As WhereParameter
                Get
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.Tipo_comp, Parameters.Tipo_comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Iden_comp() As WhereParameter
                Get
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.Iden_comp, Parameters.Iden_comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Orienta_comp() As WhereParameter
                Get
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.Orienta_comp, Parameters.Orienta_comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Obs_comp() As WhereParameter
                Get
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.Obs_comp, Parameters.Obs_comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Verifi_comp() As WhereParameter
                Get
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.Verifi_comp, Parameters.Verifi_comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Controlar_Comp() As WhereParameter
                Get
                    Dim result As WhereParameter = New WhereParameter(ColumnNames.Controlar_Comp, Parameters.Controlar_Comp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,result)
                    Return result
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Nothing in the cache field means the column has not been requested since construction or
        ''' the last WhereClauseReset. Only that first read goes through TearOff and adds a
        ''' condition to the query.
        ''' </summary>
        Public ReadOnly Property CodComp_comp() As WhereParameter 
            Get
                If CodComp_comp_W Is Nothing Then
                     CodComp_comp_W = TearOff.CodComp_comp
                End If
                     Return CodComp_comp_W
            End Get
        End Property

        Public ReadOnly Property Crite_comp() As WhereParameter 
            Get
                If Crite_comp_W Is Nothing Then
                     Crite_comp_W = TearOff.Crite_comp
                End If
                     Return Crite_comp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_comp() As WhereParameter 
            Get
                If Tipo_comp_W Is Nothing Then
                     Tipo_comp_W = TearOff.Tipo_comp
                End If
                     Return Tipo_comp_W
            End Get
        End Property

        Public ReadOnly Property Iden_comp() As WhereParameter 
            Get
                If Iden_comp_W Is Nothing Then
                     Iden_comp_W = TearOff.Iden_comp
                End If
                     Return Iden_comp_W
            End Get
        End Property

        Public ReadOnly Property Orienta_comp() As WhereParameter 
            Get
                If Orienta_comp_W Is Nothing Then
                     Orienta_comp_W = TearOff.Orienta_comp
                End If
                     Return Orienta_comp_W
            End Get
        End Property

        Public ReadOnly Property Obs_comp() As WhereParameter 
            Get
                If Obs_comp_W Is Nothing Then
                     Obs_comp_W = TearOff.Obs_comp
                End If
                     Return Obs_comp_W
            End Get
        End Property

        Public ReadOnly Property Verifi_comp() As WhereParameter 
            Get
                If Verifi_comp_W Is Nothing Then
                     Verifi_comp_W = TearOff.Verifi_comp
                End If
                     Return Verifi_comp_W
            End Get
        End Property

        Public ReadOnly Property Controlar_Comp() As WhereParameter 
            Get
                If Controlar_Comp_W Is Nothing Then
                     Controlar_Comp_W = TearOff.Controlar_Comp
                End If
                     Return Controlar_Comp_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave the old conditions inside
        ''' Query, and flushing only would leave cached parameters that the query no longer holds.
        ''' In that second case a later Where.Obs_comp would return an object whose value changes
        ''' have no effect on the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        CodComp_comp_W = Nothing
        Crite_comp_W = Nothing
        Tipo_comp_W = Nothing
        Iden_comp_W = Nothing
        Orienta_comp_W = Nothing
        Obs_comp_W = Nothing
        Verifi_comp_W = Nothing
        Controlar_Comp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One cache slot per column, filled lazily by the matching property and cleared by
        ''' WhereClauseReset.
        ''' </summary>
        Private CodComp_comp_W As WhereParameter = Nothing
        Private Crite_comp_W As WhereParameter = Nothing
        Private Tipo_comp_W As WhereParameter = Nothing
        Private Iden_comp_W As WhereParameter = Nothing
        Private Orienta_comp_W As WhereParameter = Nothing
        Private Obs_comp_W As WhereParameter = Nothing
        Private Verifi_comp_W As WhereParameter = Nothing
        Private Controlar_Comp_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity passed in by the Where property. Its Query receives every parameter and its
        ''' QuerySource names the table.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Built once per entity, so cached where parameters persist across separate uses of Where
    ''' until WhereClauseReset is called.
    ''' </summary>
    public ReadOnly Property Where() As WhereClause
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
    ''' Mirrors WhereClause for aggregate parameters. Each column property caches one
    ''' AggregateParameter, and the parameter is added with AddAggregateParameter, which takes no
    ''' query source.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' Created on first use and then reused for the life of this AggregateClause.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each read builds a new AggregateParameter for the column and adds it to the entity's
        ''' Query, so repeated reads register repeated aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    

            Public ReadOnly Property CodComp_comp() As AggregateParameter
                Get
                    ' Uses the column constant and a parameter from Parameters. The aggregate
                    ' function itself is not chosen here, so the caller sets it on the returned
                    ' object.
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.CodComp_comp, Parameters.CodComp_comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Crite_comp() As AggregateParameter
                Get
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Crite_comp, Parameters.Crite_comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Tipo_comp() As AggregateParameter
                Get
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_comp, Parameters.Tipo_comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Iden_comp() As AggregateParameter
                Get
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Iden_comp, Parameters.Iden_comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Orienta_comp() As AggregateParameter
                Get
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Orienta_comp, Parameters.Orienta_comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Obs_comp() As AggregateParameter
                Get
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Obs_comp, Parameters.Obs_comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Verifi_comp() As AggregateParameter
                Get
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Verifi_comp, Parameters.Verifi_comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property

            Public ReadOnly Property Controlar_Comp() As AggregateParameter
                Get
                    Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Controlar_Comp, Parameters.Controlar_Comp)
                    Me._clause._entity.Query.AddAggregateParameter(result)
                    Return result
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Only the first read after construction or AggregateClauseReset adds an aggregate to the
        ''' query. Later reads return the same cached object.
        ''' </summary>
        Public ReadOnly Property CodComp_comp() As AggregateParameter 
            Get
                If CodComp_comp_W Is Nothing Then
                     CodComp_comp_W = TearOff.CodComp_comp
                End If
                     Return CodComp_comp_W
            End Get
        End Property

        Public ReadOnly Property Crite_comp() As AggregateParameter 
            Get
                If Crite_comp_W Is Nothing Then
                     Crite_comp_W = TearOff.Crite_comp
                End If
                     Return Crite_comp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_comp() As AggregateParameter 
            Get
                If Tipo_comp_W Is Nothing Then
                     Tipo_comp_W = TearOff.Tipo_comp
                End If
                     Return Tipo_comp_W
            End Get
        End Property

        Public ReadOnly Property Iden_comp() As AggregateParameter 
            Get
                If Iden_comp_W Is Nothing Then
                     Iden_comp_W = TearOff.Iden_comp
                End If
                     Return Iden_comp_W
            End Get
        End Property

        Public ReadOnly Property Orienta_comp() As AggregateParameter 
            Get
                If Orienta_comp_W Is Nothing Then
                     Orienta_comp_W = TearOff.Orienta_comp
                End If
                     Return Orienta_comp_W
            End Get
        End Property

        Public ReadOnly Property Obs_comp() As AggregateParameter 
            Get
                If Obs_comp_W Is Nothing Then
                     Obs_comp_W = TearOff.Obs_comp
                End If
                     Return Obs_comp_W
            End Get
        End Property

        Public ReadOnly Property Verifi_comp() As AggregateParameter 
            Get
                If Verifi_comp_W Is Nothing Then
                     Verifi_comp_W = TearOff.Verifi_comp
                End If
                     Return Verifi_comp_W
            End Get
        End Property

        Public ReadOnly Property Controlar_Comp() As AggregateParameter 
            Get
                If Controlar_Comp_W Is Nothing Then
                     Controlar_Comp_W = TearOff.Controlar_Comp
                End If
                     Return Controlar_Comp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and flushes the aggregates already in Query. As with WhereClauseReset,
        ''' doing only one of the two leaves the cache and the query out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        CodComp_comp_W = Nothing
        Crite_comp_W = Nothing
        Tipo_comp_W = Nothing
        Iden_comp_W = Nothing
        Orienta_comp_W = Nothing
        Obs_comp_W = Nothing
        Verifi_comp_W = Nothing
        Controlar_Comp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Cache slots filled lazily by the column properties and cleared by AggregateClauseReset.
        ''' </summary>
        Private CodComp_comp_W As AggregateParameter = Nothing
        Private Crite_comp_W As AggregateParameter = Nothing
        Private Tipo_comp_W As AggregateParameter = Nothing
        Private Iden_comp_W As AggregateParameter = Nothing
        Private Orienta_comp_W As AggregateParameter = Nothing
        Private Obs_comp_W As AggregateParameter = Nothing
        Private Verifi_comp_W As AggregateParameter = Nothing
        Private Controlar_Comp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Built once per entity, so cached aggregates survive between uses until AggregateClauseReset
    ''' is called.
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
    ''' Wraps one JoinParameter taken from the Joins collection. Conditions live in that parameter's
    ''' JoinConditions dictionary, keyed by column text, and the _J fields only cache lookups into
    ''' it.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passes the JoinParameter itself rather than this clause, so the TearOff
                    ' properties work directly on the shared condition dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column name to the JoinParameter, which records it as a result column taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared condition dictionary and also drops every cached condition. Without
        ''' the second step a cached property would keep returning a condition that is no longer in
        ''' the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me.CodComp_comp_J = Nothing
            Me.Crite_comp_J = Nothing
            Me.Tipo_comp_J = Nothing
            Me.Iden_comp_J = Nothing
            Me.Orienta_comp_J = Nothing
            Me.Obs_comp_J = Nothing
            Me.Verifi_comp_J = Nothing
            Me.Controlar_Comp_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                ' Replace removes every '@' in the name, not only a leading one.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' On a duplicate key nothing new is added, so calling this twice for the same column
            ' and alias yields one shared condition.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' A new condition starts with an empty string argument, False, and Nothing for
                ' both trailing arguments. The TearOff properties instead pass the table name as
                ' the last argument.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' Each property gets or creates the condition for its bare column name in the shared
        ''' dictionary. That key equals the one AddJoinCondition computes when FromJoinClause is
        ''' Nothing, so both routes look up the same entry.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodComp_comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' Reuses the existing entry when one is present. Only when the key is missing
                    ' is a new Equal condition built, tagged with "ComposicoesSGQ" and added.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodComp_comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodComp_comp)
                    Else
                        condition = New JoinCondition(ColumnNames.CodComp_comp, Parameters.CodComp_comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Crite_comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Crite_comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Crite_comp)
                    Else
                        condition = New JoinCondition(ColumnNames.Crite_comp, Parameters.Crite_comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Tipo_comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Tipo_comp)
                    Else
                        condition = New JoinCondition(ColumnNames.Tipo_comp, Parameters.Tipo_comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Iden_comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Iden_comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Iden_comp)
                    Else
                        condition = New JoinCondition(ColumnNames.Iden_comp, Parameters.Iden_comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Orienta_comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Orienta_comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Orienta_comp)
                    Else
                        condition = New JoinCondition(ColumnNames.Orienta_comp, Parameters.Orienta_comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obs_comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Obs_comp)
                    Else
                        condition = New JoinCondition(ColumnNames.Obs_comp, Parameters.Obs_comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Verifi_comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Verifi_comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Verifi_comp)
                    Else
                        condition = New JoinCondition(ColumnNames.Verifi_comp, Parameters.Verifi_comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Controlar_Comp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Controlar_Comp) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Controlar_Comp)
                    Else
                        condition = New JoinCondition(ColumnNames.Controlar_Comp, Parameters.Controlar_Comp, "", WhereParameter.Operand.Equal, False, Nothing, "ComposicoesSGQ")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the condition for this JoinClause instance only. JoinsProxy builds a new
        ''' JoinClause on every indexer read, so this cache starts empty each time, while the
        ''' dictionary lookup in TearOff still returns the same stored condition.
        ''' </summary>
        Public ReadOnly Property CodComp_comp() As JoinCondition
            Get
                If CodComp_comp_J Is Nothing Then
                     CodComp_comp_J = TearOff.CodComp_comp
                End If
                     Return CodComp_comp_J
            End Get
        End Property

        Public ReadOnly Property Crite_comp() As JoinCondition
            Get
                If Crite_comp_J Is Nothing Then
                     Crite_comp_J = TearOff.Crite_comp
                End If
                     Return Crite_comp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_comp() As JoinCondition
            Get
                If Tipo_comp_J Is Nothing Then
                     Tipo_comp_J = TearOff.Tipo_comp
                End If
                     Return Tipo_comp_J
            End Get
        End Property

        Public ReadOnly Property Iden_comp() As JoinCondition
            Get
                If Iden_comp_J Is Nothing Then
                     Iden_comp_J = TearOff.Iden_comp
                End If
                     Return Iden_comp_J
            End Get
        End Property

        Public ReadOnly Property Orienta_comp() As JoinCondition
            Get
                If Orienta_comp_J Is Nothing Then
                     Orienta_comp_J = TearOff.Orienta_comp
                End If
                     Return Orienta_comp_J
            End Get
        End Property

        Public ReadOnly Property Obs_comp() As JoinCondition
            Get
                If Obs_comp_J Is Nothing Then
                     Obs_comp_J = TearOff.Obs_comp
                End If
                     Return Obs_comp_J
            End Get
        End Property

        Public ReadOnly Property Verifi_comp() As JoinCondition
            Get
                If Verifi_comp_J Is Nothing Then
                     Verifi_comp_J = TearOff.Verifi_comp
                End If
                     Return Verifi_comp_J
            End Get
        End Property

        Public ReadOnly Property Controlar_Comp() As JoinCondition
            Get
                If Controlar_Comp_J Is Nothing Then
                     Controlar_Comp_J = TearOff.Controlar_Comp
                End If
                     Return Controlar_Comp_J
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for conditions already fetched through this clause. ClearJoinConditions
        ''' resets them.
        ''' </summary>
        Private CodComp_comp_J As JoinCondition = Nothing
        Private Crite_comp_J As JoinCondition = Nothing
        Private Tipo_comp_J As JoinCondition = Nothing
        Private Iden_comp_J As JoinCondition = Nothing
        Private Orienta_comp_J As JoinCondition = Nothing
        Private Obs_comp_J As JoinCondition = Nothing
        Private Verifi_comp_J As JoinCondition = Nothing
        Private Controlar_Comp_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join entry this clause reads and changes. It is shared with the Joins collection
        ''' rather than owned by the clause.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Collection of joins registered with the entity's Query. The shadowed indexer wraps the
    ''' stored JoinParameter in a JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                ' An alias that is not in the collection yields Nothing rather than an error, so
                ' callers must check the result before using it.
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

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list. With the 8 parameters from
    ''' CreateParameters the column list becomes "[CodComp_comp],[Crite_comp],…,[Controlar_Comp]"
    ''' and the values become eight "?" markers.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        
        Dim cmd as Command = New CommandClass()
        Dim strParams as StringBuilder = New StringBuilder()
        Dim strValues as StringBuilder = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText           		
        ' The append order in CreateParameters fixes both the column order and the placeholder
        ' order. Because "?" markers bind by position, changing one order without the other would
        ' mismatch values and columns.
        CreateParameters(cmd)
        
        Dim p as Parameter

        ' Each name has its '@' removed and is bracketed as a column. Each parameter adds one "?,"
        ' to the values.
        For Each p in cmd.Parameters
            strParams.Append("[")
            strParams.Append(p.Name.Replace("@",""))
            strParams.Append("],")
            strValues.Append("?,")
        Next	

        ' ToString(0, Length - 1) drops the trailing comma from both lists. This relies on there
        ' being at least one parameter, which CreateParameters guarantees.
        cmd.CommandText = String.Format( 
        "INSERT INTO [{0}] ({1}) VALUES ({2})  ", 
        QuerySource, strParams.ToString(0,strParams.Length - 1),
        strValues.ToString(0,strValues.Length - 1) )
        
        Return cmd
    End Function


    Protected Overrides Function GetUpdateCommand() As Command
        
        Dim cmd As Command = New CommandClass()         
        cmd.CommandType = CommandTypeEnum.adCmdText           		
        CreateParameters(cmd)
        
        ' The UPDATE text comes from the base class and uses the same full parameter list built by
        ' CreateParameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function



    ''' <summary>
    ''' Only the key parameter is appended. The declaration text from CriaDeclaracaoParametros is
    ''' placed before the DELETE, and the base class supplies the primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strParams as StringBuilder = New StringBuilder
        
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodComp_comp)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        
        Return cmd
    End Function
    
    
    ''' <summary>
    ''' Shared by GetInsertCommand and GetUpdateCommand. It appends all 8 column parameters in
    ''' declaration order, starting with the key.
    ''' </summary>
    private Sub CreateParameters(ByVal cmd as Command)
    
        cmd.Parameters.Append(Parameters.CodComp_comp)
        cmd.Parameters.Append(Parameters.Crite_comp)
        cmd.Parameters.Append(Parameters.Tipo_comp)
        cmd.Parameters.Append(Parameters.Iden_comp)
        cmd.Parameters.Append(Parameters.Orienta_comp)
        cmd.Parameters.Append(Parameters.Obs_comp)
        cmd.Parameters.Append(Parameters.Verifi_comp)
        cmd.Parameters.Append(Parameters.Controlar_Comp)
    
    End Sub

   ''' <summary>
   ''' The single key column. The DELETE command and LoadByPrimaryKey each supply exactly one
   ''' parameter for it, so adding a key column means changing both.
   ''' </summary>
   protected Overrides Function GetPrimaryKeyFields As String()
        Return New String(){"CodComp_comp"}
    End Function
    

#Region "Parameters"
    ''' <summary>
    ''' Every read calls the factory again instead of returning a stored object. Sizes are 10 for
    ''' the key, 255 for the other text columns, and 0 for the TinyInt and Bit columns.
    ''' </summary>
    <ComVisible(false)> Public Class Parameters


        Public Shared ReadOnly Property CodComp_comp As Parameter
            Get
                ' The name keeps its '@' prefix. Code that needs the bare column name strips it
                ' with Replace, as GetInsertCommand and AddJoinCondition do.
                Return UAUADODBUtil.CriaADODBAParameter("@CodComp_comp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Crite_comp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Crite_comp", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_comp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_comp", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Iden_comp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Iden_comp", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Orienta_comp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Orienta_comp", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_comp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_comp", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Verifi_comp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Verifi_comp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Controlar_Comp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Controlar_Comp", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Instance-property copy of ColumnNames for COM clients, reached through ColumnNamesCOM. The
    ''' strings must match the constants in ColumnNames.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class ComposicoesSGQColumnNames

        Public ReadOnly Property CodComp_comp As String
            Get
                Return "CodComp_comp"
            End Get
        End Property

        Public ReadOnly Property Crite_comp As String
            Get
                Return "Crite_comp"
            End Get
        End Property

        Public ReadOnly Property Tipo_comp As String
            Get
                Return "Tipo_comp"
            End Get
        End Property

        Public ReadOnly Property Iden_comp As String
            Get
                Return "Iden_comp"
            End Get
        End Property

        Public ReadOnly Property Orienta_comp As String
            Get
                Return "Orienta_comp"
            End Get
        End Property

        Public ReadOnly Property Obs_comp As String
            Get
                Return "Obs_comp"
            End Get
        End Property

        Public ReadOnly Property Verifi_comp As String
            Get
                Return "Verifi_comp"
            End Get
        End Property

        Public ReadOnly Property Controlar_Comp As String
            Get
                Return "Controlar_Comp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names used as keys by the properties, clauses and null checks throughout
    ''' this class.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

  Public Const CodComp_comp As String = "CodComp_comp"
Public Const Crite_comp As String = "Crite_comp"
Public Const Tipo_comp As String = "Tipo_comp"
Public Const Iden_comp As String = "Iden_comp"
Public Const Orienta_comp As String = "Orienta_comp"
Public Const Obs_comp As String = "Obs_comp"
Public Const Verifi_comp As String = "Verifi_comp"
Public Const Controlar_Comp As String = "Controlar_Comp"

    End Class
#End Region	

#Region "Fields"
    ''' <summary>
    ''' Field slots start as Nothing and are handed to MyBase.GetField together with the column name
    ''' on every property access.
    ''' </summary>
    Private Class MyFields

        Public Property CodComp_comp As Field
        Public Property Crite_comp As Field
        Public Property Tipo_comp As Field
        Public Property Iden_comp As Field
        Public Property Orienta_comp As Field
        Public Property Obs_comp As Field
        Public Property Verifi_comp As Field
        Public Property Controlar_Comp As Field

    End Class
#End Region

#Region "Properties"     
    ''' <summary>
    ''' Typed accessors work on the current row. The text, Byte and Boolean types here match the
    ''' VarChar, TinyInt and Bit parameter types declared in Parameters.
    ''' </summary>
    Public Overridable Property CodComp_comp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodComp_comp, ColumnNames.CodComp_comp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodComp_comp, ColumnNames.CodComp_comp), Value)
        End Set
    End Property

    Public Overridable Property Crite_comp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Crite_comp, ColumnNames.Crite_comp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Crite_comp, ColumnNames.Crite_comp), Value)
        End Set
    End Property

    Public Overridable Property Tipo_comp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_comp, ColumnNames.Tipo_comp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_comp, ColumnNames.Tipo_comp), Value)
        End Set
    End Property

    Public Overridable Property Iden_comp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Iden_comp, ColumnNames.Iden_comp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Iden_comp, ColumnNames.Iden_comp), Value)
        End Set
    End Property

    Public Overridable Property Orienta_comp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Orienta_comp, ColumnNames.Orienta_comp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Orienta_comp, ColumnNames.Orienta_comp), Value)
        End Set
    End Property

    Public Overridable Property Obs_comp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_comp, ColumnNames.Obs_comp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_comp, ColumnNames.Obs_comp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte is the .NET counterpart of the TinyInt parameter, so only values from 0 to 255 fit.
    ''' </summary>
    Public Overridable Property Verifi_comp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Verifi_comp, ColumnNames.Verifi_comp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Verifi_comp, ColumnNames.Verifi_comp), Value)
        End Set
    End Property

    Public Overridable Property Controlar_Comp As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Controlar_Comp, ColumnNames.Controlar_Comp))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Controlar_Comp, ColumnNames.Controlar_Comp), Value)
        End Set
    End Property


    ''' <summary>
    ''' In the string-form accessors a NULL column reads as an empty string and an empty string
    ''' writes NULL. As a result an empty string cannot be stored through s_ setters, and after a
    ''' read "" and NULL cannot be told apart.
    ''' </summary>
    Public Overridable Property s_CodComp_comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodComp_comp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodComp_comp, ColumnNames.CodComp_comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodComp_comp)
            Else
                ' Non-empty text is converted by SetStringAsString and then goes through the typed
                ' setter, so it takes the same path as a direct assignment.
                Me.CodComp_comp = MyBase.SetStringAsString(value)
End If
        End Set
    End Property

    Public Overridable Property s_Crite_comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Crite_comp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Crite_comp, ColumnNames.Crite_comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Crite_comp)
            Else
                Me.Crite_comp = MyBase.SetStringAsString(value)
End If
        End Set
    End Property

    Public Overridable Property s_Tipo_comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_comp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_comp, ColumnNames.Tipo_comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_comp)
            Else
                Me.Tipo_comp = MyBase.SetStringAsString(value)
End If
        End Set
    End Property

    Public Overridable Property s_Iden_comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Iden_comp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Iden_comp, ColumnNames.Iden_comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Iden_comp)
            Else
                Me.Iden_comp = MyBase.SetStringAsString(value)
End If
        End Set
    End Property

    Public Overridable Property s_Orienta_comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Orienta_comp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Orienta_comp, ColumnNames.Orienta_comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Orienta_comp)
            Else
                Me.Orienta_comp = MyBase.SetStringAsString(value)
End If
        End Set
    End Property

    Public Overridable Property s_Obs_comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_comp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_comp, ColumnNames.Obs_comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obs_comp)
            Else
                Me.Obs_comp = MyBase.SetStringAsString(value)
End If
        End Set
    End Property

    Public Overridable Property s_Verifi_comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Verifi_comp) Then
                Return String.Empty
            Else
                ' Converts the stored byte to its text form. The setter below converts text back
                ' with SetByteAsString before the typed Byte setter runs.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Verifi_comp, ColumnNames.Verifi_comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Verifi_comp)
            Else
                Me.Verifi_comp = MyBase.SetByteAsString(value)
End If
        End Set
    End Property

    Public Overridable Property s_Controlar_Comp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Controlar_Comp) Then
                Return String.Empty
            Else
                ' Text form of the Bit column. The setter converts back with SetBooleanAsString.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Controlar_Comp, ColumnNames.Controlar_Comp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Controlar_Comp)
            Else
                Me.Controlar_Comp = MyBase.SetBooleanAsString(value)
End If
        End Set
    End Property


#End Region  

#Region "Query Logic"
    Public Function LoadAll() As Boolean

        Dim listParameters As ListDictionary = Nothing
        
        ' No parameters are needed, so Nothing is passed as the parameter list. The table name is
        ' concatenated without brackets here, unlike the other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
        
    End Function	

    ''' <summary>
    ''' Maps the key parameter to the given value, prefixes the declaration text built from that
    ''' list, and then appends a SELECT whose filter is the base class primary-key predicate.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(codComp_comp As String) As Boolean

        Dim listParameters As ListDictionary = New ListDictionary()
        Dim whereSql as String = ""

        listParameters.Add(Parameters.CodComp_comp, codComp_comp)

        Dim sqlAccess As String = UAUADODBUtil.criaDeclaracaoParametros(listParameters)
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
        
        sqlAccess += MyBase.GetWherePrimaryKey()
        
        Return MyBase.LoadFromSql(sqlAccess, listParameters, CommandTypeEnum.adCmdText)

    End Function

#End Region	

#Region "Fluent Interface"

    Private _COM as ComposicoesSGQColumnNames
    ''' <summary>
    ''' Created on first call and then reused, so COM callers share one column-name object per
    ''' entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ComposicoesSGQColumnNames
        If _COM Is Nothing Then
            _COM = New ComposicoesSGQColumnNames()
        End If
        Return _COM
    End Function

#End Region	

#Region "Indexers"    

    Public Sub Item(Index As System.Int32)
        Dim i As System.Int32
        ' Cursor positioning is linear from the first row on every call. An index of zero or
        ' less stops on the first row. An index at or past RowCount moves RowCount - 1 times
        ' and ends on the last row. With RowCount 3, Index 5 makes two MoveNext calls and
        ' leaves the cursor on the last row, while Index 2 makes two calls and lands on the
        ' third row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    Private _join As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        
Get
            ' The proxy is created and registered with Query.SetJoins only once, so every later
            ' read returns the same collection the query already holds.
            If ReferenceEquals(_join,Nothing) Then
                _join = New JoinsProxy()
                MyBase.Query.SetJoins(_join)
            End If
            
            Return _join
        End Get

End Property

#End Region  

#Region "Validacao da classe"

    'VALIDACAO AO ADD DE INFO
    Private Sub ValidaDados(ByVal objComposicoesSGQInfo As ComposicoesSGQInfo)

        ' Only the not-null check runs. The Catch rethrows the original exception unchanged,
        ' keeping its stack trace.
        Try
            ValidaDadosNotNull(objComposicoesSGQInfo)

        Catch ex As Exception
            
            Throw

        End Try

    End Sub

    'VALIDACAO AO DELETAR UM REGISTRO
    Private Sub ValidaDELETE(ByVal codComp_comp As String)
     
    End Sub

    'VALIDACAO DOS CAMPOS NOT NULL DE INFO
    Private Sub ValidaDadosNotNull(ByVal objComposicoesSGQInfo As ComposicoesSGQInfo)

        ' Collects the names of missing required columns, each followed by a comma. A key of
        ' Nothing gives "CodComp_comp,", while an empty-string key passes because the test is Is
        ' Nothing.
        Dim ColunasNullDeInfo As String = ""

        Try

            If objComposicoesSGQInfo.CodComp_comp Is Nothing Then ColunasNullDeInfo += "CodComp_comp,"
            ' An empty list means every required column is present. Otherwise
            ' ExceptionValoresInvalidos is thrown with the collected names.
            If Not ColunasNullDeInfo = "" Then Throw New ExceptionValoresInvalidos("", ColunasNullDeInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

#Region "Metodos de Acesso aos dados"

    'SERA USADO QUANDO OOBJETO DE ACESSO A DADOS FOR STATIC CLASS. CASO OBJETO DE ACESSO A DADOS SEJA CRIADO USAR DESCONSIDERAR ESTE METODO
    Public Overloads Sub AddNew(ByVal objComposicoesSGQInfo As ComposicoesSGQInfo)

        Try

            ' Validation runs first, so an info object without a key raises an error before any
            ' row is added or changed.
            ValidaDados(objComposicoesSGQInfo)

            ' When rows are loaded, the key is looked up first. A match makes the assignments
            ' below overwrite that row, and a miss appends a new one. When no rows are loaded, a
            ' new row is always appended.
            If Not Me.RowCount = 0 Then                                'SE ESTA CONSULTA JÁ FOI CONSULTADA ALGUM DIA SOFRERÁ O PROCESSO ABAIXO
            
                ' Moves the current row, and the assignments below write to whatever row is
                ' current afterwards, either the matched row or the one just added.
                Me.FindByPrimaryKey(objComposicoesSGQInfo)
                If Me.DefaultView.EOF Then                             'SE EOF TRUE NAO ENCONTROU REGISTRO, LOGO SERÁ FEITO UM INSERT 
                    MyBase.AddNew()

                End If

            Else                                                       'NUNCA FOI CONSULTADA ALGUMA VEZ NESSE DATA OBJECT 
                MyBase.AddNew()
            
            End If
                                                   'CASO NAO SEJA PK MONTAR A LINHA DE CAMPO IGUAL AO ABAIXO
        Me.CodComp_comp = objComposicoesSGQInfo.CodComp_comp
        ' Null columns in the info object become NULL in the row instead of copying a default
        ' value. CodComp_comp and Controlar_Comp are copied without any null check.
        If objComposicoesSGQInfo.IsColumnNull(objComposicoesSGQInfo.ColumnNames().Crite_comp) Then
            Me.SetColumnNull(objComposicoesSGQInfo.ColumnNames().Crite_comp)
        Else
            Me.Crite_comp = objComposicoesSGQInfo.Crite_comp
        End If
        If objComposicoesSGQInfo.IsColumnNull(objComposicoesSGQInfo.ColumnNames().Tipo_comp) Then
            Me.SetColumnNull(objComposicoesSGQInfo.ColumnNames().Tipo_comp)
        Else
            Me.Tipo_comp = objComposicoesSGQInfo.Tipo_comp
        End If
        If objComposicoesSGQInfo.IsColumnNull(objComposicoesSGQInfo.ColumnNames().Iden_comp) Then
            Me.SetColumnNull(objComposicoesSGQInfo.ColumnNames().Iden_comp)
        Else
            Me.Iden_comp = objComposicoesSGQInfo.Iden_comp
        End If
        If objComposicoesSGQInfo.IsColumnNull(objComposicoesSGQInfo.ColumnNames().Orienta_comp) Then
            Me.SetColumnNull(objComposicoesSGQInfo.ColumnNames().Orienta_comp)
        Else
            Me.Orienta_comp = objComposicoesSGQInfo.Orienta_comp
        End If
        If objComposicoesSGQInfo.IsColumnNull(objComposicoesSGQInfo.ColumnNames().Obs_comp) Then
            Me.SetColumnNull(objComposicoesSGQInfo.ColumnNames().Obs_comp)
        Else
            Me.Obs_comp = objComposicoesSGQInfo.Obs_comp
        End If
        If objComposicoesSGQInfo.IsColumnNull(objComposicoesSGQInfo.ColumnNames().Verifi_comp) Then
            Me.SetColumnNull(objComposicoesSGQInfo.ColumnNames().Verifi_comp)
        Else
            Me.Verifi_comp = objComposicoesSGQInfo.Verifi_comp
        End If
        Me.Controlar_Comp = objComposicoesSGQInfo.Controlar_Comp

        Catch ex As Exception

            Throw

        End Try

    End Sub

    'SERA USADO QUANDO OOBJETO DE ACESSO A DADOS FOR STATIC CLASS
    Public Sub Insert(ByVal objComposicoesSGQInfo As ComposicoesSGQInfo)

        Try

            ' Validates and then passes the whole info object to the base Insert, which works
            ' independently of the rows loaded locally.
            ValidaDados(objComposicoesSGQInfo)
            MyBase.Insert(objComposicoesSGQInfo)
        
        Catch ex As Exception

            Throw

        End Try

    End Sub

    'SERA USADO QUANDO OOBJETO DE ACESSO A DADOS FOR STATIC CLASS
    Public Sub Alter(ByVal objComposicoesSGQInfo As ComposicoesSGQInfo)

        Try

            ' Same validation as Insert, then the base Alter is handed the info object.
            ValidaDados(objComposicoesSGQInfo)
            MyBase.Alter(objComposicoesSGQInfo)
        
        Catch ex As Exception

            Throw

        End Try

    End Sub

    'SERA USADO QUANDO OOBJETO DE ACESSO A DADOS FOR STATIC CLASS
    Public Sub Delete(ByVal codComp_comp As String)

        Try
            
            ' Builds an info object carrying only the key and delegates to the info overload, so
            ' both delete paths share one sequence.
            ValidaDELETE(codComp_comp)

            Dim objComposicoesSGQInfo As New ComposicoesSGQInfo()
        
            objComposicoesSGQInfo.CodComp_comp = codComp_comp
         
            Delete(objComposicoesSGQInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    'caso o objeto de acesso a dados nao seja criado. usar este metodo:  EX: ComposicoesSGQ.Delete(objComposicoesSGQInfo)
    Public Sub Delete(ByVal objComposicoesSGQInfo As ComposicoesSGQInfo)

        Dim objComposicoesSGQ As New ComposicoesSGQ()

        Try

            ValidaDELETE(objComposicoesSGQInfo.CodComp_comp)
            
            ' The base delete runs first. The local row is removed afterwards only when rows are
            ' loaded.
            MyBase.Delete(objComposicoesSGQInfo)

            If Not Me.RowCount = 0 Then                                 'SE ESTA CONSULTA JÁ FOI CONSULTADA ALGUM DIA SOFRERÁ O PROCESSO ABAIXO PARA ENCONTRAR A PISÇAO DO REGISTRO DELETADO

                ' FindByPrimaryKey moves the cursor and may change the view, so the caller's
                ' position and filter are saved here and restored after the local row is removed.
                Me.ArmazenarPosicaoEFiltro()
                Dim objComposicoesSGQInfoAux As New ComposicoesSGQInfo
                objComposicoesSGQInfoAux.CodComp_comp = objComposicoesSGQInfo.CodComp_comp
                Me.FindByPrimaryKey(objComposicoesSGQInfoAux)
                ' Not EOF means the deleted key is present locally. Only that current row is
                ' deleted and accepted, which keeps the in-memory set matching the database.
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

    ''' <summary>
    ''' Builds a fresh info object from the current row. Columns that are NULL leave the info
    ''' object's own defaults in place, while the key and Controlar_Comp are copied unconditionally.
    ''' </summary>
    Public Function GetInfoData() As ComposicoesSGQInfo

        'ESTE OBJETO DE DADOS SERA ENVIADO PARA CAMADA DE NEGOCIO
        Dim objComposicoesSGQInfo As New ComposicoesSGQInfo()

        ' EOF or BOF means there is no current row. In that case an empty info object is
        ' returned with nothing copied.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            'CARREGA OS DADOS DO OBJETO DE ACESSO A DADOS PARA O OBJETO DE DADOS
            'CASO O CAMPO SENDO DA COR DA PK NAO MUDAR ESSA LINHA
            objComposicoesSGQInfo.CodComp_comp = Me.CodComp_comp
            'CASO NAO SEJA PK MONTAR A LINHA DE CAMPO IGUAL AO ABAIXO
            If Not Me.IsColumnNull(ColumnNames.Crite_comp) Then
                objComposicoesSGQInfo.Crite_comp = Me.Crite_comp
            End If
            If Not Me.IsColumnNull(ColumnNames.Tipo_comp) Then
                objComposicoesSGQInfo.Tipo_comp = Me.Tipo_comp
            End If
            If Not Me.IsColumnNull(ColumnNames.Iden_comp) Then
                objComposicoesSGQInfo.Iden_comp = Me.Iden_comp
            End If
            If Not Me.IsColumnNull(ColumnNames.Orienta_comp) Then
                objComposicoesSGQInfo.Orienta_comp = Me.Orienta_comp
            End If
            If Not Me.IsColumnNull(ColumnNames.Obs_comp) Then
                objComposicoesSGQInfo.Obs_comp = Me.Obs_comp
            End If
            If Not Me.IsColumnNull(ColumnNames.Verifi_comp) Then
                objComposicoesSGQInfo.Verifi_comp = Me.Verifi_comp
            End If
            objComposicoesSGQInfo.Controlar_Comp = Me.Controlar_Comp

        End If

        Return objComposicoesSGQInfo

    End Function

#End Region

End Class
