' Maps rows of the ItensRequisicoes table onto an entity built on the shared DAL base, reading and
' writing the current row through GetField and the typed Get/Set helpers. The Parameters class is
' the single source of names, types and sizes, used alike by insert and update commands, where and
' aggregate conditions, join conditions and key lookups. The Where, Aggregate and Joins members
' register the objects they create in the entity's Query, so reading them changes that query.
' Resets or fresh instances are needed between unrelated filters. The typed properties act on
' whatever row the cursor is on, so LoadAll, LoadByPrimaryKey, Item and FindByPrimaryKey decide
' what they see. The Info-object methods validate first, then hand off to the base class and keep
' the loaded rows in step where needed.
#Region " Imports "

Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

#Region " ItensRequisicoes "

''' <summary>
''' Base entity for ItensRequisicoes rows. It gives typed access to the columns, builds insert,
''' update and delete commands from the column parameters, and offers where, aggregate and join
''' helpers. The key is Empresa_ireq, NumRequisicao_ireq and NumItem_ireq.
''' </summary>
Public MustInherit Class _ItensRequisicoes
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Where Clause "
    ''' <summary>
    ''' Holds at most one cached WhereParameter per column for one entity. Each is registered in
    ''' the entity's Query under its QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Every read of a property here builds a new WhereParameter and adds it to the query.
        ''' Reading the same property twice therefore adds two conditions on that column, for
        ''' example a lower and an upper bound. The cached properties of WhereClause add at most
        ''' one per column until WhereClauseReset.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off stores only the owning WhereClause. Each property below reaches the
            ''' entity through the clause's private _entity field, which a nested class may read, so
            ''' the tear-off keeps no state of its own and makes no copy of the query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "Where Clauses"
            Public ReadOnly Property Empresa_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The condition starts with the Equal operand and a fresh parameter from
                    ' Parameters. It therefore carries the same name, SmallInt type and size as
                    ' the parameter that the insert and update commands use for this column.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_ireq, Parameters.Empresa_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registering under QuerySource ties the condition to this entity's table. The
                    ' condition is in the query as soon as the property is read, even if the
                    ' caller never uses the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRequisicao_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumRequisicao_ireq, Parameters.NumRequisicao_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItem_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumItem_ireq, Parameters.NumItem_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Ins_ireq, Parameters.Ins_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProc_ireq, Parameters.NumProc_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumOC_ireq, Parameters.NumOC_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCot_ireq, Parameters.NumCot_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Qtde_ireq conditions use the adDouble parameter with the two extra size
                    ' arguments, so a filter on this column is typed the same way as the value the
                    ' insert writes.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Qtde_ireq, Parameters.Qtde_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPreco_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ValPreco_ireq, Parameters.ValPreco_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEst_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumEst_ireq, Parameters.NumEst_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The Status_ireq condition is typed TinyInt, matching the Byte property, so
                    ' only values from 0 to 255 fit this filter.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Status_ireq, Parameters.Status_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMnt_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumMnt_ireq, Parameters.NumMnt_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPat_ireq, Parameters.NumPat_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItemMnt_ireq() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumItemMnt_ireq, Parameters.NumItemMnt_ireq, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MESPL_IREQ() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' MESPL_IREQ conditions are typed DateTime, matching the DateTime property and
                    ' the parameter in the insert and update commands.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.MESPL_IREQ, Parameters.MESPL_IREQ, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is set once by the constructor and never replaced, so every property of this
            ''' tear-off works on the same clause and, through it, on the same entity's Query.
            ''' </summary>
            Private _clause As WhereClause
#End Region
        End Class
#End Region

#Region "WhereClause Members"

        ''' <summary>
        ''' The entity's Where property creates one clause per entity and passes Me here, so every
        ''' condition built through this clause lands in that entity's Query under that entity's
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Caches the first parameter, so repeated reads of Where.Empresa_ireq return the same
        ''' object and add only one condition to the query. The same pattern applies to every
        ''' column below.
        ''' </summary>
        Public ReadOnly Property Empresa_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_ireq_W Is Nothing Then
                    ' TearOff both builds and registers the parameter, so only the first read
                    ' changes the query. Later reads return the stored object without touching the
                    ' query again.
                    _Empresa_ireq_W = TearOff.Empresa_ireq
                End If
                Return _Empresa_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumRequisicao_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumRequisicao_ireq_W Is Nothing Then
                    _NumRequisicao_ireq_W = TearOff.NumRequisicao_ireq
                End If
                Return _NumRequisicao_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumItem_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumItem_ireq_W Is Nothing Then
                    _NumItem_ireq_W = TearOff.NumItem_ireq
                End If
                Return _NumItem_ireq_W
            End Get
        End Property

        Public ReadOnly Property Ins_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Ins_ireq_W Is Nothing Then
                    _Ins_ireq_W = TearOff.Ins_ireq
                End If
                Return _Ins_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumProc_ireq_W Is Nothing Then
                    _NumProc_ireq_W = TearOff.NumProc_ireq
                End If
                Return _NumProc_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumOC_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumOC_ireq_W Is Nothing Then
                    _NumOC_ireq_W = TearOff.NumOC_ireq
                End If
                Return _NumOC_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumCot_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCot_ireq_W Is Nothing Then
                    _NumCot_ireq_W = TearOff.NumCot_ireq
                End If
                Return _NumCot_ireq_W
            End Get
        End Property

        Public ReadOnly Property Qtde_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Qtde_ireq_W Is Nothing Then
                    _Qtde_ireq_W = TearOff.Qtde_ireq
                End If
                Return _Qtde_ireq_W
            End Get
        End Property

        Public ReadOnly Property ValPreco_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPreco_ireq_W Is Nothing Then
                    _ValPreco_ireq_W = TearOff.ValPreco_ireq
                End If
                Return _ValPreco_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumEst_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumEst_ireq_W Is Nothing Then
                    _NumEst_ireq_W = TearOff.NumEst_ireq
                End If
                Return _NumEst_ireq_W
            End Get
        End Property

        Public ReadOnly Property Status_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Status_ireq_W Is Nothing Then
                    _Status_ireq_W = TearOff.Status_ireq
                End If
                Return _Status_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumMnt_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumMnt_ireq_W Is Nothing Then
                    _NumMnt_ireq_W = TearOff.NumMnt_ireq
                End If
                Return _NumMnt_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumPat_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumPat_ireq_W Is Nothing Then
                    _NumPat_ireq_W = TearOff.NumPat_ireq
                End If
                Return _NumPat_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumItemMnt_ireq() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumItemMnt_ireq_W Is Nothing Then
                    _NumItemMnt_ireq_W = TearOff.NumItemMnt_ireq
                End If
                Return _NumItemMnt_ireq_W
            End Get
        End Property

        Public ReadOnly Property MESPL_IREQ() As Talledex.UAU.DAL.WhereParameter
            Get
                If _MESPL_IREQ_W Is Nothing Then
                    _MESPL_IREQ_W = TearOff.MESPL_IREQ
                End If
                Return _MESPL_IREQ_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means that no condition on this column has been registered through the cached
        ''' properties since the clause was built or since the last WhereClauseReset. Each field is
        ''' filled by its own property on first read.
        ''' </summary>
        Private _Empresa_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumRequisicao_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumItem_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Ins_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumProc_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumOC_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCot_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Qtde_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValPreco_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumEst_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Status_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumMnt_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumPat_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumItemMnt_ireq_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _MESPL_IREQ_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Call this before building a new filter on the same entity. Otherwise the cached
        ''' parameters from the previous filter are returned again and the earlier conditions still
        ''' shape the next query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_ireq_W = Nothing
            _NumRequisicao_ireq_W = Nothing
            _NumItem_ireq_W = Nothing
            _Ins_ireq_W = Nothing
            _NumProc_ireq_W = Nothing
            _NumOC_ireq_W = Nothing
            _NumCot_ireq_W = Nothing
            _Qtde_ireq_W = Nothing
            _ValPreco_ireq_W = Nothing
            _NumEst_ireq_W = Nothing
            _Status_ireq_W = Nothing
            _NumMnt_ireq_W = Nothing
            _NumPat_ireq_W = Nothing
            _NumItemMnt_ireq_W = Nothing
            _MESPL_IREQ_W = Nothing
            ' Clearing the cached fields and flushing the query must happen together. Without
            ' the flush, the old conditions stay in the query. Without clearing the fields,
            ' the properties keep returning parameters that are no longer part of the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity is held as a BusinessEntity, so the clause and its tear-off use only its
        ''' Query and QuerySource members.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity

#Region "TearOff's property"
        ''' <summary>
        ''' The cached properties below read through this one tear-off. Reading the tear-off
        ''' directly bypasses their caches and adds a further condition each time.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
#End Region
#End Region
    End Class
#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Holds at most one cached AggregateParameter per column for one entity. Each is
    ''' registered in the entity's Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "TearOff's class"

        ''' <summary>
        ''' Every read here builds a new AggregateParameter and adds it to the query. Two reads
        ''' of one property add two aggregates on that column. The cached properties of
        ''' AggregateClause add at most one per column until AggregateClauseReset.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The tear-off stores only the owning AggregateClause and reaches the entity's Query
            ''' through the clause's private _entity field.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

#Region "AggregateParameter TearOff's"

            Public ReadOnly Property Empresa_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike a where parameter, an aggregate takes no operand and is added with no
                    ' QuerySource, so it is registered on the query as a whole rather than under
                    ' this table's source.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_ireq, Parameters.Empresa_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRequisicao_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumRequisicao_ireq, Parameters.NumRequisicao_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItem_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumItem_ireq, Parameters.NumItem_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Ins_ireq, Parameters.Ins_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProc_ireq, Parameters.NumProc_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumOC_ireq, Parameters.NumOC_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCot_ireq, Parameters.NumCot_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Qtde_ireq aggregates use the adDouble parameter, so the aggregate's type
                    ' matches the Double property and the insert and update commands.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Qtde_ireq, Parameters.Qtde_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPreco_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ValPreco_ireq, Parameters.ValPreco_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEst_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumEst_ireq, Parameters.NumEst_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Status_ireq, Parameters.Status_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMnt_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumMnt_ireq, Parameters.NumMnt_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumPat_ireq, Parameters.NumPat_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItemMnt_ireq() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumItemMnt_ireq, Parameters.NumItemMnt_ireq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MESPL_IREQ() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' MESPL_IREQ is the only DateTime column here. An aggregate on it gets the
                    ' DateTime parameter.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.MESPL_IREQ, Parameters.MESPL_IREQ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

#End Region

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The entity's Aggregate property creates one clause per entity and passes Me, so all
        ''' aggregates made through this clause go into that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off is made lazily and kept. The cached properties below use it, and reading it
        ''' directly adds a further aggregate on the column each time.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Caches the first aggregate, so repeated reads return the same object and add it to
        ''' the query only once. The same pattern applies to every column below.
        ''' </summary>
        Public ReadOnly Property Empresa_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Empresa_ireq_W Is Nothing Then
                    ' Filling the cache through TearOff means that this first read is the one that
                    ' registers the aggregate. Later reads only return the stored object.
                    _Empresa_ireq_W = TearOff.Empresa_ireq
                End If
                Return _Empresa_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumRequisicao_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumRequisicao_ireq_W Is Nothing Then
                    _NumRequisicao_ireq_W = TearOff.NumRequisicao_ireq
                End If
                Return _NumRequisicao_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumItem_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumItem_ireq_W Is Nothing Then
                    _NumItem_ireq_W = TearOff.NumItem_ireq
                End If
                Return _NumItem_ireq_W
            End Get
        End Property

        Public ReadOnly Property Ins_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Ins_ireq_W Is Nothing Then
                    _Ins_ireq_W = TearOff.Ins_ireq
                End If
                Return _Ins_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumProc_ireq_W Is Nothing Then
                    _NumProc_ireq_W = TearOff.NumProc_ireq
                End If
                Return _NumProc_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumOC_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumOC_ireq_W Is Nothing Then
                    _NumOC_ireq_W = TearOff.NumOC_ireq
                End If
                Return _NumOC_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumCot_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumCot_ireq_W Is Nothing Then
                    _NumCot_ireq_W = TearOff.NumCot_ireq
                End If
                Return _NumCot_ireq_W
            End Get
        End Property

        Public ReadOnly Property Qtde_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Qtde_ireq_W Is Nothing Then
                    _Qtde_ireq_W = TearOff.Qtde_ireq
                End If
                Return _Qtde_ireq_W
            End Get
        End Property

        Public ReadOnly Property ValPreco_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ValPreco_ireq_W Is Nothing Then
                    _ValPreco_ireq_W = TearOff.ValPreco_ireq
                End If
                Return _ValPreco_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumEst_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumEst_ireq_W Is Nothing Then
                    _NumEst_ireq_W = TearOff.NumEst_ireq
                End If
                Return _NumEst_ireq_W
            End Get
        End Property

        Public ReadOnly Property Status_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Status_ireq_W Is Nothing Then
                    _Status_ireq_W = TearOff.Status_ireq
                End If
                Return _Status_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumMnt_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumMnt_ireq_W Is Nothing Then
                    _NumMnt_ireq_W = TearOff.NumMnt_ireq
                End If
                Return _NumMnt_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumPat_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumPat_ireq_W Is Nothing Then
                    _NumPat_ireq_W = TearOff.NumPat_ireq
                End If
                Return _NumPat_ireq_W
            End Get
        End Property

        Public ReadOnly Property NumItemMnt_ireq() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumItemMnt_ireq_W Is Nothing Then
                    _NumItemMnt_ireq_W = TearOff.NumItemMnt_ireq
                End If
                Return _NumItemMnt_ireq_W
            End Get
        End Property

        Public ReadOnly Property MESPL_IREQ() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _MESPL_IREQ_W Is Nothing Then
                    _MESPL_IREQ_W = TearOff.MESPL_IREQ
                End If
                Return _MESPL_IREQ_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing marks a column with no cached aggregate since construction or since the last
        ''' AggregateClauseReset. Each field is filled by its own property on first read.
        ''' </summary>
        Private _Empresa_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumRequisicao_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumItem_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Ins_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumProc_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumOC_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumCot_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Qtde_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ValPreco_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumEst_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Status_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumMnt_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumPat_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumItemMnt_ireq_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _MESPL_IREQ_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Use this between two aggregate queries on the same entity so that the previous
        ''' aggregates are neither returned by the cached properties nor left in the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_ireq_W = Nothing
            _NumRequisicao_ireq_W = Nothing
            _NumItem_ireq_W = Nothing
            _Ins_ireq_W = Nothing
            _NumProc_ireq_W = Nothing
            _NumOC_ireq_W = Nothing
            _NumCot_ireq_W = Nothing
            _Qtde_ireq_W = Nothing
            _ValPreco_ireq_W = Nothing
            _NumEst_ireq_W = Nothing
            _Status_ireq_W = Nothing
            _NumMnt_ireq_W = Nothing
            _NumPat_ireq_W = Nothing
            _NumItemMnt_ireq_W = Nothing
            _MESPL_IREQ_W = Nothing
            ' As in WhereClauseReset, both steps are needed. Without the flush, old aggregates
            ' stay in the query. Without clearing the fields, the properties keep returning
            ' parameters the query no longer holds.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class
#End Region 'Aggregate Clause

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter from the joins list. Conditions and result columns added here go
    ''' straight into that JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "JoinParameter TearOff's"

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these look up the condition by column name
        ''' first. A column therefore gets at most one condition per JoinParameter, however
        ''' often it is read.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off holds the JoinParameter itself rather than a JoinClause. Conditions
            ''' made here therefore live in that parameter and are seen by any other JoinClause that
            ''' wraps it, such as the new one JoinsProxy returns on each read.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The lookup uses the bare column name. AddJoinCondition on JoinClause, called
                    ' with FromJoinClause Nothing, builds the same key from the parameter name.
                    ' Whichever of the two runs first creates the entry, and the other returns it,
                    ' even though only the tear-off version records the table name.
                    If (Me._clause.JoinConditions.ContainsKey("Empresa_ireq")) Then
                        where = Me._clause.JoinConditions("Empresa_ireq")
                    Else
                        ' The condition is keyed by the bare column name and tied to the
                        ' "ItensRequisicoes" table. Its value text is empty and its operand is
                        ' Equal.
                        where = New JoinCondition("Empresa_ireq", Parameters.Empresa_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        ' The condition is added only when the lookup missed. A second read of the
                        ' property therefore returns this same object instead of creating another.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRequisicao_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumRequisicao_ireq")) Then
                        where = Me._clause.JoinConditions("NumRequisicao_ireq")
                    Else
                        where = New JoinCondition("NumRequisicao_ireq", Parameters.NumRequisicao_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItem_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumItem_ireq")) Then
                        where = Me._clause.JoinConditions("NumItem_ireq")
                    Else
                        where = New JoinCondition("NumItem_ireq", Parameters.NumItem_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Ins_ireq")) Then
                        where = Me._clause.JoinConditions("Ins_ireq")
                    Else
                        where = New JoinCondition("Ins_ireq", Parameters.Ins_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumProc_ireq")) Then
                        where = Me._clause.JoinConditions("NumProc_ireq")
                    Else
                        where = New JoinCondition("NumProc_ireq", Parameters.NumProc_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumOC_ireq")) Then
                        where = Me._clause.JoinConditions("NumOC_ireq")
                    Else
                        where = New JoinCondition("NumOC_ireq", Parameters.NumOC_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumCot_ireq")) Then
                        where = Me._clause.JoinConditions("NumCot_ireq")
                    Else
                        where = New JoinCondition("NumCot_ireq", Parameters.NumCot_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Qtde_ireq")) Then
                        where = Me._clause.JoinConditions("Qtde_ireq")
                    Else
                        ' Qtde_ireq join conditions carry the adDouble parameter, so comparisons
                        ' on this column are typed like the Double property.
                        where = New JoinCondition("Qtde_ireq", Parameters.Qtde_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPreco_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ValPreco_ireq")) Then
                        where = Me._clause.JoinConditions("ValPreco_ireq")
                    Else
                        where = New JoinCondition("ValPreco_ireq", Parameters.ValPreco_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEst_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumEst_ireq")) Then
                        where = Me._clause.JoinConditions("NumEst_ireq")
                    Else
                        where = New JoinCondition("NumEst_ireq", Parameters.NumEst_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Status_ireq")) Then
                        where = Me._clause.JoinConditions("Status_ireq")
                    Else
                        where = New JoinCondition("Status_ireq", Parameters.Status_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMnt_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumMnt_ireq")) Then
                        where = Me._clause.JoinConditions("NumMnt_ireq")
                    Else
                        where = New JoinCondition("NumMnt_ireq", Parameters.NumMnt_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumPat_ireq")) Then
                        where = Me._clause.JoinConditions("NumPat_ireq")
                    Else
                        where = New JoinCondition("NumPat_ireq", Parameters.NumPat_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItemMnt_ireq() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("NumItemMnt_ireq")) Then
                        where = Me._clause.JoinConditions("NumItemMnt_ireq")
                    Else
                        where = New JoinCondition("NumItemMnt_ireq", Parameters.NumItemMnt_ireq, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property MESPL_IREQ() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("MESPL_IREQ")) Then
                        where = Me._clause.JoinConditions("MESPL_IREQ")
                    Else
                        ' MESPL_IREQ follows the same lookup-then-add steps as the other columns.
                        ' Its condition carries the DateTime parameter.
                        where = New JoinCondition("MESPL_IREQ", Parameters.MESPL_IREQ, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicoes")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Despite sharing the name _clause with the other tear-offs, this field holds a
            ''' JoinParameter, not a JoinClause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' The clause keeps no copy of any condition. Everything it adds goes into JParameter,
        ''' which JoinsProxy takes from the joins list, so the clause can be discarded without
        ''' losing conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off wraps the same JoinParameter as this clause, not the clause
                    ' itself.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                ' The tear-off is made once per JoinClause. Since it keeps nothing besides the
                ' JoinParameter, two JoinClause instances over one parameter reach the same
                ' conditions through their own tear-offs.
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Adds a column from the joined table to the result. It has no effect on the join
        ''' conditions.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns taken from the joined table. Join conditions and the
        ''' cached condition fields of this instance stay as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The conditions in the JoinParameter and this instance's caches are cleared together, so
        ''' no cached property here returns a condition that is gone from the parameter. Caches on
        ''' other JoinClause instances over the same parameter are not touched by this method.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_ireq_J = Nothing
            Me._NumRequisicao_ireq_J = Nothing
            Me._NumItem_ireq_J = Nothing
            Me._Ins_ireq_J = Nothing
            Me._NumProc_ireq_J = Nothing
            Me._NumOC_ireq_J = Nothing
            Me._NumCot_ireq_J = Nothing
            Me._Qtde_ireq_J = Nothing
            Me._ValPreco_ireq_J = Nothing
            Me._NumEst_ireq_J = Nothing
            Me._Status_ireq_J = Nothing
            Me._NumMnt_ireq_J = Nothing
            Me._NumPat_ireq_J = Nothing
            Me._NumItemMnt_ireq_J = Nothing
            Me._MESPL_IREQ_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim where As JoinCondition
            Dim columnName As String
            ' With no FromJoinClause the key is the parameter name without its "@", for example
            ' @NumItem_ireq gives NumItem_ireq. With one, the key is qualified by that clause's
            ' JoinedAlias, so alias R gives [R].[NumItem_ireq].
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' FromJoinClause._joinparameter is private to JoinClause, but code inside
                ' JoinClause may read it on another instance, which is how the other side's alias
                ' is obtained.
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' An existing condition with the same key is returned unchanged. The Operand
            ' argument only takes effect the first time a key is added.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                where = _joinparameter.JoinConditions(columnName)
            Else
                ' Unlike the tear-off conditions, this one passes Nothing as the table name and
                ' uses the caller's Operand rather than always Equal.
                where = New JoinCondition(columnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function

        ''' <summary>
        ''' Caches the condition for this clause instance. JoinsProxy returns a new JoinClause
        ''' on each read, so this cache only helps within one instance.
        ''' </summary>
        Public ReadOnly Property Empresa_ireq() As JoinCondition
            Get
                If _Empresa_ireq_J Is Nothing Then
                    ' This cache lives only in this JoinClause instance, while the condition
                    ' itself comes from the JoinParameter through the tear-off's lookup by name.
                    _Empresa_ireq_J = TearOff.Empresa_ireq
                End If
                Return _Empresa_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumRequisicao_ireq() As JoinCondition
            Get
                If _NumRequisicao_ireq_J Is Nothing Then
                    _NumRequisicao_ireq_J = TearOff.NumRequisicao_ireq
                End If
                Return _NumRequisicao_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumItem_ireq() As JoinCondition
            Get
                If _NumItem_ireq_J Is Nothing Then
                    _NumItem_ireq_J = TearOff.NumItem_ireq
                End If
                Return _NumItem_ireq_J
            End Get
        End Property

        Public ReadOnly Property Ins_ireq() As JoinCondition
            Get
                If _Ins_ireq_J Is Nothing Then
                    _Ins_ireq_J = TearOff.Ins_ireq
                End If
                Return _Ins_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumProc_ireq() As JoinCondition
            Get
                If _NumProc_ireq_J Is Nothing Then
                    _NumProc_ireq_J = TearOff.NumProc_ireq
                End If
                Return _NumProc_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumOC_ireq() As JoinCondition
            Get
                If _NumOC_ireq_J Is Nothing Then
                    _NumOC_ireq_J = TearOff.NumOC_ireq
                End If
                Return _NumOC_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumCot_ireq() As JoinCondition
            Get
                If _NumCot_ireq_J Is Nothing Then
                    _NumCot_ireq_J = TearOff.NumCot_ireq
                End If
                Return _NumCot_ireq_J
            End Get
        End Property

        Public ReadOnly Property Qtde_ireq() As JoinCondition
            Get
                If _Qtde_ireq_J Is Nothing Then
                    _Qtde_ireq_J = TearOff.Qtde_ireq
                End If
                Return _Qtde_ireq_J
            End Get
        End Property

        Public ReadOnly Property ValPreco_ireq() As JoinCondition
            Get
                If _ValPreco_ireq_J Is Nothing Then
                    _ValPreco_ireq_J = TearOff.ValPreco_ireq
                End If
                Return _ValPreco_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumEst_ireq() As JoinCondition
            Get
                If _NumEst_ireq_J Is Nothing Then
                    _NumEst_ireq_J = TearOff.NumEst_ireq
                End If
                Return _NumEst_ireq_J
            End Get
        End Property

        Public ReadOnly Property Status_ireq() As JoinCondition
            Get
                If _Status_ireq_J Is Nothing Then
                    _Status_ireq_J = TearOff.Status_ireq
                End If
                Return _Status_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumMnt_ireq() As JoinCondition
            Get
                If _NumMnt_ireq_J Is Nothing Then
                    _NumMnt_ireq_J = TearOff.NumMnt_ireq
                End If
                Return _NumMnt_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumPat_ireq() As JoinCondition
            Get
                If _NumPat_ireq_J Is Nothing Then
                    _NumPat_ireq_J = TearOff.NumPat_ireq
                End If
                Return _NumPat_ireq_J
            End Get
        End Property

        Public ReadOnly Property NumItemMnt_ireq() As JoinCondition
            Get
                If _NumItemMnt_ireq_J Is Nothing Then
                    _NumItemMnt_ireq_J = TearOff.NumItemMnt_ireq
                End If
                Return _NumItemMnt_ireq_J
            End Get
        End Property

        Public ReadOnly Property MESPL_IREQ() As JoinCondition
            Get
                If _MESPL_IREQ_J Is Nothing Then
                    _MESPL_IREQ_J = TearOff.MESPL_IREQ
                End If
                Return _MESPL_IREQ_J
            End Get
        End Property

        ''' <summary>
        ''' Set once by the constructor. This is the only link from the clause to the joins list,
        ''' and every method here reads or changes this one parameter.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' These per-instance caches start as Nothing and are reset together by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Empresa_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumRequisicao_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumItem_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Ins_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumProc_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumOC_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumCot_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Qtde_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPreco_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumEst_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Status_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumMnt_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumPat_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumItemMnt_ireq_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _MESPL_IREQ_J As Talledex.UAU.DAL.JoinCondition = Nothing

    End Class

    ''' <summary>
    ''' JoinsProxy shadows the inherited indexer so that each JoinParameter found by alias comes
    ''' back wrapped in a JoinClause, which gives typed access to this table's columns on that join.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause on every read, so its cached condition fields are not
        ''' shared between reads. The conditions themselves live in the underlying
        ''' JoinParameter, and the tear-off finds them there by name. An alias that is not in
        ''' the list gives Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so MyBase.Item is only asked for an alias the list
                ' holds.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each parameter name is "@" plus the column name. GetInsertCommand and
    ''' JoinClause.AddJoinCondition strip the "@" to get the column name back, so the two must stay
    ''' identical apart from that prefix.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again rather than returning a stored object, so
        ''' every command appends its own parameter instance.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_ireq() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 property, so values run from -32768 to 32767.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ireq", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRequisicao_ireq() As UAUADODB.Parameter
            Get
                ' Int parameters back the Int32 properties, so the values they carry run from
                ' -2147483648 to 2147483647. The same holds for every Int column below.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumRequisicao_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumItem_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumItem_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ins_ireq() As UAUADODB.Parameter
            Get
                ' VarChar with size 10, matching the String property Ins_ireq.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ins_ireq", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumOC_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumOC_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCot_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_ireq() As UAUADODB.Parameter
            Get
                ' Qtde_ireq and ValPreco_ireq use an ADO data type with two extra size
                ' arguments, unlike the SqlDbType columns. Both back Double properties.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_ireq", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPreco_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPreco_ireq", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumEst_ireq() As UAUADODB.Parameter
            Get
                ' Like the other Int columns, this one passes size 0. Only Ins_ireq gives a
                ' non-zero size among the SqlDbType parameters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEst_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_ireq() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property, so values run from 0 to 255.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_ireq", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMnt_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMnt_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPat_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPat_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumItemMnt_ireq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumItemMnt_ireq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MESPL_IREQ() As UAUADODB.Parameter
            Get
                ' DateTime backs the MESPL_IREQ property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MESPL_IREQ", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Exposes the column names as instance properties so COM clients can read them;
    ''' ColumnNames holds only constants and is not COM-visible. Every value here must stay
    ''' equal to the matching constant in ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class ItensRequisicoesColumnNames

        ''' <summary>
        ''' Returns the same text as ColumnNames.Empresa_ireq. The pattern repeats for each column,
        ''' and a rename must change both places.
        ''' </summary>
        Public ReadOnly Property Empresa_ireq() As String
            Get
                Return "Empresa_ireq"
            End Get
        End Property

        Public ReadOnly Property NumRequisicao_ireq() As String
            Get
                Return "NumRequisicao_ireq"
            End Get
        End Property

        Public ReadOnly Property NumItem_ireq() As String
            Get
                Return "NumItem_ireq"
            End Get
        End Property

        Public ReadOnly Property Ins_ireq() As String
            Get
                Return "Ins_ireq"
            End Get
        End Property

        Public ReadOnly Property NumProc_ireq() As String
            Get
                Return "NumProc_ireq"
            End Get
        End Property

        Public ReadOnly Property NumOC_ireq() As String
            Get
                Return "NumOC_ireq"
            End Get
        End Property

        Public ReadOnly Property NumCot_ireq() As String
            Get
                Return "NumCot_ireq"
            End Get
        End Property

        Public ReadOnly Property Qtde_ireq() As String
            Get
                Return "Qtde_ireq"
            End Get
        End Property

        Public ReadOnly Property ValPreco_ireq() As String
            Get
                Return "ValPreco_ireq"
            End Get
        End Property

        Public ReadOnly Property NumEst_ireq() As String
            Get
                Return "NumEst_ireq"
            End Get
        End Property

        Public ReadOnly Property Status_ireq() As String
            Get
                Return "Status_ireq"
            End Get
        End Property

        Public ReadOnly Property NumMnt_ireq() As String
            Get
                Return "NumMnt_ireq"
            End Get
        End Property

        Public ReadOnly Property NumPat_ireq() As String
            Get
                Return "NumPat_ireq"
            End Get
        End Property

        Public ReadOnly Property NumItemMnt_ireq() As String
            Get
                Return "NumItemMnt_ireq"
            End Get
        End Property

        Public ReadOnly Property MESPL_IREQ() As String
            Get
                Return "MESPL_IREQ"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used by the typed properties, the where, aggregate and join
    ''' helpers, and the null checks. Each must equal the database column name, since the
    ''' parameter names are built from the same text.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_ireq As String = "Empresa_ireq"
        Public Const NumRequisicao_ireq As String = "NumRequisicao_ireq"
        Public Const NumItem_ireq As String = "NumItem_ireq"
        Public Const Ins_ireq As String = "Ins_ireq"
        Public Const NumProc_ireq As String = "NumProc_ireq"
        Public Const NumOC_ireq As String = "NumOC_ireq"
        Public Const NumCot_ireq As String = "NumCot_ireq"
        Public Const Qtde_ireq As String = "Qtde_ireq"
        Public Const ValPreco_ireq As String = "ValPreco_ireq"
        Public Const NumEst_ireq As String = "NumEst_ireq"
        Public Const Status_ireq As String = "Status_ireq"
        Public Const NumMnt_ireq As String = "NumMnt_ireq"
        Public Const NumPat_ireq As String = "NumPat_ireq"
        Public Const NumItemMnt_ireq As String = "NumItemMnt_ireq"
        Public Const MESPL_IREQ As String = "MESPL_IREQ"

    End Class

#End Region

#Region "Fields"

    ''' <summary>
    ''' Holds one ADO Field slot per column. GetField receives the slot together with the column
    ''' name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. It is read and written only through the matching property
        ''' below, and the entity passes that property's value to GetField on every typed access.
        ''' </summary>
        Private _Empresa_ireq As UAUADODB.Field
        Private _NumRequisicao_ireq As UAUADODB.Field
        Private _NumItem_ireq As UAUADODB.Field
        Private _Ins_ireq As UAUADODB.Field
        Private _NumProc_ireq As UAUADODB.Field
        Private _NumOC_ireq As UAUADODB.Field
        Private _NumCot_ireq As UAUADODB.Field
        Private _Qtde_ireq As UAUADODB.Field
        Private _ValPreco_ireq As UAUADODB.Field
        Private _NumEst_ireq As UAUADODB.Field
        Private _Status_ireq As UAUADODB.Field
        Private _NumMnt_ireq As UAUADODB.Field
        Private _NumPat_ireq As UAUADODB.Field
        Private _NumItemMnt_ireq As UAUADODB.Field
        Private _MESPL_IREQ As UAUADODB.Field

        ''' <summary>
        ''' A plain get and set pair with no checks. Any lookup or reuse of the Field object is the
        ''' work of GetField, not of this class.
        ''' </summary>
        Public Property Empresa_ireq() As UAUADODB.Field
            Get
                Return _Empresa_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_ireq = Value
            End Set
        End Property

        Public Property NumRequisicao_ireq() As UAUADODB.Field
            Get
                Return _NumRequisicao_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumRequisicao_ireq = Value
            End Set
        End Property

        Public Property NumItem_ireq() As UAUADODB.Field
            Get
                Return _NumItem_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumItem_ireq = Value
            End Set
        End Property

        Public Property Ins_ireq() As UAUADODB.Field
            Get
                Return _Ins_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Ins_ireq = Value
            End Set
        End Property

        Public Property NumProc_ireq() As UAUADODB.Field
            Get
                Return _NumProc_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProc_ireq = Value
            End Set
        End Property

        Public Property NumOC_ireq() As UAUADODB.Field
            Get
                Return _NumOC_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumOC_ireq = Value
            End Set
        End Property

        Public Property NumCot_ireq() As UAUADODB.Field
            Get
                Return _NumCot_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCot_ireq = Value
            End Set
        End Property

        Public Property Qtde_ireq() As UAUADODB.Field
            Get
                Return _Qtde_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Qtde_ireq = Value
            End Set
        End Property

        Public Property ValPreco_ireq() As UAUADODB.Field
            Get
                Return _ValPreco_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValPreco_ireq = Value
            End Set
        End Property

        Public Property NumEst_ireq() As UAUADODB.Field
            Get
                Return _NumEst_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEst_ireq = Value
            End Set
        End Property

        Public Property Status_ireq() As UAUADODB.Field
            Get
                Return _Status_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Status_ireq = Value
            End Set
        End Property

        Public Property NumMnt_ireq() As UAUADODB.Field
            Get
                Return _NumMnt_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumMnt_ireq = Value
            End Set
        End Property

        Public Property NumPat_ireq() As UAUADODB.Field
            Get
                Return _NumPat_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPat_ireq = Value
            End Set
        End Property

        Public Property NumItemMnt_ireq() As UAUADODB.Field
            Get
                Return _NumItemMnt_ireq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumItemMnt_ireq = Value
            End Set
        End Property

        Public Property MESPL_IREQ() As UAUADODB.Field
            Get
                Return _MESPL_IREQ
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _MESPL_IREQ = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One MyFields is created with each entity. The typed properties pass its slots to GetField,
    ''' so the slots belong to this entity alone.
    ''' </summary>
    Private fields As New MyFields

#End Region

#Region "Properties Functions"

    ''' <summary>
    ''' Created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensRequisicoesColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New ItensRequisicoesColumnNames()
        End If
        Return _columnNames
    End Function
    Private _columnNames As ItensRequisicoesColumnNames

    ''' <summary>
    ''' The typed properties read and write the current row through GetField. Use IsColumnNull
    ''' or the s_ properties to tell a null column from a value.
    ''' </summary>
    Public Overridable Property Empresa_ireq() As Int16
        Get
            ' GetField is given both the slot and the column name, and GetShort then turns the
            ' field's value into an Int16.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ireq, ColumnNames.Empresa_ireq))
        End Get
        Set(ByVal Value As Int16)
            ' The setter uses the same GetField call as the getter, so reads and writes of
            ' Empresa_ireq always go through the same slot and column name.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ireq, ColumnNames.Empresa_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumRequisicao_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumRequisicao_ireq, ColumnNames.NumRequisicao_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumRequisicao_ireq, ColumnNames.NumRequisicao_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumItem_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumItem_ireq, ColumnNames.NumItem_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumItem_ireq, ColumnNames.NumItem_ireq), Value)
        End Set
    End Property

    Public Overridable Property Ins_ireq() As [String]
        Get
            ' Ins_ireq is read as text. Values written here go out through the VarChar parameter
            ' of size 10 in the insert and update commands.
            Return MyBase.GetString(MyBase.GetField(fields.Ins_ireq, ColumnNames.Ins_ireq))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(fields.Ins_ireq, ColumnNames.Ins_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumProc_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_ireq, ColumnNames.NumProc_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_ireq, ColumnNames.NumProc_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumOC_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOC_ireq, ColumnNames.NumOC_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumOC_ireq, ColumnNames.NumOC_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumCot_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_ireq, ColumnNames.NumCot_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_ireq, ColumnNames.NumCot_ireq), Value)
        End Set
    End Property

    Public Overridable Property Qtde_ireq() As Double
        Get
            ' Qtde_ireq is read as a Double through GetDouble, matching the adDouble parameter
            ' used for it in commands and conditions.
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_ireq, ColumnNames.Qtde_ireq))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_ireq, ColumnNames.Qtde_ireq), Value)
        End Set
    End Property

    Public Overridable Property ValPreco_ireq() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValPreco_ireq, ColumnNames.ValPreco_ireq))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValPreco_ireq, ColumnNames.ValPreco_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumEst_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEst_ireq, ColumnNames.NumEst_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumEst_ireq, ColumnNames.NumEst_ireq), Value)
        End Set
    End Property

    Public Overridable Property Status_ireq() As [Byte]
        Get
            ' GetByte reads Status_ireq as a Byte, in line with the TinyInt parameter.
            Return MyBase.GetByte(MyBase.GetField(fields.Status_ireq, ColumnNames.Status_ireq))
        End Get
        Set(ByVal Value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.Status_ireq, ColumnNames.Status_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumMnt_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMnt_ireq, ColumnNames.NumMnt_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumMnt_ireq, ColumnNames.NumMnt_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumPat_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_ireq, ColumnNames.NumPat_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumPat_ireq, ColumnNames.NumPat_ireq), Value)
        End Set
    End Property

    Public Overridable Property NumItemMnt_ireq() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumItemMnt_ireq, ColumnNames.NumItemMnt_ireq))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumItemMnt_ireq, ColumnNames.NumItemMnt_ireq), Value)
        End Set
    End Property

    Public Overridable Property MESPL_IREQ() As DateTime
        Get
            ' MESPL_IREQ is read as a DateTime, in line with the DateTime parameter, and is the
            ' column that ValidaDadosNotNull checks besides Ins_ireq.
            Return MyBase.GetDateTime(MyBase.GetField(fields.MESPL_IREQ, ColumnNames.MESPL_IREQ))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.MESPL_IREQ, ColumnNames.MESPL_IREQ), Value)
        End Set
    End Property

    ''' <summary>
    ''' An empty string stands for null in both directions: a null column reads as "" and
    ''' assigning "" sets it null. In VB, comparing Nothing with String.Empty gives True, so
    ''' assigning Nothing also sets the column null. The same holds for every s_ property below.
    ''' </summary>
    Public Overridable Property s_Empresa_ireq() As String
        Get
            ' The null test comes first, so the conversion to text runs only on a column that
            ' holds a value.
            If Me.IsColumnNull(ColumnNames.Empresa_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ireq, ColumnNames.Empresa_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_ireq)
            Else
                ' Any other text is converted by SetShortAsString and stored through the typed
                ' Empresa_ireq property.
                Me.Empresa_ireq = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRequisicao_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumRequisicao_ireq) Then
                Return String.Empty
            Else
                ' GetIntegerAsString formats the Int32 value as text. The same helper serves every
                ' Int column below.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRequisicao_ireq, ColumnNames.NumRequisicao_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumRequisicao_ireq)
            Else
                ' SetIntegerAsString turns the text into an Int32, which is stored through the
                ' typed property, so the text and typed paths both end in SetInteger.
                Me.NumRequisicao_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumItem_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumItem_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumItem_ireq, ColumnNames.NumItem_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumItem_ireq)
            Else
                Me.NumItem_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ins_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Ins_ireq) Then
                Return String.Empty
            Else
                ' For the text column the string is read through GetStringAsString. A stored empty
                ' string and a null therefore both reach callers of s_Ins_ireq as "".
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_ireq, ColumnNames.Ins_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' For Ins_ireq this means an empty string cannot be stored through s_Ins_ireq;
                ' it becomes null.
                Me.SetColumnNull(ColumnNames.Ins_ireq)
            Else
                Me.Ins_ireq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_ireq, ColumnNames.NumProc_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumProc_ireq)
            Else
                Me.NumProc_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumOC_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumOC_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOC_ireq, ColumnNames.NumOC_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumOC_ireq)
            Else
                Me.NumOC_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCot_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCot_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_ireq, ColumnNames.NumCot_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCot_ireq)
            Else
                Me.NumCot_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Qtde_ireq) Then
                Return String.Empty
            Else
                ' GetDoubleAsString formats the Double for text callers. s_ValPreco_ireq below
                ' uses the same helper.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_ireq, ColumnNames.Qtde_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Qtde_ireq)
            Else
                ' SetDoubleAsString parses the text into the Double that Qtde_ireq stores through
                ' SetDouble.
                Me.Qtde_ireq = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValPreco_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValPreco_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPreco_ireq, ColumnNames.ValPreco_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValPreco_ireq)
            Else
                Me.ValPreco_ireq = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEst_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEst_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEst_ireq, ColumnNames.NumEst_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEst_ireq)
            Else
                Me.NumEst_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_ireq, ColumnNames.Status_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_ireq)
            Else
                ' SetByteAsString yields the Byte that the typed Status_ireq property then writes
                ' through SetByte.
                Me.Status_ireq = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMnt_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMnt_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMnt_ireq, ColumnNames.NumMnt_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumMnt_ireq)
            Else
                Me.NumMnt_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPat_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPat_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_ireq, ColumnNames.NumPat_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumPat_ireq)
            Else
                Me.NumPat_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumItemMnt_ireq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumItemMnt_ireq) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumItemMnt_ireq, ColumnNames.NumItemMnt_ireq))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumItemMnt_ireq)
            Else
                Me.NumItemMnt_ireq = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MESPL_IREQ() As String
        Get
            If Me.IsColumnNull(ColumnNames.MESPL_IREQ) Then
                Return String.Empty
            Else
                ' GetDateTimeAsString formats the DateTime for text callers. A null column never
                ' reaches it, because of the test above.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MESPL_IREQ, ColumnNames.MESPL_IREQ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.MESPL_IREQ)
            Else
                ' Non-empty text is converted by SetDateTimeAsString and stored through the
                ' typed MESPL_IREQ property.
                Me.MESPL_IREQ = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Functions"

    ''' <summary>
    ''' Created on first read, so every caller shares one WhereClause and its cached conditions.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Me is passed as the BusinessEntity whose Query and QuerySource the clause uses,
                ' so conditions built through it belong to this instance only.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Functions"

    ''' <summary>
    ''' Created on first read, so every caller shares one AggregateClause and its cached
    ''' aggregates.
    ''' </summary>
    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Me is passed as the entity whose Query receives the aggregates. Another instance
                ' of this class has its own clause and its own aggregates.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "QuerySource"
    Public Sub New()
        ' QuerySource gives the table name for the generated SQL and the source under which
        ' where parameters are registered.
        Me.QuerySource = "ItensRequisicoes"
    End Sub
#End Region

#Region "AddNew"

    ''' <summary>
    ''' This only forwards to the base and sets no column itself, so each column of the new row
    ''' keeps what the base gives it until a property is assigned.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "Insert Command"

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Builds a parameterized INSERT covering all 15 columns. The column list comes from the
        ' parameters rather than from ColumnNames.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim array1 As New StringBuilder
        Dim array2 As New StringBuilder
        ' adCmdText makes ADO run CommandText as SQL text rather than as a stored procedure or
        ' table name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' Each parameter name, with its "@" removed, becomes one bracketed column name and
        ' adds one "?" placeholder. ADO binds "?" by position, so the order of the parameters
        ' in the collection is the order in which values are bound.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            array1.Append("[")
            array1.Append(parameter.Name.Replace("@", ""))
            array1.Append("],")
            array2.Append("?,")
        Next

        ' The column list and the placeholders both come from the parameter names, so they
        ' always match the 15 parameters from CreateParameters in count and order. For
        ' example, with only Empresa_ireq and NumRequisicao_ireq the text would be INSERT INTO
        ' [ItensRequisicoes] ([Empresa_ireq],[NumRequisicao_ireq]) VALUES (?,?). ToString(0,
        ' Length - 1) drops the trailing comma. CreateParameters always appends parameters, so
        ' neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, array1.ToString(0, array1.Length - 1), array2.ToString(0, array2.Length - 1))
        ' Only the type, parameters and text are set here. No connection is attached to the
        ' command in this method.
        Return cmd
    End Function

#End Region

#Region "Update Command"

    ''' <summary>
    ''' Uses the same CreateParameters call as the insert, so a column added there appears in both
    ''' the INSERT and the UPDATE with the same type and order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' All 15 parameters, key columns included, are handed to the base class to build the
        ' UPDATE text.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

#End Region

#Region "Delete Command"

    ''' <summary>
    ''' Only the three key columns are parameters here. The WHERE text comes from
    ''' GetWherePrimaryKey in the base class.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim array1 As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The key parameters are appended as Empresa, NumRequisicao, NumItem.
        cmd.Parameters.Append(Parameters.Empresa_ireq)
        cmd.Parameters.Append(Parameters.NumRequisicao_ireq)
        cmd.Parameters.Append(Parameters.NumItem_ireq)

        ' This must run after the three Append calls, because CriaDeclaracaoParametros builds its
        ' text from the parameters already on the command.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the text that CriaDeclaracaoParametros builds from the
        ' three parameters.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

#End Region

#Region "Create Parameters"

    ''' <summary>
    ''' Appends all 15 columns in one fixed order, shared by the insert and update commands. A
    ''' new column needs a parameter here and a property in Parameters. The insert column list
    ''' then follows from the name with no other change.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The three key columns lead the list as Empresa, NumRequisicao, NumItem. This is the same
        ' order that GetDeleteCommand and LoadByPrimaryKey use for their key parameters.
        cmd.Parameters.Append(Parameters.Empresa_ireq)
        cmd.Parameters.Append(Parameters.NumRequisicao_ireq)
        cmd.Parameters.Append(Parameters.NumItem_ireq)
        cmd.Parameters.Append(Parameters.Ins_ireq)
        cmd.Parameters.Append(Parameters.NumProc_ireq)
        cmd.Parameters.Append(Parameters.NumOC_ireq)
        cmd.Parameters.Append(Parameters.NumCot_ireq)
        cmd.Parameters.Append(Parameters.Qtde_ireq)
        cmd.Parameters.Append(Parameters.ValPreco_ireq)
        cmd.Parameters.Append(Parameters.NumEst_ireq)
        cmd.Parameters.Append(Parameters.Status_ireq)
        cmd.Parameters.Append(Parameters.NumMnt_ireq)
        cmd.Parameters.Append(Parameters.NumPat_ireq)
        cmd.Parameters.Append(Parameters.NumItemMnt_ireq)
        cmd.Parameters.Append(Parameters.MESPL_IREQ)
    End Sub
#End Region

#Region "Primary Keys"

    ''' <summary>
    ''' Each name must equal the matching constant in ColumnNames. This list is ordered Empresa,
    ''' NumItem, NumRequisicao. GetDeleteCommand and LoadByPrimaryKey append their key
    ''' parameters as Empresa, NumRequisicao, NumItem.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is built on each call, so a caller that changes the returned array does not
        ' affect later calls.
        Return New String() {"Empresa_ireq", "NumItem_ireq", "NumRequisicao_ireq"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the
    ''' cost grows with Index. An Index of 0 or less stays on the first row. An Index at or
    ''' above RowCount steps RowCount - 1 times from the start, which leaves the cursor on the
    ''' last row. For example, with RowCount 3, Index 2 makes two MoveNext calls and lands on
    ''' the third row, while Index 5 makes two and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' This test comes before the Index <= 0 case. An empty set, with RowCount 0 and Index 0,
        ' lands here: Rewind, then a loop from 0 to -2 that never runs.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times. With RowCount 1 the bound is -1, so the cursor
            ' stays on the only row.
            For i As Integer = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
            Exit Sub
        End If

        ' Negative indexes are treated like 0, so the cursor is rewound to the first row and no
        ' error is raised.
        If (Index <= 0) Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()
        ' Index MoveNext calls from the first row reach the zero-based row Index. Index 1 makes
        ' one call and lands on the second row.
        For i As Integer = 0 To (Index - 1)
            Me.MoveNext()
        Next

    End Sub

#End Region

#Region "JoinsProxy"

    ''' <summary>
    ''' Created on first read and registered with the query once. Later reads return the same
    ''' proxy, so the query keeps a single joins list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins runs once, when the proxy is created, and before the proxy is returned
                ' to any caller.
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "ItensRequisicoesInfo Members"

    ''' <summary>
    ''' The single validation step used by AddNew, Insert and Alter. Any new required-column
    ''' check belongs in ValidaDadosNotNull so all three pick it up.
    ''' </summary>
    Private Sub ValidaDados(objItensRequisicoesInfo As ItensRequisicoesInfo)
        ' The Try/Catch only rethrows, so any exception from ValidaDadosNotNull, including
        ' ExceptionValoresInvalidos, reaches AddNew, Insert or Alter unchanged.
        Try
            'Valida os campos not null
            ValidaDadosNotNull(objItensRequisicoesInfo)

        Catch ex As Exception
            'Repassando a exceção
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_ireq As Int16, NumItem_ireq As Int32, NumRequisicao_ireq As Int32)
    End Sub

    ''' <summary>
    ''' Collects the names of all missing required columns before throwing, so one exception
    ''' lists every problem. For example, when only Ins_ireq is Nothing the message is
    ''' "Ins_ireq,". Every name ends with a comma, including the last.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItensRequisicoesInfo As ItensRequisicoesInfo)
        ' msg starts empty and grows by one comma-terminated name per failed check. The final test
        ' compares it with the empty string to decide whether to throw.
        Dim msg As String = ""
        Try
            'Validando que os campos Not Null não estão setados como null.
            If (objItensRequisicoesInfo.Ins_ireq Is Nothing) Then
                ' Only Nothing counts as missing here; an empty string passes this check.
                msg = msg & "Ins_ireq,"
            End If

            ' A match adds MESPL_IREQ to the list, in the same comma-terminated form as Ins_ireq,
            ' so both names can appear in one message.
            If objItensRequisicoesInfo.MESPL_IREQ = "#12:00:00 AM#" Then
                msg = msg & "MESPL_IREQ,"
            End If

            If msg <> "" Then
                ' Throws only when at least one name was collected. A complete object returns
                ' without an exception.
                Throw New ExceptionValoresInvalidos("", msg)
            End If

        Catch ex As Exception
            'Repassando a exceção
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert into the loaded rows. If a row with the same key is already loaded,
    ''' it is overwritten in place; otherwise a new row is appended. Validation runs first, so
    ''' nothing changes when a required column is missing.
    ''' </summary>
    Public Overloads Sub AddNew(objItensRequisicoesInfo As ItensRequisicoesInfo)
        ' Exceptions from validation, from the key search or from any assignment are rethrown to
        ' the caller. Assignments already made to the row are not undone by this method.
        Try
            Me.ValidaDados(objItensRequisicoesInfo)

            'verificando se a classe tem algum registro caso contrário apenas add
            If Me.RowCount <> 0 Then
                ' The search moves the cursor. If it finds the key, the assignments below
                ' overwrite that row.
                Me.FindByPrimaryKey(objItensRequisicoesInfo)
                'se não encontrar a linha buscada
                If (Me.DefaultView.EOF) Then
                    ' EOF after the search means that no loaded row has this key, so a fresh row
                    ' is appended before the assignments below.
                    MyBase.AddNew()
                End If

            Else
                ' An empty set skips the key search and always appends.
                MyBase.AddNew()

            End If

            ' The key columns are written first. When an existing row was found, they are
            ' rewritten with the same values it already held.
            Me.Empresa_ireq = objItensRequisicoesInfo.Empresa_ireq

            Me.NumRequisicao_ireq = objItensRequisicoesInfo.NumRequisicao_ireq

            Me.NumItem_ireq = objItensRequisicoesInfo.NumItem_ireq

            ' Ins_ireq is copied as it is, because validation has already rejected Nothing for it.
            Me.Ins_ireq = objItensRequisicoesInfo.Ins_ireq

            Me.NumProc_ireq = objItensRequisicoesInfo.NumProc_ireq

            ' Only NumOC_ireq, NumCot_ireq, NumMnt_ireq, NumPat_ireq and NumItemMnt_ireq carry
            ' a null over from the Info object. The other columns are copied as plain values.
            If objItensRequisicoesInfo.IsColumnNull(objItensRequisicoesInfo.ColumnNames.NumOC_ireq) Then
                ' The column name comes from the Info object's ColumnNames, so it must match the
                ' name this entity uses for the same column.
                Me.SetColumnNull(objItensRequisicoesInfo.ColumnNames.NumOC_ireq)
            Else
                Me.NumOC_ireq = objItensRequisicoesInfo.NumOC_ireq
            End If

            If objItensRequisicoesInfo.IsColumnNull(objItensRequisicoesInfo.ColumnNames.NumCot_ireq) Then
                Me.SetColumnNull(objItensRequisicoesInfo.ColumnNames.NumCot_ireq)
            Else
                Me.NumCot_ireq = objItensRequisicoesInfo.NumCot_ireq
            End If

            Me.Qtde_ireq = objItensRequisicoesInfo.Qtde_ireq

            Me.ValPreco_ireq = objItensRequisicoesInfo.ValPreco_ireq

            Me.NumEst_ireq = objItensRequisicoesInfo.NumEst_ireq

            Me.Status_ireq = objItensRequisicoesInfo.Status_ireq

            If objItensRequisicoesInfo.IsColumnNull(objItensRequisicoesInfo.ColumnNames.NumMnt_ireq) Then
                Me.SetColumnNull(objItensRequisicoesInfo.ColumnNames.NumMnt_ireq)
            Else
                Me.NumMnt_ireq = objItensRequisicoesInfo.NumMnt_ireq
            End If

            If objItensRequisicoesInfo.IsColumnNull(objItensRequisicoesInfo.ColumnNames.NumPat_ireq) Then
                Me.SetColumnNull(objItensRequisicoesInfo.ColumnNames.NumPat_ireq)
            Else
                Me.NumPat_ireq = objItensRequisicoesInfo.NumPat_ireq
            End If

            If objItensRequisicoesInfo.IsColumnNull(objItensRequisicoesInfo.ColumnNames.NumItemMnt_ireq) Then
                Me.SetColumnNull(objItensRequisicoesInfo.ColumnNames.NumItemMnt_ireq)
            Else
                Me.NumItemMnt_ireq = objItensRequisicoesInfo.NumItemMnt_ireq
            End If

            ' MESPL_IREQ is copied last, after validation has already tested it in
            ' ValidaDadosNotNull.
            Me.MESPL_IREQ = objItensRequisicoesInfo.MESPL_IREQ

        Catch ex As Exception
            'Repassando a exceção
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Unlike AddNew, this method does not touch the loaded rows itself. It validates, then leaves
    ''' the write to the base class with the Info object.
    ''' </summary>
    Public Overloads Sub Insert(objItensRequisicoesInfo As ItensRequisicoesInfo)
        Try
            ' Validation runs before the base insert, so an object missing a required column
            ' never reaches the database call.
            Me.ValidaDados(objItensRequisicoesInfo)

            MyBase.Insert(objItensRequisicoesInfo)

        Catch ex As Exception
            ' The bare Throw rethrows the same exception and keeps its original stack trace.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' As with Insert, the only work added here is validation. The update itself is done by the
    ''' base class from the Info object.
    ''' </summary>
    Public Overloads Sub Alter(objItensRequisicoesInfo As ItensRequisicoesInfo)
        Try
            ' Validation runs before the base update, so an object missing a required column
            ' is rejected before any command runs.
            Me.ValidaDados(objItensRequisicoesInfo)

            MyBase.Alter(objItensRequisicoesInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Same argument order as LoadByPrimaryKey: company, item number, then requisition number.
    ''' The values are moved into named properties below, so the order only matters to callers.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_ireq As Int16, NumItem_ireq As Int32, NumRequisicao_ireq As Int32)
        ' Exceptions from the Info-based Delete are rethrown unchanged to the caller.
        Try
            Me.ValidaDELETE(Empresa_ireq, NumItem_ireq, NumRequisicao_ireq)

            'Criando uma instância 
            Dim itensRequisicoesinfo As New ItensRequisicoesInfo
            ' Only the key columns are set on the Info object, since the delete and the search for
            ' the loaded row both work by key.
            itensRequisicoesinfo.Empresa_ireq = Empresa_ireq
            itensRequisicoesinfo.NumRequisicao_ireq = NumRequisicao_ireq
            itensRequisicoesinfo.NumItem_ireq = NumItem_ireq
            ' Goes through the Info overload, so the database delete and the removal of the
            ' loaded row happen in the same way for both overloads.
            Me.Delete(itensRequisicoesinfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the rows loaded here
    ''' so the in-memory set stays in step.
    ''' </summary>
    Public Overloads Sub Delete(objItensRequisicoesInfo As ItensRequisicoesInfo)
        Dim objItensRequisicoes As New ItensRequisicoes
        Try
            Me.ValidaDELETE(objItensRequisicoesInfo.Empresa_ireq, objItensRequisicoesInfo.NumItem_ireq, objItensRequisicoesInfo.NumRequisicao_ireq)

            'Chamando o método Delete do super objeto
            MyBase.Delete(objItensRequisicoesInfo)

            ' With no loaded rows there is nothing in memory to remove.
            If Me.RowCount <> 0 Then

                'armazenar os filtros e a posição atual
                Me.ArmazenarPosicaoEFiltro()

                'Verificar se o registro existe
                Dim objItensRequisicoesInfopk As New ItensRequisicoesInfo

                ' Only the three key columns are copied, because the search below uses only
                ' the key.
                objItensRequisicoesInfopk.Empresa_ireq = objItensRequisicoesInfo.Empresa_ireq

                objItensRequisicoesInfopk.NumRequisicao_ireq = objItensRequisicoesInfo.NumRequisicao_ireq

                objItensRequisicoesInfopk.NumItem_ireq = objItensRequisicoesInfo.NumItem_ireq
                ' This search moves the cursor. That is why the filter and position were
                ' stored above and are restored after the removal.
                Me.FindByPrimaryKey(objItensRequisicoesInfopk)

                'se existe, então apaga a linha
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accepted change to the
                    ' found row, so pending changes on other rows are left alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    'aceita alterações
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                'restaurar os filtros e a posição
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            'Repassando a exceção
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object. When the view is at BOF or EOF, so
    ''' that it has no current row, nothing is copied and an empty Info object is returned.
    ''' </summary>
    Public Function GetInfoData() As ItensRequisicoesInfo
        Dim objObjItensRequisicoesInfo As New ItensRequisicoesInfo
        ' Both EOF and BOF are tested. In ADO an empty set has both set, so it also returns the
        ' empty Info object.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            'mover os campos para a propriedade
            objObjItensRequisicoesInfo.Empresa_ireq = Me.Empresa_ireq
            objObjItensRequisicoesInfo.NumRequisicao_ireq = Me.NumRequisicao_ireq
            objObjItensRequisicoesInfo.NumItem_ireq = Me.NumItem_ireq
            objObjItensRequisicoesInfo.Ins_ireq = Me.Ins_ireq
            objObjItensRequisicoesInfo.NumProc_ireq = Me.NumProc_ireq
            ' For a null column the Info property is left unset. The same holds for the other
            ' optional columns below.
            If Not Me.IsColumnNull("NumOC_ireq") Then
                ' IsColumnNull is given a literal column name here rather than a ColumnNames
                ' constant. The text must stay equal to that constant.
                objObjItensRequisicoesInfo.NumOC_ireq = Me.NumOC_ireq
            End If
            If Not Me.IsColumnNull("NumCot_ireq") Then
                objObjItensRequisicoesInfo.NumCot_ireq = Me.NumCot_ireq
            End If
            ' Qtde_ireq, ValPreco_ireq, NumEst_ireq and Status_ireq are copied without a null
            ' test, the same way AddNew copies them back into a row.
            objObjItensRequisicoesInfo.Qtde_ireq = Me.Qtde_ireq
            objObjItensRequisicoesInfo.ValPreco_ireq = Me.ValPreco_ireq
            objObjItensRequisicoesInfo.NumEst_ireq = Me.NumEst_ireq
            objObjItensRequisicoesInfo.Status_ireq = Me.Status_ireq
            If Not Me.IsColumnNull("NumMnt_ireq") Then
                objObjItensRequisicoesInfo.NumMnt_ireq = Me.NumMnt_ireq
            End If
            If Not Me.IsColumnNull("NumPat_ireq") Then
                objObjItensRequisicoesInfo.NumPat_ireq = Me.NumPat_ireq
            End If
            If Not Me.IsColumnNull("NumItemMnt_ireq") Then
                objObjItensRequisicoesInfo.NumItemMnt_ireq = Me.NumItemMnt_ireq
            End If
            objObjItensRequisicoesInfo.MESPL_IREQ = Me.MESPL_IREQ
        End If

        ' An Info object is always returned, never Nothing, so a caller cannot use Nothing to tell
        ' that there was no current row.
        Return objObjItensRequisicoesInfo
    End Function

#End Region

#Region "LoadAll"

    ''' <summary>
    ''' The Boolean result comes straight from LoadFromSql. The cursor position after loading is
    ''' whatever the base leaves.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Reads every row of QuerySource with no filter.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

#End Region

#Region "Load By Primary Key"

    ''' <summary>
    ''' The argument order is Empresa_ireq, NumItem_ireq, NumRequisicao_ireq, which puts the
    ''' item number before the requisition number. This differs from the column order. Both are
    ''' Int32, so swapped arguments compile and load a different row.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Empresa_ireq As Int16, NumItem_ireq As Int32, NumRequisicao_ireq As Int32) As Boolean
        ' ListDictionary keeps insertion order, so the parameters reach CriaDeclaracaoParametros
        ' and LoadFromSql in the order they are added below.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlAppend As String
        Dim sqlCommand As String
        sqlAppend = ""

        ' The key parameters are added as Empresa, NumRequisicao, NumItem, whatever the
        ' argument order of this method.
        parametros.Add(Parameters.Empresa_ireq, Empresa_ireq)
        parametros.Add(Parameters.NumRequisicao_ireq, NumRequisicao_ireq)
        parametros.Add(Parameters.NumItem_ireq, NumItem_ireq)
        ' The declaration text is built before the SELECT is appended, so the command text starts
        ' with it.
        sqlCommand = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sqlCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAppend
        ' sqlAppend was still empty when it was concatenated above. The primary-key predicate
        ' is filled in here and joined to the command text in the return.
        sqlAppend = MyBase.GetWherePrimaryKey()
        ' parametros is passed to LoadFromSql as well as to the declaration builder, so the same
        ' three key values are used for both.
        Return MyBase.LoadFromSql(sqlCommand + sqlAppend, parametros)
    End Function

#End Region

End Class

#End Region
